' Stand-in for the Jet OLE DB Excel provider (Windows-only) that Form1 reaches through
' System.Data.OleDb. Only the members Form1 calls; Fill reads the .xls named by "data source="
' with ExcelDataReader, first row as column names, and fails on a worksheet not in the file.
Imports System.Data.Common
Imports System.Text.RegularExpressions
Imports ExcelDataReader

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Friend ReadOnly FileName As String

        Public Sub New(ByVal connectionString As String)
            Dim builder As New DbConnectionStringBuilder()
            builder.ConnectionString = connectionString
            FileName = builder("data source").ToString
        End Sub

        Public Sub Close()
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Private ReadOnly sheet As String
        Private ReadOnly connection As OleDbConnection

        Public Sub New(ByVal selectCommand As String, ByVal connection As OleDbConnection)
            sheet = Regex.Match(selectCommand, "\[(.*)\$\]").Groups(1).Value
            Me.connection = connection
        End Sub

        Public Function Fill(ByVal dataSet As DataSet) As Integer
            Using stream As IO.Stream = IO.File.OpenRead(connection.FileName), reader As IExcelDataReader = ExcelReaderFactory.CreateBinaryReader(stream)
                Do Until String.Equals(reader.Name, sheet, StringComparison.OrdinalIgnoreCase)
                    If Not reader.NextResult() Then Throw New InvalidOperationException("'" & sheet & "$' is not a worksheet of " & connection.FileName)
                Loop
                ' The real DbDataAdapter.Fill(DataSet) names the table it adds "Table"; this stub
                ' names it after the worksheet with a trailing "$".
                Dim table As DataTable = dataSet.Tables.Add(sheet & "$")
                While reader.Read()
                    If table.Columns.Count = 0 Then
                        For i As Integer = 0 To reader.FieldCount - 1
                            ' Every column gets the default String type here, while the real Excel
                            ' provider guesses each column's type from its cells.
                            table.Columns.Add(Convert.ToString(reader.GetValue(i)))
                        Next
                    Else
                        Dim row As DataRow = table.NewRow()
                        For i As Integer = 0 To table.Columns.Count - 1
                            row(i) = If(reader.GetValue(i), DBNull.Value)
                        Next
                        table.Rows.Add(row)
                    End If
                End While
                Return table.Rows.Count
            End Using
        End Function
    End Class

End Namespace
