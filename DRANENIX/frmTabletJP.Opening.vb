' Shows one OUTL store record in a tabbed attribute form, or prepares a blank form for a new
' store. Callers set the record id with iniID, or the new-record flag and coordinates with INI,
' before the form loads, because the Load handler reads those fields. For an existing record, Load
' reads the row into dt/dr. Fill_Form then walks every tab page, group box and nested group box
' and hands each control to getData, which maps the control's Tag to a column of that row. Text
' boxes get click handlers that open an on-screen keyboard dialog.
Imports System.Globalization
Partial Public Class frmTabletJP
    Inherits System.Windows.Forms.Form

#Region "Methods"

    ''' <summary>
    ''' Stores the id that the Load handler splices into its select. It must be set before the form
    ''' loads when NEW_RECORD is False.
    ''' </summary>
    Public Sub iniID(ByVal Id As Object)
        myOutlID = Id
    End Sub

    ''' <summary>
    ''' The flag chosen here decides which branch ROForm_Load takes. The coordinates are kept in
    ''' form fields.
    ''' </summary>
    Public Sub INI(ByVal newR As Boolean, ByVal lat As Single, ByVal lon As Single)
        Me.NEW_RECORD = newR
        Me.newLatitud = lat
        Me.newLongitud = lon
    End Sub

    ''' <summary>
    ''' Hands the store name and brand text back through the ByRef parameters and returns
    ''' New_OUTL_ID. name1 is optional, so callers may omit it.
    ''' </summary>
    Public Function getNew_OUTL_ID(ByRef marca As String, Optional ByRef name1 As String = Nothing) As Integer
        name1 = txtOutlName.Text
        marca = cboGASBrand.Text
        Return New_OUTL_ID
    End Function

    Private Sub ROForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.butDORVANEXNext.Visible = True                'See that the navigation Butons for next record and prev are visible
        Me.butDORVANEXPrevious.Visible = True

        Dim Margins1 As System.Drawing.Printing.Margins = New System.Drawing.Printing.Margins(10, 10, 10, 10)   'The printer VB stuff.
        Me.PrintDocument1.DefaultPageSettings.Margins = Margins1
        Me.PrintDocument1.DefaultPageSettings.Landscape = False

        ' Loaded once per form. Each row holds a code, a display name and a group name. The
        ' display name is the column named by Language when that is non-empty, otherwise
        ' CODE_NAME. getData later filters this table by group for each lookup combo.
        tabComboDORVANEX = BraviVel.BD.QueryView("select BASE_CODE, if(" & Language & " = '',CODE_NAME," & Language & "),LK_GRP_NAME from LK order by BASE_CODE")

        Utilities.FillComboBox(cboGASBrand, BraviVel.BD.QueryView("select distinct P1_BR_NAME,P1_BR_NAME from OUTL where P1_BR_NAME is not null order by P1_BR_NAME"), True, "")
        Utilities.FillComboBox(cboEX_KANJI_BRAND, BraviVel.BD.QueryView("select Distinct EX_KANJI_BRAND,EX_KANJI_BRAND from OUTL Order by EX_KANJI_BRAND;"), True, "")
        If Language = "Japanese" Then
            TabPage1.Text = "ロケーション交通"
            TabPage2.Text = "営業時間施設·プライス·駐車場"
            TabPage3.Text = "ディスプレイサイズ"
            TabPage4.Text = "定格"
        End If

        ToolTip1.RemoveAll()
        ToolTip1.Active = True

        If NEW_RECORD = True Then
            Me.Form_Header.Text = "NEW STORE ATRIBUTES"
            Clear_Form()
            Me.Text = "STORE ATRIBUTES: NEW"
            NEW_RECORD = True
            ' When both id settings are 0, the id box stays blank. Otherwise the next id is the
            ' highest existing id in [SettingNewSiteID, SettingNewsiteIdmax) plus one. For
            ' example, with a range of 5000 to 6000 and 5012 as the highest existing id, it shows
            ' 5013. With no id in the range, NZ yields 0 and the range start is used.
            If My.Settings.SettingNewSiteID = 0 And My.Settings.SettingNewsiteIdmax = 0 Then
                Me.txtOUTL_ID.Text = ""
            Else
                Dim iid As Integer = Utilities.NZ(BraviVel.BD.QueryView("select max(outl_ID) from OUTL where outl_id >=" & My.Settings.SettingNewSiteID & " and  OUTL_ID <" & My.Settings.SettingNewsiteIdmax).Rows(0).Item(0), 0)
                If iid = 0 Then
                    Me.txtOUTL_ID.Text = My.Settings.SettingNewSiteID
                Else
                    Me.txtOUTL_ID.Text = iid + 1
                End If
            End If
        Else
            Me.Form_Header.Text = "STORE ATRIBUTES - " & myOutlID.ToString
            ' dr is the first row of the result, so myOutlID must name an existing record or
            ' Rows(0) raises an exception.
            dt = BraviVel.BD.QueryView("SELECT * from OUTL Where OUTL_ID= " & myOutlID & ";")
            dr = dt.Rows(0)
            Fill_Form()
            Set_Error_Mesages()
        End If

        ' Translates captions two group-box levels deep, the same depth Fill_Form walks. A failed
        ' translation shows its message and the loop goes on with the next control.
        For ii As Integer = 0 To TabControl1.TabPages.Count - 1
            For Each c As Control In TabControl1.TabPages(ii).Controls
                If TypeName(c) = "GroupBox" Then
                    For Each d As Control In c.Controls
                        If TypeName(d) = "Label" Or TypeName(d) = "Button" Or _
                             TypeName(d) = "CheckBox" Or _
                             TypeName(d) = "RadioButton" Or _
                             TypeName(d) = "RadioButtonDORVANEX" Then
                            Try
                                d.Text = Translated_Str(d.Text)
                            Catch ex As Exception
                                MsgBox(ex.Message)
                            End Try
                        End If
                        If TypeName(d) = "GroupBox" Then
                            For Each f As Control In d.Controls
                                If TypeName(f) = "Label" Or TypeName(f) = "Button" Or _
                                     TypeName(f) = "CheckBox" Or _
                                     TypeName(f) = "RadioButton" Or _
                                     TypeName(f) = "RadioButtonDORVANEX" Then
                                    Try
                                        f.Text = Translated_Str(f.Text)
                                    Catch ex As Exception
                                        MsgBox(ex.Message)
                                    End Try
                                End If
                            Next f

                        End If
                    Next d
                Else
                    If TypeName(c) = "Label" Or TypeName(c) = "Button" Or TypeName(c) = "CheckBox" Or _
                                                                          TypeName(c) = "RadioButton" Or _
                                                                          TypeName(c) = "RadioButtonDORVANEX" Then
                        Try
                            c.Text = Translated_Str(c.Text)
                        Catch ex As Exception
                            MsgBox(ex.Message)
                        End Try
                    End If
                End If
            Next c
        Next
        ' Runs last, so the title set by Fill_Form or by the new-record branch is the one
        ' translated.
        Me.Text = Translated_Str(Me.Text)
    End Sub

    ''' <summary>
    ''' Controls nested deeper than a group box inside a group box are not visited and get no data.
    ''' </summary>
    Private Sub Fill_Form()
        For ii As Integer = 0 To TabControl1.TabPages.Count - 1
            For Each c As Control In TabControl1.TabPages(ii).Controls
                If TypeName(c) = "GroupBox" Then
                    For Each d As Control In c.Controls
                        getData(d)
                        If TypeName(d) = "GroupBox" Then
                            For Each e As Control In d.Controls
                                getData(e)
                            Next e
                        End If
                    Next d
                Else
                    getData(c)
                End If
            Next c
        Next ii

        ' getData attaches MouseClick handlers only while this is False. Setting it here keeps a
        ' later fill from attaching a second keyboard handler to the same text box.
        cargoUnavez = True
        Me.Text = "Atributes CVS: " & dr("OUTL_ID") & " / " & dr("Outl_Name")
    End Sub


    ''' <summary>
    ''' The control's type picks the branch. ComboDORVANEX and RadioButtonDORVANEX are tested ahead
    ''' of the plain ComboBox and RadioButton cases. Any exception is reported and the control is
    ''' left as it was.
    ''' </summary>
    Public Sub getData(ByVal cntl As System.Windows.Forms.Control)
        Try
            If TypeOf cntl Is ComboDORVANEX Then
                combo = CType(cntl, ComboDORVANEX)
                If combo.DataSource Is Nothing Then
                Else
                    combo.DataSource.Clear()
                End If
                Dim dv As DataView = tabComboDORVANEX.DefaultView.Table.DefaultView
                ' The filter keeps the lookup rows whose group matches the combo's LookUp
                ' property. With no match the combo is left unfilled. The stored value comes from
                ' the column named in Tag, and a DBNull value selects 0.
                dv.RowFilter = "[LK_GRP_NAME] = '" & combo.LookUp & "'"
                If dv.Count > 0 Then
                    Utilities.FillComboBox(combo, dv.ToTable(), False, "")
                    If combo.Tag <> "" Then
                        combo.SelectedValue = IIf(IsDBNull(dr.Item(combo.Tag)), 0, dr.Item(combo.Tag))
                    End If
                End If
            ElseIf TypeOf cntl Is ComboBox Then
                ' The Tag prefix picks the mode. With "#", the items come from DLookup_Array of
                ' the column name after the prefix, and the index comes from that column; for
                ' example, "#STATUS" reads column STATUS. With "%", the column value is shown as
                ' free text. With no prefix, the whole Tag is both the lookup key and the column
                ' name.
                If Strings.Left(cntl.Tag, 1) = "#" Then
                    comboBox_ = CType(cntl, ComboBox)
                    comboBox_.Items.Clear()
                    comboBox_.Items.AddRange(DLookup_Array(Strings.Right(cntl.Tag, Len(cntl.Tag) - 1)))
                    comboBox_.SelectedIndex = NZ(dr(Strings.Right(cntl.Tag, Len(cntl.Tag) - 1)), 0)
                Else
                    If Strings.Left(cntl.Tag, 1) = "%" Then
                        comboBox_ = CType(cntl, ComboBox)
                        comboBox_.Text = NZ(dr(Strings.Right(cntl.Tag, Len(cntl.Tag) - 1)), "")
                    Else
                        comboBox_ = CType(cntl, ComboBox)
                        comboBox_.Items.Clear()
                        comboBox_.Items.AddRange(DLookup_Array(CStr(comboBox_.Tag)))
                        comboBox_.SelectedIndex = NZ(dr.Item(comboBox_.Tag), 0)
                    End If
                End If
            ElseIf TypeOf cntl Is TextBox Then
                ' An empty Tag or a lone "#" leaves the box untouched. The "#LATY_NUM" and
                ' "#LONX_NUM" columns are shown raw and use the text keyboard. Any other "#"
                ' column is parsed as a Double and formatted with no decimals in the current
                ' culture. For example, 12345.6 shows as "12,346" in en-US, and that box uses the
                ' numeric keyboard.
                If cntl.Tag <> "" And cntl.Tag <> "#" Then
                    If Strings.Left(cntl.Tag, 1) = "#" Then
                        If cntl.Tag.ToString.ToUpper = "#LATY_NUM" Or cntl.Tag.ToString.ToUpper = "#LONX_NUM" Then
                            cntl.Text = NZ(dr(Strings.Right(cntl.Tag, Len(cntl.Tag) - 1)), 0)
                            If Not cargoUnavez Then
                                AddHandler cntl.MouseClick, AddressOf txtTecladoMouseClick
                            End If
                        Else
                            Dim ValorD As Double = Double.Parse(NZ(dr(Strings.Right(cntl.Tag, Len(cntl.Tag) - 1)), 0))
                            cntl.Text = ValorD.ToString("N0", System.Globalization.CultureInfo.CurrentCulture.NumberFormat)
                            If Not cargoUnavez Then
                                AddHandler cntl.MouseClick, AddressOf txtTecladoNumericoMouseClick
                            End If
                        End If
                    Else
                        cntl.Text = NZ(dr.Item(cntl.Tag), "")
                        If Not cargoUnavez Then
                            AddHandler cntl.MouseClick, AddressOf txtTecladoMouseClick
                        End If
                    End If
                End If
            ElseIf TypeOf cntl Is CheckBox Then
                myCheckbox = CType(cntl, CheckBox)
                ' Checked only when the column equals 1. A null value becomes 0 and unchecks the
                ' box.
                If NZ(dr.Item(myCheckbox.Tag), 0) = 1 Then
                    myCheckbox.CheckState = CheckState.Checked
                Else
                    myCheckbox.CheckState = CheckState.Unchecked
                End If
            ElseIf TypeOf cntl Is RadioButtonDORVANEX Then
                myRadioButtonbcg = CType(cntl, RadioButtonDORVANEX)
                If myRadioButtonbcg.Tag <> "" Then
                    ' The button is checked when the column named by BCGfield equals its Tag.
                    ' Buttons that share one field therefore show which code is stored.
                    If NZ(dr.Item(myRadioButtonbcg.BCGfield), 0) = myRadioButtonbcg.Tag Then
                        myRadioButtonbcg.Checked = True
                    Else
                        myRadioButtonbcg.Checked = False
                    End If
                End If
            ElseIf TypeOf cntl Is RadioButton Then
                myRadioButton = CType(cntl, RadioButton)
                'add the tag "*" to a radio button so NOT save 
                If myRadioButton.Tag <> "" Then
                    ' A Tag starting with "*" leaves the function before the row is read.
                    If myRadioButton.Tag.ToString.Substring(0, 1) = "*" Then Exit Sub
                    If NZ(dr.Item(myRadioButton.Tag), 0) = 1 Then
                        myRadioButton.Checked = True
                    Else
                        myRadioButton.Checked = False
                    End If
                End If
            End If
        Catch ex As Exception
            ' The Tag is appended so the message shows which column failed.
            MsgBox(ex.Message & cntl.Tag)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the text keyboard prefilled with the box's current text. Only an OK result writes
    ''' _Observaciones back; cancelling keeps the old text.
    ''' </summary>
    Private Sub txtTecladoMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        Dim txt As TextBox = CType(sender, TextBox)
        Dim Teclado As New frmTeclado
        Teclado.Text = "Keyboard"
        Teclado.txtCodigo.Text = txt.Text
        If Teclado.ShowDialog = Windows.Forms.DialogResult.OK Then
            txt.Text = Teclado._Observaciones
        End If
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
        ' after its result has been read.
        Teclado.Dispose()
        txt.Focus()
    End Sub

    ''' <summary>
    ''' Unlike the text keyboard, the numeric keyboard starts empty instead of showing the current
    ''' value.
    ''' </summary>
    Private Sub txtTecladoNumericoMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim txt As TextBox = CType(sender, TextBox)
        Dim Teclado As New frmTecladoNumerico1
        Teclado.Text = "Numeric Keyboard"
        Teclado.txtCodigo.Text = ""
        If Teclado.ShowDialog = Windows.Forms.DialogResult.OK Then
            txt.Text = Teclado._Observaciones
        End If
        Teclado.Dispose()
        txt.Focus()
    End Sub


#End Region 'Methods

End Class
