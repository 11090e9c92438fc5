' Sends query strings to WebForm1 on a local server and checks the text and content type that come
' back. Fetch returns the body and passes the Content-Type out through its ByRef argument, which
' each test reuses across calls.
Imports System.Net

''' <summary>
''' WebForm1 over HTTP, as test.sh serves it on 127.0.0.1:8090 with the SQL Server stand-in.
''' </summary>
Public Class WebForm1Tests

    Private Shared Function Fetch(ByVal strQuery As String, ByRef strContentType As String) As String
        Using objClient As New WebClient()
            objClient.Encoding = System.Text.Encoding.UTF8
            Fetch = objClient.DownloadString("http://127.0.0.1:8090/WebForm1.aspx?" & strQuery)
            ' Read after DownloadString, since ResponseHeaders holds the headers of the last
            ' completed request.
            strContentType = objClient.ResponseHeaders("Content-Type")
        End Using
    End Function

    <Fact>
    Public Sub EachQueryTypeAnswersTheCustomerAsXml()
        Dim strType As String = ""
        Assert.Contains("<CompanyName>Alfreds Futterkiste</CompanyName>", Fetch("QueryType=ADO&CustomerID=ALFKI", strType))
        Assert.StartsWith("text/XML", strType)
        Assert.StartsWith("<row CustomerID=""ALFKI""", Fetch("QueryType=DR&CustomerID=ALFKI", strType))
        For Each strSide As String In {"&ClientSide=true", "&ClientSide=false", ""}
            ' The SqlXML answer wraps its rows in a Customers element whether ClientSide is true,
            ' false or left out.
            Assert.StartsWith("<Customers><row CustomerID=""ALFKI""", Fetch("QueryType=SqlXML&CustomerID=ALFKI" & strSide, strType))
        Next
    End Sub

    <Fact>
    Public Sub AMissingQueryTypeAnswersTheValidValues()
        Dim strType As String = ""
        Assert.StartsWith("That is an invalid Query Type, use the following values:<br>ADO =  ADO.Net<br>", Fetch("CustomerID=ALFKI", strType))
    End Sub

    <Fact>
    Public Sub ClientSideThatIsNoBooleanFailsThePageOnly()
        Dim strType As String = ""
        ' WebClient raises a 500 answer as a WebException, whose Response carries the status code.
        Dim objError As WebException = Assert.Throws(Of WebException)(Function() Fetch("QueryType=SqlXML&CustomerID=ALFKI&ClientSide=maybe", strType))
        Assert.Equal(HttpStatusCode.InternalServerError, CType(objError.Response, HttpWebResponse).StatusCode)
        ' A normal request right after shows that the bad value failed only that one page request.
        Assert.Contains("Alfreds Futterkiste", Fetch("QueryType=ADO&CustomerID=ALFKI", strType))
    End Sub

End Class
