' Starts the ExpenseService stub on a temporary trips file, runs GetTripsTestCoded, and checks
' that its outcome comes out as Passed.
Imports Microsoft.VisualStudio.TestTools.UnitTesting

<TestClass>
Public Class GetTripsTest
    <TestMethod>
    Public Sub RunPassesWhenTheServiceAnswers()
        Dim trips = IO.Path.GetTempFileName()
        IO.File.WriteAllText(trips, "<Trip>Oslo</Trip>")
        ' Start is not awaited, but it runs synchronously up to its first Await, so the listener
        ' is already started before the test sends its request.
        Stubs.ExpenseService.Start(trips)
        Dim test As New WebServiceTests.WebServiceTests.GetTripsTestCoded
        test.Run()
        Assert.AreEqual("Passed", test.Outcome.ToString())
    End Sub
End Class
