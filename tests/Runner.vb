Imports NUnit.Framework.Api
Imports NUnit.Framework.Interfaces
Imports NUnit.Framework.Internal

''' <summary>
''' Runs this assembly's tests on the main thread with NUnit's own runner, prints each failure
''' and then the line "N passed, N failed"; the exit code is 1 when any failed.
''' </summary>
Module Runner
    <STAThread>
    Function Main() As Integer
        Dim nunit As New NUnitTestAssemblyRunner(New DefaultTestAssemblyBuilder())
        nunit.Load(GetType(Runner).Assembly, New Dictionary(Of String, Object) From {{"NumberOfTestWorkers", 0}})
        Dim result As ITestResult = nunit.Run(TestListener.NULL, TestFilter.Empty)
        Report(result)
        Console.WriteLine(result.PassCount & " passed, " & result.FailCount & " failed")
        Return If(result.FailCount = 0, 0, 1)
    End Function

    Private Sub Report(ByVal result As ITestResult)
        If Not result.HasChildren AndAlso result.ResultState.Status = TestStatus.Failed Then
            Console.WriteLine("FAILED " & result.FullName & ": " & result.Message & vbLf & result.StackTrace)
        End If
        For Each child As ITestResult In result.Children
            Report(child)
        Next
    End Sub
End Module
