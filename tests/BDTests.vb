''' <summary>
''' Runs the database calls against a live MySQL database and reads each effect back through the Db
''' helpers: a round trip of insert, update and delete, a batch of one changed and one added row, an
''' export limited to tactic rows, and a failing query.
''' </summary>
Public Class BDTests
    Public Sub New()
        ' xUnit creates the class anew for each test, so this wipes every row with an id of 9000
        ' or more from the five tables before each test.
        Db.Exec("DELETE FROM TACTIC WHERE TACTIC_ID>=9000", "DELETE FROM VVSR WHERE OUTL_ID>=9000",
                "DELETE FROM OUTL_TAC WHERE OUTL_ID>=9000", "DELETE FROM CR WHERE FR_OUTL_ID>=9000", "DELETE FROM VVSR_TAC WHERE OUTL_ID>=9000")
    End Sub

    <Fact>
    Public Sub QueriesRoundTrip()
        BraviVel.BD.QueryInsert("INSERT INTO TACTIC (UserID,TACTIC_ID,TACTIC_DESC) VALUES (1,9001,'round trip')")
        Assert.Equal("round trip", Db.Scalar("SELECT TACTIC_DESC FROM TACTIC WHERE TACTIC_ID=9001"))
        BraviVel.BD.QueryUpdate("UPDATE TACTIC SET TACTIC_DESC='renamed' WHERE TACTIC_ID=9001")
        Assert.Equal("renamed", Db.Scalar("SELECT TACTIC_DESC FROM TACTIC WHERE TACTIC_ID=9001"))
        BraviVel.BD.QueryDelete("DELETE FROM TACTIC WHERE TACTIC_ID=9001")
        Assert.Equal(0, BraviVel.BD.QueryView("SELECT * FROM TACTIC WHERE TACTIC_ID=9001").Rows.Count)
    End Sub

    <Fact>
    Public Sub BatchUpdateVVSRUpdatesModifiedAndInsertsAdded()
        Db.Exec("INSERT INTO VVSR (OUTL_ID,TACTIC_ID,Ref_Prod,BR_NAME,FAC_SCR) VALUES (9001,0,1,'A',10)")
        Dim tb = BraviVel.BD.QueryView("SELECT * FROM VVSR WHERE OUTL_ID>=9000")
        ' One modified row and one added copy with OUTL_ID 9002 give the single batch call both an
        ' update and an insert to carry out.
        tb.Rows(0)("FAC_SCR") = 77
        Dim added = tb.NewRow()
        added.ItemArray = tb.Rows(0).ItemArray
        added("OUTL_ID") = 9002
        added("FAC_SCR") = 55
        tb.Rows.Add(added)
        Assert.True(BraviVel.BD.BatchUpdate_VVSR(tb))
        Assert.Equal(77, CInt(Db.Scalar("SELECT FAC_SCR FROM VVSR WHERE OUTL_ID=9001")))
        Assert.Equal(55, CInt(Db.Scalar("SELECT FAC_SCR FROM VVSR WHERE OUTL_ID=9002")))
    End Sub

    <Fact>
    Public Sub ExportWritesOnlyTacticRows()
        Db.Exec("INSERT INTO TACTIC (UserID,TACTIC_ID,TACTIC_DESC) VALUES (1,9002,'exported')",
                "INSERT INTO OUTL_TAC (TACTIC_ID,OUTL_ID) VALUES (9002,9001),(0,9002)",
                "INSERT INTO CR (TACTIC_ID,FR_OUTL_ID,TO_OUTL_ID,CONV_RATE) VALUES (9002,9001,9002,1.5),(0,9002,9001,2)",
                "INSERT INTO VVSR_TAC (TACTIC_ID,OUTL_ID,Ref_Prod) VALUES (9002,9001,1),(0,9002,1)")
        BraviVel.BD.QueryView("SELECT 1")
        Dim dir = Path.Combine(Path.GetTempPath(), "bdexport" & Path.DirectorySeparatorChar)
        Directory.CreateDirectory(dir)
        Assert.True(BraviVel.BD.Export(dir))
        Dim text = File.ReadAllText(dir & "backup.sql")
        Assert.Contains("'exported'", text)
        Assert.DoesNotContain("CREATE TABLE", text)
        For Each t In {"outl_tac", "cr", "vvsr_tac"}
            ' Each table holds one tactic-9002 row and one tactic-0 row, so one INSERT line per
            ' table is expected, fewer than its total.
            Dim written = text.Split(ControlChars.Lf).Count(Function(l) l.StartsWith("INSERT INTO `" & t & "`"))
            Assert.Equal(CInt(Db.Scalar("SELECT COUNT(*) FROM " & t & " WHERE tactic_id>0")), written)
            Assert.True(written < CInt(Db.Scalar("SELECT COUNT(*) FROM " & t)))
        Next
    End Sub

    <Fact>
    Public Sub FailedQueryShowsBoxAndReturnsEmptyTable()
        Dim tb As DataTable = Nothing
        ' Boxes closes the error box; exactly one is expected, and the table comes back with no
        ' columns rather than as Nothing.
        Dim boxes = Db.Boxes(Sub() tb = BraviVel.BD.QueryView("SELECT * FROM NO_SUCH_TABLE"))
        Assert.Single(boxes)
        Assert.Equal(0, tb.Columns.Count)
    End Sub
End Class
