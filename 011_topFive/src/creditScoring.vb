''' <summary>
''' The credit scoring dialog that evaluate's Credit Scoring button opens: the applicant's figures
''' go into a scoring formula that utilities.evaluate works out.
''' </summary>
Public Class creditScoring
    Inherits System.Windows.Forms.Form

    ' Points: 500, plus 2 per 1000 of yearly income, less 1 per 100 of monthly debt, plus 10 per
    ' year employed, less 40 per late payment.
    Private Const SCORE_FORMULA As String = "500 + {0} / 1000 * 2 - {1} / 100 + {2} * 10 - {3} * 40"

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub cmdScore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdScore.Click
        Dim txtFigures() As TextBox = {txtIncome, txtDebt, txtYearsEmployed, txtLatePayments}
        Dim lblFigures() As Label = {lblIncome, lblDebt, lblYearsEmployed, lblLatePayments}
        Dim INTindex As Integer
        For INTindex = 0 To txtFigures.Length - 1
            If Not IsNumeric(txtFigures(INTindex).Text) Then
                MsgBox(lblFigures(INTindex).Text & " is empty or no number.")
                Exit Sub
            End If
        Next INTindex
        lblScoreValue.Text = utilities.utilities.evaluate(String.Format(System.Globalization.CultureInfo.InvariantCulture, SCORE_FORMULA, _
            CDbl(txtIncome.Text), CDbl(txtDebt.Text), CDbl(txtYearsEmployed.Text), CDbl(txtLatePayments.Text)))
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class
