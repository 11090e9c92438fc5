Partial Class evaluate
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

    Friend WithEvents lblExpression As System.Windows.Forms.Label
    Friend WithEvents txtExpression As System.Windows.Forms.TextBox
    Friend WithEvents cmdEvaluate As System.Windows.Forms.Button
    Friend WithEvents lblExpressionValueLbl As System.Windows.Forms.Label
    Friend WithEvents lblExpressionValue As System.Windows.Forms.Label
    Friend WithEvents cmdForm2Registry As System.Windows.Forms.Button
    Friend WithEvents cmdRegistry2Form As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdCreditScoring As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblExpressionValueLbl = New System.Windows.Forms.Label()
        Me.lblExpressionValue = New System.Windows.Forms.Label()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.lblExpression = New System.Windows.Forms.Label()
        Me.cmdRegistry2Form = New System.Windows.Forms.Button()
        Me.cmdEvaluate = New System.Windows.Forms.Button()
        Me.txtExpression = New System.Windows.Forms.TextBox()
        Me.cmdForm2Registry = New System.Windows.Forms.Button()
        Me.cmdCreditScoring = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblExpressionValueLbl
        '
        Me.lblExpressionValueLbl.BackColor = System.Drawing.Color.Navy
        Me.lblExpressionValueLbl.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblExpressionValueLbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExpressionValueLbl.ForeColor = System.Drawing.Color.White
        Me.lblExpressionValueLbl.Location = New System.Drawing.Point(8, 80)
        Me.lblExpressionValueLbl.Name = "lblExpressionValueLbl"
        Me.lblExpressionValueLbl.Size = New System.Drawing.Size(472, 16)
        Me.lblExpressionValueLbl.TabIndex = 0
        Me.lblExpressionValueLbl.Text = "Expression Value"
        Me.lblExpressionValueLbl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblExpressionValue
        '
        Me.lblExpressionValue.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblExpressionValue.Location = New System.Drawing.Point(8, 96)
        Me.lblExpressionValue.Name = "lblExpressionValue"
        Me.lblExpressionValue.Size = New System.Drawing.Size(472, 16)
        Me.lblExpressionValue.TabIndex = 3
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(368, 48)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(112, 24)
        Me.cmdClose.TabIndex = 2
        Me.cmdClose.Text = "Close"
        '
        'lblExpression
        '
        Me.lblExpression.BackColor = System.Drawing.Color.Navy
        Me.lblExpression.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblExpression.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExpression.ForeColor = System.Drawing.Color.White
        Me.lblExpression.Location = New System.Drawing.Point(8, 8)
        Me.lblExpression.Name = "lblExpression"
        Me.lblExpression.Size = New System.Drawing.Size(472, 16)
        Me.lblExpression.TabIndex = 0
        Me.lblExpression.Text = "Expression"
        Me.lblExpression.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdRegistry2Form
        '
        Me.cmdRegistry2Form.Location = New System.Drawing.Point(128, 120)
        Me.cmdRegistry2Form.Name = "cmdRegistry2Form"
        Me.cmdRegistry2Form.Size = New System.Drawing.Size(112, 24)
        Me.cmdRegistry2Form.TabIndex = 2
        Me.cmdRegistry2Form.Text = "Restore Settings"
        '
        'cmdEvaluate
        '
        Me.cmdEvaluate.Location = New System.Drawing.Point(8, 48)
        Me.cmdEvaluate.Name = "cmdEvaluate"
        Me.cmdEvaluate.Size = New System.Drawing.Size(112, 24)
        Me.cmdEvaluate.TabIndex = 2
        Me.cmdEvaluate.Text = "Evaluate"
        '
        'txtExpression
        '
        Me.txtExpression.Location = New System.Drawing.Point(8, 24)
        Me.txtExpression.Name = "txtExpression"
        Me.txtExpression.Size = New System.Drawing.Size(472, 20)
        Me.txtExpression.TabIndex = 1
        Me.txtExpression.Text = "1+1"
        '
        'cmdForm2Registry
        '
        Me.cmdForm2Registry.Location = New System.Drawing.Point(8, 120)
        Me.cmdForm2Registry.Name = "cmdForm2Registry"
        Me.cmdForm2Registry.Size = New System.Drawing.Size(112, 24)
        Me.cmdForm2Registry.TabIndex = 2
        Me.cmdForm2Registry.Text = "Save Settings"
        '
        'cmdCreditScoring
        '
        Me.cmdCreditScoring.Location = New System.Drawing.Point(368, 120)
        Me.cmdCreditScoring.Name = "cmdCreditScoring"
        Me.cmdCreditScoring.Size = New System.Drawing.Size(112, 24)
        Me.cmdCreditScoring.TabIndex = 2
        Me.cmdCreditScoring.Text = "Credit Scoring"
        '
        'evaluate
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(500, 175)
        Me.ControlBox = False
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.cmdCreditScoring, Me.cmdClose, Me.cmdRegistry2Form, Me.cmdForm2Registry, Me.lblExpressionValue, Me.lblExpressionValueLbl, Me.cmdEvaluate, Me.txtExpression, Me.lblExpression})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Name = "evaluate"
        Me.Text = "evaluate"
        Me.ResumeLayout(False)

    End Sub

End Class
