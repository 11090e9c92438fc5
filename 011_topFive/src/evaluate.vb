' Evaluates an expression typed by the user and shows the result, keeping the expression text in
' the per-user settings store between sessions. On load the form sizes itself to the credit
' scoring button, appears half-transparent while the saved expression is restored, then turns
' opaque. Closing saves the expression and hides the form instead of disposing it.
Imports System.Data.OleDb
Imports utilities.utilities
Imports quickBasicEngine.quickBasicEngine
Public Class evaluate
    Inherits System.Windows.Forms.Form
    Private OBJutilities As utilities.utilities

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        form2Registry()
        Me.Hide()

    End Sub

    Private Sub cmdCreditScoring_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCreditScoring.Click
        Dim frmCreditScoring As New creditScoring

        frmCreditScoring.ShowDialog()
    End Sub

    Private Sub cmdEvaluate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEvaluate.Click
        Try
            ' Any evaluation error is reported in a message box rather than propagated.
            lblExpressionValue.Text = utilities.utilities.evaluate(txtExpression.Text)
        Catch
            MsgBox(Err.Description)
        End Try
    End Sub

    Private Sub cmdForm2Registry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdForm2Registry.Click
        form2Registry()
    End Sub

    Private Sub cmdRegistry2Form_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRegistry2Form.Click
        registry2Form()
    End Sub

    Private Sub evaluate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Sizes the form to the button's far edge plus fixed margins; for example, a button at X
        ' 200 with width 80 gives width 296.
        Me.Width = cmdCreditScoring.Location.X + cmdCreditScoring.Size.Width + 16
        Me.Height = cmdCreditScoring.Location.Y + cmdCreditScoring.Size.Height + 32
        Me.CenterToParent()


        ' The form is shown and repainted at half opacity before settings load, then set back to
        ' 1.
        Me.Opacity = 0.5
        Me.Show()
        Me.Refresh()

        Me.registry2Form()

        Me.Opacity = 1
        Me.Refresh()
    End Sub
    Private Sub form2Registry()
        Try
            ' Save failures are silently ignored.
            SaveSetting(Application.ProductName, Me.Name, "txtExpression", Me.txtExpression.Text)
        Catch
        End Try
    End Sub


    Private Sub registry2Form()
        Try
            ' Uses "1+1" when nothing is saved; on error the text box keeps its current text.
            Me.txtExpression.Text = GetSetting(Application.ProductName, Me.Name, "txtExpression", "1+1")
        Catch
        End Try
    End Sub
End Class
