' Stand-in for MySqlBackup.NET (MySql.Data.MySqlClient.MySqlBackup), which no registry serves.
' Only the members BD.Export calls: it runs each table's SELECT on the command's connection and
' writes one INSERT statement per row to the file (CREATE TABLE only when ExportTableStructure).
Imports System.IO
Imports System.Text

Namespace MySql.Data.MySqlClient

    Public Class ExportInformations
        Public Property ExportTableStructure As Boolean = True
        Public Property TablesToBeExportedDic As Dictionary(Of String, String)
    End Class

    Public Class MySqlBackup
        Implements IDisposable

        Private ReadOnly cmd As MySqlCommand
        Public ReadOnly Property ExportInfo As New ExportInformations

        Public Sub New(ByVal command As MySqlCommand)
            cmd = command
        End Sub

        Public Sub ExportToFile(ByVal path As String)
            Dim sb As New StringBuilder
            ' Unlike MySqlBackup.NET, which exports every table when this dictionary is empty,
            ' this stub throws on a null dictionary, writes an empty file for an empty one and
            ' adds no header or DROP TABLE lines.
            For Each kv In ExportInfo.TablesToBeExportedDic
                If ExportInfo.ExportTableStructure Then
                    cmd.CommandText = "SHOW CREATE TABLE `" & kv.Key & "`"
                    Using r = cmd.ExecuteReader()
                        If r.Read() Then sb.AppendLine(r.GetString(1) & ";")
                    End Using
                End If
                cmd.CommandText = kv.Value
                Dim tb As New DataTable
                Using r = cmd.ExecuteReader()
                    tb.Load(r)
                End Using
                Dim cols = String.Join(",", tb.Columns.Cast(Of DataColumn).Select(Function(c) "`" & c.ColumnName & "`"))
                For Each row As DataRow In tb.Rows
                    sb.AppendLine("INSERT INTO `" & kv.Key & "`(" & cols & ") VALUES(" & String.Join(",", row.ItemArray.Select(AddressOf SqlValue)) & ");")
                Next
            Next
            File.WriteAllText(path, sb.ToString())
        End Sub

        Private Shared Function SqlValue(ByVal v As Object) As String
            If v Is Nothing OrElse IsDBNull(v) Then Return "NULL"
            If TypeOf v Is DateTime Then Return "'" & CDate(v).ToString("yyyy-MM-dd HH:mm:ss") & "'"
            If TypeOf v Is String Then Return "'" & MySqlHelper.EscapeString(CStr(v)) & "'"
            If TypeOf v Is Boolean Then Return If(CBool(v), "1", "0")
            Return Convert.ToString(v, Globalization.CultureInfo.InvariantCulture)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class
End Namespace
