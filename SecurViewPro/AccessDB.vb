Option Strict Off
Option Explicit On

''' <summary>
''' One Access (Jet) database file, reached through ADO late bound: CreateObject makes the
''' ADODB.Connection and, for a statement with values, the ADODB.Command. Each call opens the file
''' with its password and closes it again before it returns.
''' </summary>
Public Class AccessDB
    Private ReadOnly ConnectionString As String

    Public Sub New(ByVal file As String, ByVal password As String)
        ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & file & ";Jet OLEDB:Database Password=" & password & ";"
    End Sub

    ''' <summary>
    ''' Runs the query and copies its records into a DataTable: one column per field under the
    ''' field's own name, the values as they come, Null as DBNull.
    ''' </summary>
    Public Function GetDataTable(ByVal sql As String) As DataTable
        Dim cn As Object = CreateObject("ADODB.Connection")
        Dim rs As Object
        Dim dt As New DataTable
        Dim row As DataRow
        Dim i As Integer
        cn.Open(ConnectionString)
        Try
            rs = cn.Execute(sql)
            Try
                For i = 0 To rs.Fields.Count - 1
                    dt.Columns.Add(rs.Fields.Item(i).Name, GetType(Object))
                Next
                Do While Not rs.EOF
                    row = dt.NewRow()
                    For i = 0 To rs.Fields.Count - 1
                        row(i) = rs.Fields.Item(i).Value
                    Next
                    dt.Rows.Add(row)
                    rs.MoveNext()
                Loop
            Finally
                rs.Close()
            End Try
        Finally
            cn.Close()
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' Runs a statement. Each value fills the next '?' of the statement as an ADO parameter, so
    ''' it is stored as given, quotes and all.
    ''' </summary>
    Public Sub Execute(ByVal sql As String, ByVal ParamArray values() As Object)
        Dim cn As Object = CreateObject("ADODB.Connection")
        Dim cmd As Object
        Dim affected As Object = Nothing
        cn.Open(ConnectionString)
        Try
            If values.Length = 0 Then
                cn.Execute(sql)
            Else
                cmd = CreateObject("ADODB.Command")
                cmd.ActiveConnection = cn
                cmd.CommandText = sql
                cmd.Execute(affected, values)
            End If
        Finally
            cn.Close()
        End Try
    End Sub
End Class
