Imports System.Web 
Imports System.Web.SessionState 

''' <summary>
''' ASP.NET wires the handlers below by their Application_ names, so renaming one stops it firing.
''' All are empty, so requests, authentication and errors get default handling.
''' </summary>
Public Class [Global]
    Inherits System.Web.HttpApplication
#Region " Component Designer Generated Code "

    'Required by the Web Form Designer
    Private components As System.ComponentModel.Container

    Public Sub New()
        MyBase.New()

        'This call is required by the Web Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    'NOTE: The following procedure is required by the Web Form Designer
    'It can be modified using the Web Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
    End Sub

#End Region

    Sub Application_BeginRequest(ByVal sender As Object, ByVal e As EventArgs)
        ' Fires at the beginning of each request

    End Sub

    Sub Application_AuthenticateRequest(ByVal sender As Object, ByVal e As EventArgs)
        ' Fires upon attempting to authenticate the use
    End Sub

    Sub Application_Error(ByVal sender As Object, ByVal e As EventArgs)
        ' Fires when an error occurs

    End Sub

End Class
