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
            context.Response.StatusCode = 400
            Try
                If Xml.Linq.XDocument.Load(context.Request.InputStream).Descendants("{http://tempuri.org/}GetTrips").Any() Then
                    context.Response.StatusCode = 200
                    context.Response.OutputStream.Write(IO.File.ReadAllBytes(trips))
                End If
            Catch ex As Xml.XmlException
            End Try
            context.Response.Close()
        Loop
    End Function
End Module
