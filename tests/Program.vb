Imports NUnit.Framework.Api
Imports NUnit.Framework.Interfaces
Imports NUnit.Framework.Internal

''' <summary>
''' Runs the tests on this thread (the forms' default instances belong to it) and ends with a line
''' "N passed, N failed". An argument runs only the tests whose name matches it.
''' </summary>
Module Program
    <STAThread()> _
    Function Main(ByVal args As String()) As Integer
        Dim Runner As New NUnitTestAssemblyRunner(New DefaultTestAssemblyBuilder())
        Dim Filter As ITestFilter = TestFilter.Empty
        If args.Length > 0 Then Filter = TestFilter.FromXml("<filter><test re='1'>" & args(0) & "</test></filter>")
        Runner.Load(GetType(Program).Assembly, New Dictionary(Of String, Object) From {{"NumberOfTestWorkers", 0}})
        Dim Result As ITestResult = Runner.Run(TestListener.NULL, Filter)
        Report(Result)
        Console.WriteLine(Result.PassCount & " passed, " & Result.FailCount & " failed")
        Return If(Result.FailCount = 0, 0, 1)
    End Function

    Private Sub Report(ByVal Result As ITestResult)
        If Result.HasChildren Then
            For Each Child As ITestResult In Result.Children
                Report(Child)
            Next
        Else
            Console.WriteLine(Result.ResultState.Status.ToString & ": " & Result.FullName & " " & Result.Message & Result.StackTrace & Result.Output)
        End If
    End Sub
End Module
