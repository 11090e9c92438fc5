<%@ Page AutoEventWireup="false" Inherits="SqlXmlTestClient.WebForm1" %>
