' Sets up a station attribute form whose callers supply either an existing OUTL_ID or a new-record
' flag with coordinates before it is shown. On load it fills the brand combos from distinct OUTL
' values. It then either clears the form for a new station or reads the OUTL row and pushes each
' value into the controls. Last, it translates the captions on the tab pages. After editing,
' getNew_OUTL_ID passes the chosen brand and name back to the caller.
Imports BraviVel

Partial Class frmTabletGASluanda
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stores the ID that Load uses to query OUTL, so it must be called before the form loads
    ''' whenever NEW_RECORD is false.
    ''' </summary>
    Public Sub iniID(Id)
        myOutlID = Id
    End Sub

    ''' <summary>
    ''' Must run before Load, since Load branches on NEW_RECORD.
    ''' </summary>
    Public Sub INI(newR As Boolean, lat As Single, lon As Single)
        NEW_RECORD = newR
        newLatitud = lat
        newLongitud = lon
    End Sub

    ''' <summary>
    ''' Returns New_OUTL_ID and writes the brand and name text back through the ByRef arguments.
    ''' </summary>
    Public Function getNew_OUTL_ID(ByRef marca As String, Optional ByRef name1 As String = Nothing) As Integer
        name1 = TextBox7.Text
        marca = cboGASBrand.Text
        Return New_OUTL_ID
    End Function
    Private Sub ROForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        butDORVANEXNext.Visible = True
        butDORVANEXPrevious.Visible = True
        Dim PrintMargins As New System.Drawing.Printing.Margins(10, 10, 10, 10)

        Me.PrintDocument1.DefaultPageSettings.Margins = PrintMargins
        Me.PrintDocument1.DefaultPageSettings.Landscape = False
        ' Load codes.
        tabComboDORVANEX = BD.QueryView("select BASE_CODE, if(" & Utilities.Language & " = '',CODE_NAME," & Utilities.Language & ")," & _
                                  "LK_GRP_NAME from LK order by BASE_CODE")


        ' Each brand column is selected twice so the same value serves as both item value and
        ' display text.
        FillComboBox(cboGASBrand, BD.QueryView("select distinct P1_BR_NAME,P1_BR_NAME from OUTL where P1_BR_NAME is not null order by P1_BR_NAME"), True, "")
        FillComboBox(cboCVSBrand, BD.QueryView("select distinct P3_BR_NAME,P3_BR_NAME from OUTL where P3_BR_NAME is not null order by P3_BR_NAME"), True, "")


        ' The LK code query above has already run, so it used whatever Utilities.Language held
        ' before this assignment.
        Utilities.Language = "Spanish"
        Me.ToolTip1.RemoveAll()
        Me.ToolTip1.Active = True
        ' LOAD RECORD.

        If NEW_RECORD Then
            Form_Header.Text = "Atributos de la Nueva Estación"
            Clear_Form()
            Me.Text = "Atributos: New"
            ' Make this a new record.
            NEW_RECORD = True
            txtOUTL_ID.Text = ""

        Else
            Form_Header.Text = "Atributos de la Estación - " & myOutlID.ToString
            ' Fetch existing record.
            dt = BD.QueryView("SELECT * from OUTL Where OUTL_ID= " & myOutlID & ";")
            ' Throws if no OUTL row matches myOutlID.
            dr = dt.Rows(0)
            Fill_Form()
            Set_Error_Mesages()

        End If

        ' Language dependent text on buttons...
        For tabPageI As Integer = 0 To TabControl1.TabPages.Count - 1
            ' Only controls placed directly on a tab page, or directly inside a GroupBox on it,
            ' are visited; deeper nesting is skipped.
            For Each item As Object In TabControl1.TabPages.Item(tabPageI).Controls

                ' Is it a Groupbox container?
                If TypeName(item) = "GroupBox" Then
                    ' YES: get groupbox children
                    For Each bkItem In item.Controls
                        ' Translate labels, buttons and checkboxes
                        If TypeName(bkItem) = "Label" Or TypeName(bkItem) = "Button" Or TypeName(bkItem) = "CheckBox" Then
                            ' A failed translation only shows a message, and the loop continues
                            ' with the next control.
                            Try
                                bkItem.Text = Translated_Str(bkItem.Text)
                            Catch ex As Exception
                                MsgBox(ex.Message)
                            End Try
                        End If
                    Next
                Else
                    ' Not a GroupBox: 
                    ' It is a label or button?
                    If TypeName(item) = "Label" Or TypeName(item) = "Button" Or TypeName(item) = "CheckBox" Then
                        Try
                            item.Text = Translated_Str(item.Text)
                        Catch ex As Exception
                            MsgBox(ex.Message)
                        End Try
                    End If
                End If
            Next
        Next

        Me.Text = Translated_Str(Me.Text)
    End Sub
    ' -------------------------------------
    ' Get selected record data form DB
    ' -------------------------------------
    Private Sub Fill_Form()

        ' Walks the controls in the same order as Load and hands each one to getData.
        For tabPageI As Integer = 0 To TabControl1.TabPages.Count - 1

            For Each item As Object In TabControl1.TabPages.Item(tabPageI).Controls

                ' Is it a GroupBox?
                If TypeName(item) = "GroupBox" Then
                    ' YES: Evaluate children
                    For Each bkItem In item.Controls

                        getData(bkItem)

                    Next
                Else
                    ' no a group box
                    getData(item)
                End If
            Next
        Next

        cargoUnavez = True
        ' Relies on dr being set by Load; Load then translates this title at its end.
        Me.Text = "Atributos OUTL: " & dr("OUTL_ID") & " / " & dr("Outl_Name")
    End Sub

End Class
