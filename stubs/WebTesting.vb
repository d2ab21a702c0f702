' Stand-in for the web test engine: Send posts the request over HTTP.
Imports System.Net.Http

Namespace Global.Microsoft.VisualStudio.TestTools.WebTesting
    Public Enum WebTestOutcome
        NotExecuted
        Passed
        Failed
    End Enum

    Public MustInherit Class ThreadedWebTest
        Public PreAuthenticate As Boolean
        Public Outcome As WebTestOutcome

        Public MustOverride Sub Run()

        ''' <summary>
        ''' Unlike the real engine, this stub prints each reply or error to the console and sets
        ''' Outcome itself: any error or non-success status makes it Failed, and a later success
        ''' does not turn it back to Passed.
        ''' </summary>
        Public Sub Send(request As WebTestRequest)
            Try
                Dim message As New HttpRequestMessage(New HttpMethod(request.Method), request.Url)
                message.Content = New StringContent(request.Body.BodyString, Nothing, request.Body.ContentType)
                Dim response = New HttpClient(New HttpClientHandler With {.PreAuthenticate = PreAuthenticate}).Send(message)
                Console.WriteLine(response.Content.ReadAsStringAsync().Result)
                response.EnsureSuccessStatusCode()
                If Outcome = WebTestOutcome.NotExecuted Then Outcome = WebTestOutcome.Passed
            Catch ex As Exception
                Console.WriteLine(ex.Message)
                Outcome = WebTestOutcome.Failed
            End Try
        End Sub
    End Class

    Public Class WebTestRequest
        Public Url, Method As String
        Public Body As StringHttpBody

        Public Sub New(url As String)
            Me.Url = url
        End Sub
    End Class

    Public Class StringHttpBody
        Public ContentType, BodyString As String
    End Class
End Namespace
