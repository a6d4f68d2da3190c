' Test helpers: the local database profile, direct SQL for setting up rows, and a closer for the
' message boxes that the code shows on its error paths.
Imports MySql.Data.MySqlClient

Public Module Db
    Public Sub Local()
        BraviVel.BD.gServer = 2
        BraviVel.BD.INI()
        ' A developer may run the tests on a database of their own; CI uses DORVANEX_USERS.
        If Environment.GetEnvironmentVariable("DORVANEX_DB") <> "" Then BraviVel.BD._BDname = Environment.GetEnvironmentVariable("DORVANEX_DB")
    End Sub

    Public Sub Exec(ByVal ParamArray sqls() As String)
        For Each q In sqls
            ExecWith(q)
        Next
    End Sub

    ''' <summary>Runs one statement with the values given as its parameters @p0, @p1 ...</summary>
    Public Sub ExecWith(ByVal sql As String, ByVal ParamArray values() As Object)
        Local()
        Using c As New MySqlConnection("Server=127.0.0.1;uid=root;Password=;Database=" & BraviVel.BD._BDname & ";Allow User Variables=True;character set=utf8"), cmd As New MySqlCommand(sql, c)
            For i = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, values(i))
            Next
            c.Open()
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Public Function Scalar(ByVal sql As String) As Object
        Dim tb = BraviVel.BD.QueryView(sql)
        If tb.Rows.Count = 0 Then Return Nothing
        Return tb.Rows(0)(0)
    End Function

    ''' <summary>Runs act while closing every modal window that opens (message boxes, dialogs); returns their captions.</summary>
    Public Function Boxes(ByVal act As Action) As List(Of String)
        Dim seen As New List(Of String)
        WhileModal(act, Sub(f)
                            seen.Add(f.Text)
                            f.Close()
                        End Sub)
        Return seen
    End Function

    ''' <summary>Runs act; each modal window open meanwhile is handed to onModal, which must close it. Windows
    ''' shown modally are not disposed by closing; left to the finalizer they fail under Mono.</summary>
    Public Sub WhileModal(ByVal act As Action, ByVal onModal As Action(Of Form))
        Dim seen As New HashSet(Of Form)
        Using t As New Timer With {.Interval = 150}
            AddHandler t.Tick, Sub()
                                   For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal).ToList()
                                       seen.Add(f) : onModal(f)
                                   Next
                               End Sub
            t.Start()
            act()
        End Using
        For Each f In seen : f.Dispose() : Next
    End Sub
End Module
