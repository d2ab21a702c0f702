' Stand-in for the ExpenseService: answers GetTrips with the trips file it is given.
Imports System.Net

Public Module ExpenseService
    Sub Main(args As String())
        Start(args(0)).Wait()
    End Sub

    Public Async Function Start(trips As String) As Task
        Dim listener As New HttpListener
        listener.Prefixes.Add("http://localhost:9947/ExpenseService/Service.asmx/")
        listener.Start()
        Do
            Dim context = Await listener.GetContextAsync()
            If New IO.StreamReader(context.Request.InputStream).ReadToEnd().Contains("<GetTrips ") Then
                context.Response.OutputStream.Write(IO.File.ReadAllBytes(trips))
            Else
                context.Response.StatusCode = 400
            End If
            context.Response.Close()
        Loop
    End Function
End Module
