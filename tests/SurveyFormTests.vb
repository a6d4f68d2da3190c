' Survey forms (issues 7 and 8): LAGAS tablets, their quality rules (QCONTROL) and the keypads.
Imports DRANENIX

Public Class SurveyFormTests

    ' A survey row with every column the hand-written LAGAS checks read, all null.
    Private Shared Function SurveyRow(ByVal ParamArray values() As Object) As DataRow
        Dim t As New DataTable
        For Each f In IO.Directory.GetFiles(IO.Path.Combine(RepoRoot(), "001_DRANENIX", "src"), "QCONTROL*.vb")
            For Each m As Text.RegularExpressions.Match In Text.RegularExpressions.Regex.Matches(IO.File.ReadAllText(f), "dr_erroecheck\(""(\w+)""\)")
                If Not t.Columns.Contains(m.Groups(1).Value) Then t.Columns.Add(m.Groups(1).Value, GetType(Object))
            Next
        Next
        Dim r = t.NewRow()
        For i = 0 To values.Length - 1 Step 2
            r(CStr(values(i))) = values(i + 1)
        Next
        t.Rows.Add(r)
        Return r
    End Function

    Private Shared Function RepoRoot() As String
        Dim d = AppDomain.CurrentDomain.BaseDirectory
        While Not IO.File.Exists(IO.Path.Combine(d, "DORVANEX.slnx")) AndAlso IO.Directory.GetParent(d) IsNot Nothing
            d = IO.Directory.GetParent(d).FullName
        End While
        Return d
    End Function

    ' Runs a form's click handler as its control would (the form is not shown, so Load does not run).
    Private Shared Sub Click(ByVal f As Form, ByVal handler As String)
        Dim m = f.GetType().GetMethod(handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance)
        If m Is Nothing Then m = f.GetType().BaseType.GetMethod(handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Try
            m.Invoke(f, {f, EventArgs.Empty})
        Catch ex As Reflection.TargetInvocationException
            Throw ex.InnerException
        End Try
    End Sub

    Private Shared Function Found() As List(Of String)
        Dim l As New List(Of String)
        For i = 0 To QCONTROL.Error_Index_Lat - 1
            l.Add(QCONTROL.Errorlist_Lat(i, 2) & ": " & QCONTROL.Errorlist_Lat(i, 1))
        Next
        Return l
    End Function

    ' J162: an offered gasoline volume without brand, rating or pumps is reported on each field.
    <Fact>
    Public Sub GasolineOfferedWithoutBrandOrPumps()
        QCONTROL.Error_Index_Lat = 0
        QCONTROL.Gasoline_Error_Checks(SurveyRow("P1_VOL", 100, "P1_OFFR_ANS", 1))
        Dim l = Found()
        Assert.Contains("P1_BR_NAME: No Brand name indicated", l)
        Assert.Contains("GAS_ATTD_PUMPS: Outlet sells gasoline but no pumps indicated", l)
        Assert.Contains("ACCESSIBILITY_RATING: Outlet sells gasoline but no accessibility rating indicated", l)
        ' Volume without the offered flag is only a warning on the flag.
        QCONTROL.Error_Index_Lat = 0
        QCONTROL.Gasoline_Error_Checks(SurveyRow("P1_VOL", 100, "P1_OFFR_ANS", 0))
        Assert.Equal({"P1_OFFR_ANS: Warning: Gasoline vol>0 but Gasoline offered flag is not indicated"}, Found())
    End Sub

    ' J162: a surveyed C-store volume needs brand, store type and selling area.
    <Fact>
    Public Sub CStoreVolumeWithoutBrand()
        QCONTROL.Error_Index_Lat = 0
        QCONTROL.CStore_Error_Checks(SurveyRow("P3_VOL", 50, "P3_OFFR_ANS", 1))
        Dim l = Found()
        Assert.Contains("P3_BR_NAME: C-Store volume surveyed but no brand name indicated", l)
        Assert.Contains("CST_STORE_TYPE: C-Store volume surveyed but no store type indicated", l)
        QCONTROL.Error_Index_Lat = 0
        QCONTROL.CStore_Error_Checks(SurveyRow("P3_VOL", 50, "P3_OFFR_ANS", 1, "P3_BR_NAME", "X", "CST_STORE_TYPE", 1, "CST_SELLING_AREA", 2))
        Assert.DoesNotContain("P3_BR_NAME: C-Store volume surveyed but no brand name indicated", Found())
    End Sub

    ' J146: the find button with an empty box does nothing (no query, no exception).
    <Fact>
    Public Sub GasFindWithEmptyBoxIsHarmless()
        Using f As New frmTabletGAS
            f.txtFindOUTL.Text = ""
            Click(f, "Button1_Click")
            Assert.Equal("", f.txtFindOUTL.Text)
        End Using
    End Sub

    ' J146/J153: the numeric keypad returns what was typed when OK is pressed.
    <Fact>
    Public Sub NumericKeypadReturnsTypedValue()
        Using k As New frmTecladoNumerico1
            k.txtCodigo.Text = "12"
            Click(k, "btnOK_Click")
            Assert.Equal("12", k._Observaciones)
            Assert.Equal(DialogResult.OK, k.DialogResult)
        End Using
    End Sub
End Class
