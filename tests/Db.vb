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
        Local()
        Using c As New MySqlConnection("Server=127.0.0.1;uid=root;Password=;Database=" & BraviVel.BD._BDname & ";Allow User Variables=True;character set=utf8")
            c.Open()
            For Each q In sqls
                Using cmd As New MySqlCommand(q, c)
                    cmd.ExecuteNonQuery()
                End Using
            Next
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
        Using t As New Timer With {.Interval = 150}
            AddHandler t.Tick, Sub()
                                   For Each f In Application.OpenForms.Cast(Of Form)().ToList()
                                       If f.Modal Then seen.Add(f.Text) : f.Close()
                                   Next
                               End Sub
            t.Start()
            act()
        End Using
        Return seen
    End Function
End Module
