Imports System.IO
Imports HRDEDUCATIONRPTWS.Datasource
Imports HRDEDUCATIONRPTWS.wsReport
Imports Xunit

''' <summary>
''' Runs the generated Service client against the ReportService program, which the shared
''' constructor starts in-process on port 18731 with data from education.sql. Fill turns the
''' client's event-based DataFill call into a Task that the tests can await. The third test calls
''' port 18732, where nothing listens.
''' </summary>
Public Class ServiceTests
    Private Const Url As String = "http://localhost:18731/Service.asmx"

    ''' <summary>
    ''' Runs once, before any test uses the class, so every test shares one listener and one
    ''' database; the prefix must match the host and port in Url.
    ''' </summary>
    Shared Sub New()
        ReportService.Program.Start("http://localhost:18731/", Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "education.sql"))
    End Sub

    Private Shared Function Fill(url As String, sql As String) As Task(Of DataFillCompletedEventArgs)
        Dim client As New Service() With {.Url = url}
        Dim done As New TaskCompletionSource(Of DataFillCompletedEventArgs)()
        ' The handler is attached before the call starts, so the completion event cannot be
        ' missed.
        AddHandler client.DataFillCompleted, Sub(sender, e) done.SetResult(e)
        client.DataFillAsync(sql, Nothing)
        Return done.Task
    End Function

    <Fact>
    Public Async Function DataFillGivesTheHeadcountsIntoReportRows() As Task
        Dim args = Await Fill(Url, "SELECT department, employeeeducation_level AS education, COUNT(*) AS total " &
                              "FROM employee_education GROUP BY department, employeeeducation_level ORDER BY 1, 2")
        Assert.True(args.Result)
        Dim rows = args.dataset.Tables(0).Rows.Cast(Of DataRow)().Select(
            Function(r) New clsEducation() With {.department = r("department"), .education = r("education"), .total = r("total")})
        ' The expected order follows ORDER BY 1, 2: department first, then education level.
        Assert.Equal({"Finance Bachelor 2", "Finance Master 1", "HR Bachelor 1", "HR Master 2"},
                     rows.Select(Function(row) row.department & " " & row.education & " " & row.total))
    End Function

    <Fact>
    Public Async Function DataFillLimitGivesOnlyTheWindow() As Task
        Dim client As New Service() With {.Url = Url}
        Dim done As New TaskCompletionSource(Of DataFillLimitCompletedEventArgs)()
        AddHandler client.DataFillLimitCompleted, Sub(sender, e) done.SetResult(e)
        ' Start record 2 is zero-based, so the first two ordered rows are skipped and the next
        ' three come back.
        client.DataFillLimitAsync("SELECT employee_personalid FROM employee_education ORDER BY 1", 2, 3, Nothing)
        Dim args = Await done.Task
        Assert.True(args.Result)
        Assert.Equal({"E003", "E004", "E005"}, args.dataset.Tables(0).Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(0))))
    End Function

    <Fact>
    Public Async Function AFailedCallThrowsInsteadOfReadingAsFalse() As Task
        Dim args = Await Fill("http://localhost:18732/Service.asmx", "SELECT 1")
        ' The call failed, so the event args hold an error, and reading Result or dataset raises
        ' it wrapped in TargetInvocationException instead of returning False.
        Assert.Throws(Of Reflection.TargetInvocationException)(Function() args.Result)
        Assert.Throws(Of Reflection.TargetInvocationException)(Function() args.dataset)
    End Function
End Class
