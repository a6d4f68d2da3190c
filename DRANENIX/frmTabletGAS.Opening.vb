' Sets up the station-attributes form, either blank for a new record or filled from one OUTL row.
' Callers set the state through iniID and INI before the form loads, because the Load handler
' reads NEW_RECORD and myOutlID. On load, brand combos and the LK lookup table are read from the
' database, and then the form is cleared or filled. Finally, label, button and checkbox texts on
' each tab page are translated.
Imports BraviVel

Partial Public Class frmTabletGAS
    Inherits System.Windows.Forms.Form

#Region "Inicializador del formulario con los parámetros enviados por los forms superiores"
    Public Sub iniID(ByVal Id)
        myOutlID = Id
    End Sub

    Public Sub INI(ByVal newR As Boolean, ByVal lat As Single, ByVal lon As Single)
        NEW_RECORD = newR
        newLatitud = lat
        newLongitud = lon
    End Sub
#End Region


    Private Sub ROForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        butDORVANEXNext.Visible = True
        butDORVANEXPrevious.Visible = True
        Dim margen As New Printing.Margins(10, 10, 10, 10)
        PrintDocument1.DefaultPageSettings.Margins = margen
        PrintDocument1.DefaultPageSettings.Landscape = False
        ' For each LK code, the SQL IF returns the column named by the current language when it is
        ' non-empty, and CODE_NAME otherwise. With Language "Spanish", it becomes if(Spanish = '',
        ' CODE_NAME, Spanish).
        tabComboDORVANEX = BD.QueryView("select BASE_CODE, if(" & Utilities.Language & " = '',CODE_NAME," & Utilities.Language & "),LK_GRP_NAME from LK order by BASE_CODE")
        Utilities.FillComboBox(cboGASBrand, BD.QueryView("select distinct P1_BR_NAME,P1_BR_NAME from OUTL where P1_BR_NAME is not null order by P1_BR_NAME"), True, "")
        Utilities.FillComboBox(cboCVSBrand, BD.QueryView("select distinct P3_BR_NAME,P3_BR_NAME from OUTL where P3_BR_NAME is not null order by P3_BR_NAME"), True, "")
        ' The LK query above was built with the language value held before this assignment.
        Utilities.Language = "Spanish"
        ToolTip1.RemoveAll()
        ToolTip1.Active = True
        If NEW_RECORD Then
            Form_Header.Text = "Atributos de la Nueva Estación"
            Clear_Form()
            Me.Text = "Atributos: New"
            Me.NEW_RECORD = True
            txtOUTL_ID.Text = ""
        Else
            Form_Header.Text = "Atributos de la Estación - " & myOutlID.ToString
            dt = BD.QueryView("SELECT * from OUTL Where OUTL_ID= " & myOutlID & ";")
            ' Rows(0) requires the query to return a row for myOutlID.
            dr = dt.Rows(0)
            Fill_Form()
            Set_Error_Mesages()
        End If

        ' The walk goes only one level deep. Controls inside a GroupBox are translated, but
        ' controls in nested containers within it are not.
        For j As Integer = 0 To TabControl1.TabPages.Count - 1
            For Each c In TabControl1.TabPages(j).Controls
                If TypeName(c) = "GroupBox" Then
                    For Each obj In c.Controls
                        If TypeName(obj) = "Label" Or TypeName(obj) = "Button" Or TypeName(obj) = "CheckBox" Then
                            Try
                                obj.Text = Utilities.Translated_Str(obj.Text)
                            Catch ex As Exception
                                MsgBox(ex.Message)
                            End Try
                        End If
                    Next
                Else
                    If TypeName(c) = "Label" Or TypeName(c) = "Button" Or TypeName(c) = "CheckBox" Then
                        Try
                            c.Text = Utilities.Translated_Str(c.Text)
                        Catch ex As Exception
                            MsgBox(ex.Message)
                        End Try
                    End If
                End If
            Next
        Next
        ' For existing records, this translates the title that Fill_Form built from the outlet ID
        ' and name.
        Me.Text = Utilities.Translated_Str(Me.Text)

    End Sub

    Private Sub Fill_Form()
        For j As Integer = 0 To TabControl1.TabPages.Count - 1
            For Each c In TabControl1.TabPages(j).Controls
                If TypeName(c) = "GroupBox" Then
                    For Each obj In c.Controls
                        getData(obj)
                    Next
                Else
                    getData(c)
                End If
            Next
        Next
        ' The flag is set only after getData has run on every control.
        cargoUnavez = True
        Me.Text = "Atributos OUTL: " & dr.Item("OUTL_ID") & " / " & dr.Item("Outl_Name")
    End Sub


End Class
