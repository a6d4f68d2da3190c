' Central MySQL access layer: each query method rebuilds a connection string from the module's
' server, user, password, database and port fields, opens its own connection, runs the SQL and
' disposes it. The fields start from one of three built-in profiles picked by gServer when INI
' runs, and ChangeBD or the properties overwrite them for later calls.
' workWithTheNewConnecionString reloads the gServer profile for a single update or select, then
' restores the previous settings. Most failures are caught inside and become 0, False, an empty
' table or a message box rather than an exception, so callers must check return values.
Option Explicit On

Imports MySql.Data.MySqlClient


Public Module BD
    ''' <summary>
    ''' Shared connection used only by Connect1, Abrir and Close1; the query methods open their own
    ''' local connections instead.
    ''' </summary>
    Dim Cnx As MySqlConnection
    ''' <summary>
    ''' Connection string last built by a query call, Export or Connect1; it includes the password.
    ''' </summary>
    Dim s As String
    ''' <summary>
    ''' Set to the machine name by Connect1.
    ''' </summary>
    Dim Name As String

    ''' <summary>
    ''' Current target settings read by every connection-string build; INI, ChangeBD and the
    ''' properties are what change them.
    ''' </summary>
    Private bd As String
    Private SOURCE As String
    Private UID As String
    Private PWD As String
    Private PORT As Integer
    ''' <summary>
    ''' Counts failures raised in Abrir and Close1; it is only ever incremented here, never reset.
    ''' </summary>
    Public erroresCount As Integer

    ''' <summary>
    ''' Selects which INI profile is loaded: 0, 1 or 2. Any other value leaves the fields unchanged
    ''' when INI runs.
    ''' </summary>
    Public gServer As Integer = 1

    ''' <summary>
    ''' Holds the last SQL text passed through QueryInsert, QueryUpdate, QueryDelete or
    ''' QueryProcedure.
    ''' </summary>
    Dim Line As String
    Dim delete As Boolean = False

    ''' <summary>
    ''' Module constructor, so the gServer profile is loaded before the first member of the module
    ''' is used.
    ''' </summary>
    Sub New()
        INI()
    End Sub

    ''' <summary>
    ''' Overwrites all five connection fields with the profile matching gServer, discarding anything
    ''' set by ChangeBD or the properties.
    ''' </summary>
    Sub INI()
        Select Case gServer
            Case 0
                bd = "DORVANEX_USERS"
                SOURCE = "203.0.113.10"
                UID = "root"
                PWD = "<db-password>"
                ' The string is converted to the Integer field implicitly, which Option Strict
                ' being off allows.
                PORT = "3306"
            Case 1
                bd = "DORVANEX_USERS"
                SOURCE = "203.0.113.20"
                UID = "DORVANEX_REMOTE"
                PWD = "<db-password>"
                PORT = "3306"
            Case 2
                bd = "DORVANEX_USERS"
                SOURCE = "127.0.0.1"
                UID = "root"
                PWD = ""
                PORT = "3306"
        End Select
    End Sub

    ''' <summary>
    ''' Returns whatever string the last builder produced; before any query call it is Nothing.
    ''' BatchUpdate_VVSR builds its own local copy and does not update it.
    ''' </summary>
    Public Function getConnecionString() As String
        Return s
    End Function

    ''' <summary>
    ''' Setting any of these properties changes the target used by the next query call, since each
    ''' call reads the fields afresh.
    ''' </summary>
    Public Property _BDname() As String
        Get
            Return bd
        End Get
        Set(ByVal value As String)
            bd = value
        End Set
    End Property

    Public Property _PWD() As String
        Get
            Return PWD
        End Get
        Set(ByVal value As String)
            PWD = value
        End Set
    End Property
    Public Property _Source() As String
        Get
            Return SOURCE
        End Get
        Set(ByVal value As String)
            SOURCE = value
        End Set
    End Property

    Public Property _UID() As String
        Get
            Return UID
        End Get
        Set(ByVal value As String)
            UID = value
        End Set
    End Property

    ''' <summary>
    ''' Writes row data for four tables into one SQL file using MySqlBackup; any exception,
    ''' including a failed connect, returns False with no message.
    ''' </summary>
    Public Function [Export](ByVal dir As String) As Boolean
        Try
            ' Keys are the table names to export and values are the SELECT statements that choose
            ' their rows, so only rows with tactic_id above 0 are taken from the three child
            ' tables.
            Dim TabletoExport As New Dictionary(Of String, String)
            TabletoExport("tactic") = "SELECT * FROM `tactic`;"
            TabletoExport("outl_tac") = "SELECT * FROM `outl_tac` where tactic_id>0;"
            TabletoExport("cr") = "SELECT * FROM `cr` where tactic_id>0;"
            TabletoExport("vvsr_tac") = "SELECT * FROM `vvsr_tac` where tactic_id>0;"
            ' Connects with s, rebuilt here from the current settings, so the backup reads the
            ' database last chosen with ChangeBD.
            s = "Data Source=" & SOURCE & ";uid=" & UID & ";Password=" & PWD & ";Database=" & bd & ";default command timeout=300;Port=" & PORT & ";character set=utf8;Connection Timeout=60;"
            Using r As MySql.Data.MySqlClient.MySqlConnection = New MySql.Data.MySqlClient.MySqlConnection(s)
                Using mycmd As MySql.Data.MySqlClient.MySqlCommand = New MySql.Data.MySqlClient.MySqlCommand()
                    Using mb As MySql.Data.MySqlClient.MySqlBackup = New MySql.Data.MySqlClient.MySqlBackup(mycmd)
                        mycmd.Connection = r
                        r.Open()
                        ' Only data is exported, so restoring the file needs the tables to exist
                        ' already.
                        mb.ExportInfo.ExportTableStructure = False
                        mb.ExportInfo.TablesToBeExportedDic = TabletoExport
                        ' dir is joined directly with the file name, so it needs a trailing
                        ' separator: "C:\bk\" gives "C:\bk\backup.sql", while "C:\bk" gives
                        ' "C:\bkbackup.sql".
                        mb.ExportToFile(dir + "backup.sql")
                    End Using
                End Using
            End Using
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Takes effect on the next query call or Export, which rebuild the connection string from these fields.
    ''' </summary>
    Public Sub ChangeBD(ByVal name As String, ByVal SOURCE1 As String, ByVal UID1 As String, ByVal PWD1 As String, ByVal PORT1 As Integer)
        bd = name
        SOURCE = SOURCE1
        UID = UID1
        PWD = PWD1
        PORT = PORT1
    End Sub

    ''' <summary>
    ''' Runs one statement against the gServer profile without losing the caller's current target.
    ''' The first three letters, upper-cased, choose the path: "update t set ..." goes to
    ''' QueryUpdate and "select ..." fills tb through QueryView. Any other start, such as INSERT or
    ''' text with leading spaces, runs nothing and still returns True.
    ''' </summary>
    Function workWithTheNewConnecionString(ByVal query As String, Optional ByRef tb As DataTable = Nothing) As Boolean
        Try
            ' The current settings are copied before INI overwrites them, so ChangeBD can put them
            ' back afterwards.
            Dim bd1 As String = bd
            Dim PORT1 As Integer
            Dim SOURCE1 As String = SOURCE
            Dim UID1 As String = UID
            Dim PWD1 As String
            PWD1 = PWD
            PORT1 = PORT
            Dim ok As Boolean = True
            INI()
            ' Substring(0, 3) throws on text shorter than three characters, which lands in the
            ' Catch and returns False.
            If (query.Substring(0, 3).ToUpper = "UPD") Then
                If QueryUpdate(query) = 0 Then ok = False
            Else
                If (query.Substring(0, 3).ToUpper = "SEL") Then
                    tb = QueryView(query)
                End If
            End If
            ' Skipped when anything above throws, which returns False with the INI profile left in
            ' place. A failed update returns False; QueryView catches its own errors, so a failed
            ' SELECT still returns True.
            ChangeBD(bd1, SOURCE1, UID1, PWD1, PORT1)
            If Not ok Then Return False
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Builds a connection string with a 5 second connect timeout and 320 second command timeout,
    ''' stores it in s, and opens the shared Cnx through Abrir.
    ''' </summary>
    Private Sub Connect1()
        Cnx = New MySqlConnection
        Name = My.Computer.Name

        s = "Data Source=" & SOURCE & ";uid=" & UID & ";Password=" & PWD & ";Database=" & bd & ";default command timeout=320;Port=" & PORT & ";character set=utf8;Connection Timeout=5;"
        Cnx.ConnectionString = s
        Abrir()
    End Sub

    ''' <summary>
    ''' Open failures are not rethrown: the error count goes up and the message is shown, leaving
    ''' Cnx closed.
    ''' </summary>
    Private Sub Abrir()
        Try
            Cnx.Open()
        Catch ex As Exception
            erroresCount += 1
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Close errors are counted and shown twice, as the message and as the full exception text,
    ''' before the connection is disposed.
    ''' </summary>
    Private Sub Close1()
        Try
            Cnx.Close()
        Catch ex As Exception
            erroresCount += 1
            MsgBox(ex.Message)
            MsgBox(ex.ToString)
        End Try
        Cnx.Dispose()
    End Sub

    ''' <summary>
    ''' Runs a query and returns every result set in a DataSet; the first table is named
    ''' "NuevaTabla". On failure the message is shown and an empty DataSet comes back.
    ''' </summary>
    Public Function queryDataSet(ByVal Cadena As String) As DataSet
        Try
            ' Rebuilt from the current settings on each call; s keeps it for getConnecionString.
            s = "Data Source=" & SOURCE & ";uid=" & UID & ";Password=" & PWD & ";Database=" & bd & ";default command timeout=300;Port=" & PORT & ";character set=utf8;Connection Timeout=60;"
            Dim Tabla As New DataSet
            Using C As MySqlConnection = New MySqlConnection(s)
                Using Cmd As MySqlCommand = New MySqlCommand(Cadena)
                    C.Open()
                    Cmd.Connection = C
                    Dim Adaptador As New MySqlDataAdapter(Cmd)
                    ' Fill reads all rows into memory before the connection is closed, so the
                    ' returned DataSet does not depend on the open connection.
                    Adaptador.Fill(Tabla, "NuevaTabla")
                    Cmd.Dispose()
                    C.Close()
                    C.Dispose()
                End Using
            End Using
            Return Tabla
        Catch ex As Exception
            MsgBox(ex.Message)
            Return New DataSet
        End Try
    End Function

    ''' <summary>
    ''' Same as queryDataSet but returns only the first table. If the command yields no result set
    ''' there is no Tables(0), and the catch path shows the error and returns an empty DataTable.
    ''' </summary>
    Public Function queryDataTable(ByVal Cadena As String) As DataTable
        Try
            s = "Data Source=" & SOURCE & ";uid=" & UID & ";Password=" & PWD & ";Database=" & bd & ";default command timeout=300;Port=" & PORT & ";character set=utf8;Connection Timeout=60;"
            Dim Tabla As New DataSet
            Using C As MySqlConnection = New MySqlConnection(s)
                Using Cmd As MySqlCommand = New MySqlCommand(Cadena)
                    C.Open()
                    Cmd.Connection = C
                    Dim Adaptador As New MySqlDataAdapter(Cmd)
                    Adaptador.Fill(Tabla, "NuevaTabla")
                    Cmd.Dispose()
                    C.Close()
                    C.Dispose()
                End Using
            End Using
            Return Tabla.Tables(0)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return New DataTable
        End Try
    End Function

    ''' <summary>
    ''' Sends the pending changes of dataTable to VVSR: rows in Added state go through the INSERT
    ''' and rows in Modified state through the UPDATE. Any exception returns False without a
    ''' message, and rows sent before the failure stay written.
    ''' </summary>
    Public Function BatchUpdate_VVSR(ByVal dataTable As DataTable) As Boolean
        Try
            Dim s As String
            ' Local s and Cnx shadow the module fields, so this string is not kept for
            ' getConnecionString and the shared connection is untouched.
            s = "Data Source=" & SOURCE & ";uid=" & UID & ";Password=" & PWD & ";Database=" & bd & ";default command timeout=300;Port=" & PORT & ";character set=utf8;Connection Timeout=60;"

            Using Cnx = New MySqlConnection(s)
                Dim da As New MySqlDataAdapter
                Cnx.Open()

                ' Rows are matched on the composite key OUTL_ID, ref_prod and TACTIC_ID; each
                ' parameter takes its value from the DataTable column named as its last argument,
                ' so those columns must exist in dataTable.
                da.UpdateCommand = New MySqlCommand("UPDATE VVSR SET BR_NAME=@BR_NAME,Type_Of_Operation=@Type_Of_Operation,OUTL_NAME=@OUTL_NAME,LATY_NUM=@LATY_NUM,LONX_NUM=@LONX_NUM, Tac_Type=@Tac_Type,Survey_Vol=@Survey_Vol,DMD_SCR=@DMD_SCR,TRAFFIC_SCR=@TRAFFIC_SCR,FAC_SCR=@FAC_SCR, MERCH_SCR=@MERCH_SCR, PRICE_SCR=@PRICE_SCR, AREA_SCR=@AREA_SCR,OPER_SCR=@OPER_SCR, BA_SCR=@BA_SCR, BC_SCR=@BC_SCR, LOC_Vol=@LOC_Vol, FL_VOL=@FL_VOL, BRD_VOL=@BRD_VOL, Price_VOL=@Price_VOL, OPER_VOL=@OPER_VOL, CALC_VOL=@CALC_VOL, ACTIVE=@ACTIVE WHERE OUTL_ID=@OUTL_ID and ref_prod=@ref_prod and TACTIC_ID=@TACTIC_ID;", Cnx)

                da.UpdateCommand.Parameters.Add("@OUTL_ID", MySqlDbType.Int32, 11, "OUTL_ID")
                da.UpdateCommand.Parameters.Add("@TACTIC_ID", MySqlDbType.Int32, 11, "TACTIC_ID")
                da.UpdateCommand.Parameters.Add("@Ref_Prod", MySqlDbType.Int32, 4, "Ref_Prod")
                da.UpdateCommand.Parameters.Add("@BR_Name", MySqlDbType.VarChar, 150, "BR_Name")
                da.UpdateCommand.Parameters.Add("@Type_Of_Operation", MySqlDbType.Int32, 4, "Type_Of_Operation")
                da.UpdateCommand.Parameters.Add("@OUTL_NAME", MySqlDbType.VarChar, 150, "OUTL_NAME")
                da.UpdateCommand.Parameters.Add("@LATY_NUM", MySqlDbType.Double, 15, "LATY_NUM")
                da.UpdateCommand.Parameters.Add("@LONX_NUM", MySqlDbType.Double, 15, "LONX_NUM")

                da.UpdateCommand.Parameters.Add("@Tac_Type", MySqlDbType.Int32, 4, "Tac_Type")
                da.UpdateCommand.Parameters.Add("@Survey_Vol", MySqlDbType.Int32, 11, "Survey_Vol")
                da.UpdateCommand.Parameters.Add("@DMD_SCR", MySqlDbType.Double, 15, "DMD_SCR")
                da.UpdateCommand.Parameters.Add("@TRAFFIC_SCR", MySqlDbType.Int32, 4, "TRAFFIC_SCR")
                da.UpdateCommand.Parameters.Add("@Fac_SCR", MySqlDbType.Int32, 4, "Fac_SCR")
                da.UpdateCommand.Parameters.Add("@MERCH_SCR", MySqlDbType.Int32, 4, "MERCH_SCR")
                da.UpdateCommand.Parameters.Add("@PRICE_SCR", MySqlDbType.Int32, 4, "PRICE_SCR")
                da.UpdateCommand.Parameters.Add("@AREA_SCR", MySqlDbType.Double, 15, "AREA_SCR")
                da.UpdateCommand.Parameters.Add("@Oper_SCR", MySqlDbType.Double, 15, "Oper_SCR")
                da.UpdateCommand.Parameters.Add("@BA_SCR", MySqlDbType.Int32, 4, "BA_SCR")
                da.UpdateCommand.Parameters.Add("@BC_SCR", MySqlDbType.Double, 15, "BC_SCR")
                da.UpdateCommand.Parameters.Add("@LOC_Vol", MySqlDbType.Int32, 11, "LOC_Vol")
                da.UpdateCommand.Parameters.Add("@FL_VOL", MySqlDbType.Int32, 11, "FL_VOL")
                da.UpdateCommand.Parameters.Add("@BRD_VOL", MySqlDbType.Int32, 11, "BRD_VOL")
                da.UpdateCommand.Parameters.Add("@Price_VOL", MySqlDbType.Int32, 11, "Price_VOL")
                da.UpdateCommand.Parameters.Add("@OPER_VOL", MySqlDbType.Int32, 11, "OPER_VOL")
                da.UpdateCommand.Parameters.Add("@CALC_VOL", MySqlDbType.Double, 15, "CALC_VOL")
                da.UpdateCommand.Parameters.Add("@ACTIVE", MySqlDbType.Int32, 4, "ACTIVE")

                ' With None, no values from the server are written back into the DataTable rows
                ' after each update.
                da.UpdateCommand.UpdatedRowSource = UpdateRowSource.None

                ' The INSERT sends the same columns as the UPDATE plus the three key columns, all
                ' taken from the same DataTable columns.
                da.InsertCommand = New MySqlCommand("INSERT INTO VVSR (OUTL_ID, TACTIC_ID, ref_prod,BR_NAME, Type_Of_Operation,OUTL_NAME,LATY_NUM,LONX_NUM,Tac_Type,Survey_Vol,DMD_SCR,TRAFFIC_SCR,FAC_SCR, MERCH_SCR, PRICE_SCR, AREA_SCR,OPER_SCR, BA_SCR, BC_SCR, LOC_Vol, FL_VOL, BRD_VOL, Price_VOL, OPER_VOL, CALC_VOL, ACTIVE) VALUES (@OUTL_ID,@TACTIC_ID,@ref_prod,@BR_NAME,@Type_Of_Operation,@OUTL_NAME,@LATY_NUM,@LONX_NUM,@Tac_Type,@Survey_Vol,@DMD_SCR,@TRAFFIC_SCR,@FAC_SCR,@MERCH_SCR,@PRICE_SCR,@AREA_SCR,@OPER_SCR,@BA_SCR,@BC_SCR,@LOC_Vol,@FL_VOL,@BRD_VOL,@Price_VOL,@OPER_VOL,@CALC_VOL,@ACTIVE);", Cnx)

                da.InsertCommand.Parameters.Add("@OUTL_ID", MySqlDbType.Int32, 11, "OUTL_ID")
                da.InsertCommand.Parameters.Add("@TACTIC_ID", MySqlDbType.Int32, 11, "TACTIC_ID")
                da.InsertCommand.Parameters.Add("@Ref_Prod", MySqlDbType.Int32, 4, "Ref_Prod")
                da.InsertCommand.Parameters.Add("@BR_Name", MySqlDbType.VarChar, 150, "BR_Name")
                da.InsertCommand.Parameters.Add("@Type_Of_Operation", MySqlDbType.Int32, 4, "Type_Of_Operation")
                da.InsertCommand.Parameters.Add("@OUTL_NAME", MySqlDbType.VarChar, 150, "OUTL_NAME")
                da.InsertCommand.Parameters.Add("@LATY_NUM", MySqlDbType.Double, 15, "LATY_NUM")
                da.InsertCommand.Parameters.Add("@LONX_NUM", MySqlDbType.Double, 15, "LONX_NUM")

                da.InsertCommand.Parameters.Add("@Tac_Type", MySqlDbType.Int32, 4, "Tac_Type")
                da.InsertCommand.Parameters.Add("@Survey_Vol", MySqlDbType.Int32, 11, "Survey_Vol")
                da.InsertCommand.Parameters.Add("@DMD_SCR", MySqlDbType.Double, 15, "DMD_SCR")
                da.InsertCommand.Parameters.Add("@TRAFFIC_SCR", MySqlDbType.Int32, 4, "TRAFFIC_SCR")
                da.InsertCommand.Parameters.Add("@Fac_SCR", MySqlDbType.Int32, 4, "Fac_SCR")
                da.InsertCommand.Parameters.Add("@MERCH_SCR", MySqlDbType.Int32, 4, "MERCH_SCR")
                da.InsertCommand.Parameters.Add("@PRICE_SCR", MySqlDbType.Int32, 4, "PRICE_SCR")
                da.InsertCommand.Parameters.Add("@AREA_SCR", MySqlDbType.Double, 15, "AREA_SCR")
                da.InsertCommand.Parameters.Add("@Oper_SCR", MySqlDbType.Double, 15, "Oper_SCR")
                da.InsertCommand.Parameters.Add("@BA_SCR", MySqlDbType.Int32, 4, "BA_SCR")
                da.InsertCommand.Parameters.Add("@BC_SCR", MySqlDbType.Double, 15, "BC_SCR")
                da.InsertCommand.Parameters.Add("@LOC_Vol", MySqlDbType.Int32, 11, "LOC_Vol")
                da.InsertCommand.Parameters.Add("@FL_VOL", MySqlDbType.Int32, 11, "FL_VOL")
                da.InsertCommand.Parameters.Add("@BRD_VOL", MySqlDbType.Int32, 11, "BRD_VOL")
                da.InsertCommand.Parameters.Add("@Price_VOL", MySqlDbType.Int32, 11, "Price_VOL")
                da.InsertCommand.Parameters.Add("@OPER_VOL", MySqlDbType.Int32, 11, "OPER_VOL")
                da.InsertCommand.Parameters.Add("@CALC_VOL", MySqlDbType.Double, 15, "CALC_VOL")
                da.InsertCommand.Parameters.Add("@ACTIVE", MySqlDbType.Double, 11, "ACTIVE")

                da.InsertCommand.UpdatedRowSource = UpdateRowSource.None

                ' A batch size of 1 sends each changed row as its own command.
                da.UpdateBatchSize = 1    ' Disables batch
                ' The adapter visits each changed row, picks the command from the row state, and
                ' accepts the row's changes once its command succeeds.
                da.Update(dataTable)
                Cnx.Close()

            End Using
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function ExecuteQuerytAlter(ByVal strrealizarConsult As String) As Integer
        Try
            s = "Data Source=" & SOURCE & ";uid=" & UID & ";Password=" & PWD & ";Database=" & bd & ";default command timeout=300;Port=" & PORT & ";character set=utf8;Connection Timeout=60;Allow User Variables=True;"

            Using C As MySqlConnection = New MySqlConnection(s)
                Using Cmd As MySqlCommand = New MySqlCommand(strrealizarConsult)
                    C.Open()
                    Cmd.Connection = C
                    Cmd.ExecuteNonQuery()
                    C.Close()
                    C.Dispose()
                End Using
            End Using
            Return 1
        Catch ex As Exception
            MsgBox(ex.Message)
            Return 0
        End Try
    End Function


    Public Function ConsultWithOutAlerts(ByVal strrealizarConsult As String) As Integer
        Try
            s = "Data Source=" & SOURCE & ";uid=" & UID & ";Password=" & PWD & ";Database=" & bd & ";default command timeout=300;Port=" & PORT & ";character set=utf8;Connection Timeout=60;"
            Dim Tabla As New DataSet
            Using C As MySqlConnection = New MySqlConnection(s)
                Using Cmd As MySqlCommand = New MySqlCommand(strrealizarConsult)
                    C.Open()
                    Cmd.Connection = C
                    Cmd.ExecuteNonQuery()
                    C.Close()
                    C.Dispose()
                End Using
            End Using
            Return 1
        Catch ex As Exception
            Return 0
        End Try

    End Function

    ''' <summary>
    ''' Has no declared return type, so it returns the database name as Object.
    ''' </summary>
    Public Function getname()
        Return bd
    End Function

    ''' <summary>
    ''' QueryInsert, QueryUpdate and QueryDelete all record the SQL in Line and run it through
    ''' ExecuteQuerytAlter, returning its 1 or 0 and showing a message box on failure.
    ''' </summary>
    Public Function QueryInsert(ByVal Query As String) As Integer
        Line = Query
        Return ExecuteQuerytAlter(Line)
    End Function

    Public Function QueryUpdate(ByVal query As String) As Integer
        Line = query
        Return ExecuteQuerytAlter(Line)
    End Function

    Public Function QueryDelete(ByVal query As String) As Integer
        ' The delete flag is set to True here and nothing in the module sets it back.
        delete = True
        Line = query
        Return ExecuteQuerytAlter(Line)
    End Function

    ''' <summary>
    ''' Delegates to queryDataTable, so an error shows a message and yields an empty DataTable.
    ''' </summary>
    Public Function QueryView(ByVal query As String) As DataTable
        Return queryDataTable(query)
    End Function

    Public Function QueryViewDataSet(ByVal query As String) As DataSet
        Return queryDataSet(query)
    End Function

    ''' <summary>
    ''' Runs the text like QueryView, for example a CALL statement, after recording it in Line; only
    ''' the first result set is returned.
    ''' </summary>
    Public Function QueryProcedure(ByVal query As String) As DataTable
        Line = query
        Return queryDataTable(Line)
    End Function
 
End Module
