' Checks one outlet row against stored rules and records each broken rule in module-level error
' state. LogicChecks_Lat resets that state, loads the rules and the outlet row, and runs each
' rule's formula as a DataTable filter on that row. Fill_In_List appends message and variable
' pairs, so callers read Errorlist_Lat rows 0 to Error_Index_Lat - 1 afterwards.
Imports System.Data.OleDb
Imports BraviVel

Partial Module QCONTROL

    Public ListOfErrors_Lat As String
    Public Error_Message_Lat As String
    Private ModelGNV1 As Boolean
    Private ModelTC As Boolean
    Public Error_Index_Lat As Integer = 0
    ''' <summary>
    ''' Bounds are 0 to 30 and 0 to 2, but only rows 0 to 29 and columns 1 and 2 are filled.
    ''' </summary>
    Public Errorlist_Lat(30, 2) As String

    Public Sub Fill_In_List(ByVal Error_Stng As String, ByVal Variable As String)
        ' Once 30 entries exist, further entries are dropped.
        If QCONTROL.Error_Index_Lat < 30 Then
            'Available Erros
            QCONTROL.Errorlist_Lat(QCONTROL.Error_Index_Lat, 1) = Error_Stng
            QCONTROL.Errorlist_Lat(QCONTROL.Error_Index_Lat, 2) = Variable
            QCONTROL.Error_Index_Lat += 1
        End If
    End Sub

    Public Sub LogicChecks_Lat(ByVal dr_erroecheck As DataRow)
        Try
            ListOfErrors_Lat = ""
            Error_Message_Lat = ""
            ' Errorlist_Lat itself is not cleared, so rows at or past the new index may hold
            ' entries from an earlier call.
            Error_Index_Lat = 0

            '-------------------------------------------------------
            ' Check Outlet Information is correct
            '-------------------------------------------------------
            Dim OUTLET As Integer
            OUTLET = CInt(dr_erroecheck.Item("OUTL_ID"))

            Dim rules As DataTable
            Dim outletRows As DataTable
            rules = BD.queryDataTable("select * from LOGIC_ERROR where(producto = 0) or Producto in (select REF_PROD from PRODS where Modeled=1)")
            outletRows = BD.queryDataTable("select * from OUTL WHERE OUTL_ID=" & OUTLET)

            Dim ruleBroken As Boolean
            Dim formula As String
            Dim matchingRow As DataRow = Nothing
            Dim errorLET As String
            Dim LL As Integer
            For LL = 0 To rules.Rows.Count - 1
                ruleBroken = False
                formula = rules.Rows(LL)("Formula").ToString
                ' DataTable.Select expects string literals in single quotes.
                formula = formula.Replace("""", "'") 'transformar comillas a apostrofes
                ' The formula describes the faulty condition, so any matching outlet row means the
                ' rule is broken.
                ' A formula that cannot be evaluated is listed with its error text, and the
                ' remaining rules are still checked.
                Try
                    For Each matchingRow In outletRows.Select(formula)
                        ruleBroken = True
                    Next
                Catch ex As Exception
                    QCONTROL.Fill_In_List(ex.Message, rules.Rows(LL)(8).ToString())
                End Try

                If ruleBroken Then

                    ' Column 7 holds the message and column 8 the variable, read by position.
                    Error_Message_Lat = rules.Rows(LL)(7).ToString()
                    errorLET = rules.Rows(LL)(8).ToString()
                    QCONTROL.Fill_In_List(Error_Message_Lat, errorLET)
                End If


            Next

        Catch
        End Try

    End Sub
End Module
