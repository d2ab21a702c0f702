' Does the test engine's part: runs GetTripsTestCoded and prints its outcome.
Module Program
    Sub Main()
        Dim test As New WebServiceTests.WebServiceTests.GetTripsTestCoded
        test.Run()
        Console.WriteLine($"Outcome: {test.Outcome}")
    End Sub
End Module
