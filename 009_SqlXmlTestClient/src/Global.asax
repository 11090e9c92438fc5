<%@ Application Inherits="SqlXmlTestClient.Global" %>
