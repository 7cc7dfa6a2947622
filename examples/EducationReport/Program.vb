' A report program's part: asks the report web service for the rows, fills clsEducation rows from
' them and prints each row's fields by property name, as a report's object data source reads them.
' Usage: EducationReport.exe <startRecord> <maxRecords>
Imports System.Threading
Imports HRDEDUCATIONRPTWS.Datasource
Imports HRDEDUCATIONRPTWS.wsReport

Module Program
    Private ReadOnly Done As New AutoResetEvent(False)

    Sub Main(args As String())
        Dim client As New Service()
        AddHandler client.DataFillCompleted, AddressOf Completed
        AddHandler client.DataFillLimitCompleted, AddressOf Completed
        client.DataFillAsync("SELECT department, employeeeducation_level AS education, COUNT(*) AS total " &
                             "FROM employee_education GROUP BY department, employeeeducation_level " &
                             "ORDER BY department, employeeeducation_level", Nothing)
        Done.WaitOne()
        client.DataFillLimitAsync("SELECT * FROM employee_education ORDER BY employee_personalid",
                                  CInt(args(0)), CInt(args(1)), Nothing)
        Done.WaitOne()
    End Sub

    ' Either call's Completed event: both event args have Result and dataset.
    Private Sub Completed(sender As Object, e As Object)
        Console.WriteLine("Result: " & e.Result)
        If e.Result Then
            For Each row As DataRow In e.dataset.Tables(0).Rows
                Dim item As New clsEducation()
                For Each column As DataColumn In row.Table.Columns
                    If Not IsDBNull(row(column)) Then CallByName(item, column.ColumnName, CallType.Let, row(column))
                    Console.Write(column.ColumnName & "=" & CallByName(item, column.ColumnName, CallType.Get) & "  ")
                Next
                Console.WriteLine()
            Next
        End If
        Done.Set()
    End Sub
End Module
