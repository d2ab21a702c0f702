' Runs a threaded web test that posts one SOAP request to a local GetTrips service endpoint. The
' constructor sets pre-authentication, and Run then builds the request and its XML body before
' sending it.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualStudio.TestTools.WebTesting
Imports Microsoft.VisualStudio.TestTools.WebTesting.Rules
Imports System
Imports System.Text


Public Class GetTripsTestCoded
    Inherits ThreadedWebTest
    
    Public Sub New()
        MyBase.New
        ' Credentials go with each request rather than waiting for a challenge from the server.
        Me.PreAuthenticate = true
    End Sub
    
    Public Overrides Sub Run()
        Dim request1 As WebTestRequest = New WebTestRequest("http://localhost:9947/ExpenseService/Service.asmx/GetTrips")
        request1.Method = "POST"
        Dim stringHttpBody1 As StringHttpBody = New StringHttpBody
        stringHttpBody1.ContentType = "text/xml"
        ' The envelope's GetTrips element is empty, so the call passes no parameters; ChrW(13) and
        ' ChrW(10) give CRLF line breaks.
        stringHttpBody1.BodyString = "<?xml version="""&"1.0"&""" encoding="""&"utf-8"&"""?>"&ChrW(13)&ChrW(10)&"<soap:Envelope xmlns:xsi="""&"http://www.w3.org/2001/XMLSchema-instance"&""" xmlns:xsd="""&"http://www.w3.org/2001/XMLSchema"&""" xmlns:soap="""&"http://schemas.xmlsoap.org/soap/envelope/"&""">"&ChrW(13)&ChrW(10)&"  <soap:Body>"&ChrW(13)&ChrW(10)&"    <GetTrips xmlns="""&"http://tempuri.org/"&""" />"&ChrW(13)&ChrW(10)&"  </soap:Body>"&ChrW(13)&ChrW(10)&"</soap:Envelope>"
        request1.Body = stringHttpBody1
        ' No validation or extraction rules are attached, so only the send itself is tested.
        Me.Send(request1)
    End Sub
End Class
