Public Class WebForm1
    Inherits System.Web.UI.Page

#Region " Web Form Designer Generated Code "

    'This call is required by the Web Form Designer.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: This method call is required by the Web Form Designer
        'Do not modify it using the code editor.
        InitializeComponent()
    End Sub

#End Region
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strID As String = ""
        Dim strConnect As String = ""
        Dim strQueryType As String = ""
        Dim blnClientSide As Boolean = True
        Dim objDBXML As New DBXML()

        strID = Request.QueryString("CustomerID")
        strQueryType = Request.QueryString("QueryType")
        ' The ADO and DR branches get this SqlClient form, from the site's Web.config. The SqlXML
        ' branch adds an OLE DB provider to the front of this same string.
        strConnect = System.Configuration.ConfigurationManager.ConnectionStrings("northwind").ConnectionString

        ' Any other QueryType, including none, falls to the option list. That list is sent without
        ' the XML content type.
        Select Case strQueryType
            Case "ADO"
                Response.ContentType = "text/XML"
                Response.Write(objDBXML.ExecuteADONetSelect(strID, strConnect))
            Case "DR"
                Response.ContentType = "text/XML"
                Response.Write(objDBXML.ExecuteSqlDataReaderSelect(strID, strConnect))
            Case "SqlXML"
                Response.ContentType = "text/XML"
                strConnect = "Provider=SQLOLEDB;" & strConnect
                ' CBool takes True/False text or a number, where 0 is False. Any other text
                ' throws; without ClientSide the XML is made on the client side.
                If Request.QueryString("ClientSide") IsNot Nothing Then blnClientSide = CBool(Request.QueryString("ClientSide"))
                Response.Write(objDBXML.ExecuteSqlXmlSelect(strID, strConnect, blnClientSide))
                Exit Select
            Case Else
                Response.Write("That is an invalid Query Type, use the following values:<br>")
                Response.Write("ADO =  ADO.Net<br>")
                Response.Write("DR = SqlDataReader<br>")
                Response.Write("SQLXml = SqlXml<br>")
        End Select


    End Sub

End Class
