Partial Class creditScoring
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.Container

    Friend WithEvents lblIncome As System.Windows.Forms.Label
    Friend WithEvents txtIncome As System.Windows.Forms.TextBox
    Friend WithEvents lblDebt As System.Windows.Forms.Label
    Friend WithEvents txtDebt As System.Windows.Forms.TextBox
    Friend WithEvents lblYearsEmployed As System.Windows.Forms.Label
    Friend WithEvents txtYearsEmployed As System.Windows.Forms.TextBox
    Friend WithEvents lblLatePayments As System.Windows.Forms.Label
    Friend WithEvents txtLatePayments As System.Windows.Forms.TextBox
    Friend WithEvents lblScore As System.Windows.Forms.Label
    Friend WithEvents lblScoreValue As System.Windows.Forms.Label
    Friend WithEvents cmdScore As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblIncome = New System.Windows.Forms.Label()
        Me.txtIncome = New System.Windows.Forms.TextBox()
        Me.lblDebt = New System.Windows.Forms.Label()
        Me.txtDebt = New System.Windows.Forms.TextBox()
        Me.lblYearsEmployed = New System.Windows.Forms.Label()
        Me.txtYearsEmployed = New System.Windows.Forms.TextBox()
        Me.lblLatePayments = New System.Windows.Forms.Label()
        Me.txtLatePayments = New System.Windows.Forms.TextBox()
        Me.lblScore = New System.Windows.Forms.Label()
        Me.lblScoreValue = New System.Windows.Forms.Label()
        Me.cmdScore = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblIncome
        '
        Me.lblIncome.Location = New System.Drawing.Point(8, 10)
        Me.lblIncome.Name = "lblIncome"
        Me.lblIncome.Size = New System.Drawing.Size(160, 16)
        Me.lblIncome.Text = "Yearly income"
        '
        'txtIncome
        '
        Me.txtIncome.Location = New System.Drawing.Point(176, 8)
        Me.txtIncome.Name = "txtIncome"
        Me.txtIncome.Size = New System.Drawing.Size(112, 20)
        Me.txtIncome.TabIndex = 0
        Me.txtIncome.Text = "50000"
        '
        'lblDebt
        '
        Me.lblDebt.Location = New System.Drawing.Point(8, 34)
        Me.lblDebt.Name = "lblDebt"
        Me.lblDebt.Size = New System.Drawing.Size(160, 16)
        Me.lblDebt.Text = "Monthly debt payments"
        '
        'txtDebt
        '
        Me.txtDebt.Location = New System.Drawing.Point(176, 32)
        Me.txtDebt.Name = "txtDebt"
        Me.txtDebt.Size = New System.Drawing.Size(112, 20)
        Me.txtDebt.TabIndex = 1
        Me.txtDebt.Text = "1500"
        '
        'lblYearsEmployed
        '
        Me.lblYearsEmployed.Location = New System.Drawing.Point(8, 58)
        Me.lblYearsEmployed.Name = "lblYearsEmployed"
        Me.lblYearsEmployed.Size = New System.Drawing.Size(160, 16)
        Me.lblYearsEmployed.Text = "Years employed"
        '
        'txtYearsEmployed
        '
        Me.txtYearsEmployed.Location = New System.Drawing.Point(176, 56)
        Me.txtYearsEmployed.Name = "txtYearsEmployed"
        Me.txtYearsEmployed.Size = New System.Drawing.Size(112, 20)
        Me.txtYearsEmployed.TabIndex = 2
        Me.txtYearsEmployed.Text = "5"
        '
        'lblLatePayments
        '
        Me.lblLatePayments.Location = New System.Drawing.Point(8, 82)
        Me.lblLatePayments.Name = "lblLatePayments"
        Me.lblLatePayments.Size = New System.Drawing.Size(160, 16)
        Me.lblLatePayments.Text = "Late payments"
        '
        'txtLatePayments
        '
        Me.txtLatePayments.Location = New System.Drawing.Point(176, 80)
        Me.txtLatePayments.Name = "txtLatePayments"
        Me.txtLatePayments.Size = New System.Drawing.Size(112, 20)
        Me.txtLatePayments.TabIndex = 3
        Me.txtLatePayments.Text = "0"
        '
        'lblScore
        '
        Me.lblScore.BackColor = System.Drawing.Color.Navy
        Me.lblScore.ForeColor = System.Drawing.Color.White
        Me.lblScore.Location = New System.Drawing.Point(8, 106)
        Me.lblScore.Name = "lblScore"
        Me.lblScore.Size = New System.Drawing.Size(160, 16)
        Me.lblScore.Text = "Score"
        '
        'lblScoreValue
        '
        Me.lblScoreValue.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblScoreValue.Location = New System.Drawing.Point(176, 106)
        Me.lblScoreValue.Name = "lblScoreValue"
        Me.lblScoreValue.Size = New System.Drawing.Size(112, 16)
        '
        'cmdScore
        '
        Me.cmdScore.Location = New System.Drawing.Point(8, 136)
        Me.cmdScore.Name = "cmdScore"
        Me.cmdScore.Size = New System.Drawing.Size(112, 24)
        Me.cmdScore.TabIndex = 4
        Me.cmdScore.Text = "Score"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(176, 136)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(112, 24)
        Me.cmdClose.TabIndex = 5
        Me.cmdClose.Text = "Close"
        '
        'creditScoring
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(296, 168)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblIncome, Me.txtIncome, Me.lblDebt, Me.txtDebt, Me.lblYearsEmployed, Me.txtYearsEmployed, Me.lblLatePayments, Me.txtLatePayments, Me.lblScore, Me.lblScoreValue, Me.cmdScore, Me.cmdClose})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "creditScoring"
        Me.Text = "Credit Scoring"
        Me.ResumeLayout(False)

    End Sub

End Class
