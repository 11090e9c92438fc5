Partial Class object2String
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents cmdForm2Registry As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents lblProgressBar As System.Windows.Forms.Label
    Friend WithEvents cmdRegistry2Form As System.Windows.Forms.Button
    Friend WithEvents txtValueObject As System.Windows.Forms.TextBox
    Friend WithEvents lstReferenceObjects As System.Windows.Forms.ListBox
    Friend WithEvents lblValueObject As System.Windows.Forms.Label
    Friend WithEvents chkValueObjectVerify As System.Windows.Forms.CheckBox
    Friend WithEvents lblReferenceObjects As System.Windows.Forms.Label
    Friend WithEvents lblPreviousValues As System.Windows.Forms.Label
    Friend WithEvents lstPreviousValues As System.Windows.Forms.ListBox
    Friend WithEvents cmdObject2String As System.Windows.Forms.Button
    Friend WithEvents chkOptionsDeco As System.Windows.Forms.CheckBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lstReferenceObjects = New System.Windows.Forms.ListBox()
        Me.lblReferenceObjects = New System.Windows.Forms.Label()
        Me.cmdForm2Registry = New System.Windows.Forms.Button()
        Me.lblPreviousValues = New System.Windows.Forms.Label()
        Me.cmdObject2String = New System.Windows.Forms.Button()
        Me.lstPreviousValues = New System.Windows.Forms.ListBox()
        Me.txtValueObject = New System.Windows.Forms.TextBox()
        Me.cmdRegistry2Form = New System.Windows.Forms.Button()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.lblValueObject = New System.Windows.Forms.Label()
        Me.chkOptionsDeco = New System.Windows.Forms.CheckBox()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.lblProgressBar = New System.Windows.Forms.Label()
        Me.chkValueObjectVerify = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'lstReferenceObjects
        '
        Me.lstReferenceObjects.BackColor = System.Drawing.SystemColors.Control
        Me.lstReferenceObjects.Location = New System.Drawing.Point(8, 72)
        Me.lstReferenceObjects.Name = "lstReferenceObjects"
        Me.lstReferenceObjects.Size = New System.Drawing.Size(344, 56)
        Me.lstReferenceObjects.TabIndex = 1
        '
        'lblReferenceObjects
        '
        Me.lblReferenceObjects.BackColor = System.Drawing.Color.Turquoise
        Me.lblReferenceObjects.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblReferenceObjects.Location = New System.Drawing.Point(8, 48)
        Me.lblReferenceObjects.Name = "lblReferenceObjects"
        Me.lblReferenceObjects.Size = New System.Drawing.Size(344, 20)
        Me.lblReferenceObjects.TabIndex = 0
        Me.lblReferenceObjects.Text = "Reference Objects (click to convert to a string in the Value Object)"
        Me.lblReferenceObjects.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdForm2Registry
        '
        Me.cmdForm2Registry.Location = New System.Drawing.Point(8, 136)
        Me.cmdForm2Registry.Name = "cmdForm2Registry"
        Me.cmdForm2Registry.Size = New System.Drawing.Size(104, 24)
        Me.cmdForm2Registry.TabIndex = 3
        Me.cmdForm2Registry.Text = "Save Settings"
        '
        'lblPreviousValues
        '
        Me.lblPreviousValues.BackColor = System.Drawing.Color.Turquoise
        Me.lblPreviousValues.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPreviousValues.Location = New System.Drawing.Point(360, 48)
        Me.lblPreviousValues.Name = "lblPreviousValues"
        Me.lblPreviousValues.Size = New System.Drawing.Size(240, 20)
        Me.lblPreviousValues.TabIndex = 0
        Me.lblPreviousValues.Text = "Previous Values"
        Me.lblPreviousValues.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdObject2String
        '
        Me.cmdObject2String.Location = New System.Drawing.Point(496, 4)
        Me.cmdObject2String.Name = "cmdObject2String"
        Me.cmdObject2String.Size = New System.Drawing.Size(104, 20)
        Me.cmdObject2String.TabIndex = 9
        Me.cmdObject2String.Text = "Object to String"
        '
        'lstPreviousValues
        '
        Me.lstPreviousValues.BackColor = System.Drawing.SystemColors.Control
        Me.lstPreviousValues.Location = New System.Drawing.Point(360, 72)
        Me.lstPreviousValues.Name = "lstPreviousValues"
        Me.lstPreviousValues.Size = New System.Drawing.Size(240, 186)
        Me.lstPreviousValues.TabIndex = 1
        '
        'txtValueObject
        '
        Me.txtValueObject.Location = New System.Drawing.Point(8, 24)
        Me.txtValueObject.Name = "txtValueObject"
        Me.txtValueObject.Size = New System.Drawing.Size(592, 20)
        Me.txtValueObject.TabIndex = 2
        Me.txtValueObject.Text = """Quote string with blanks"""
        '
        'cmdRegistry2Form
        '
        Me.cmdRegistry2Form.Location = New System.Drawing.Point(120, 136)
        Me.cmdRegistry2Form.Name = "cmdRegistry2Form"
        Me.cmdRegistry2Form.Size = New System.Drawing.Size(104, 24)
        Me.cmdRegistry2Form.TabIndex = 3
        Me.cmdRegistry2Form.Text = "Restore Settings"
        '
        'lblStatus
        '
        Me.lblStatus.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblStatus.Location = New System.Drawing.Point(8, 192)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(344, 48)
        Me.lblStatus.TabIndex = 5
        '
        'lblValueObject
        '
        Me.lblValueObject.BackColor = System.Drawing.Color.Turquoise
        Me.lblValueObject.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblValueObject.Location = New System.Drawing.Point(8, 4)
        Me.lblValueObject.Name = "lblValueObject"
        Me.lblValueObject.Size = New System.Drawing.Size(592, 20)
        Me.lblValueObject.TabIndex = 0
        Me.lblValueObject.Text = "Value Object "
        Me.lblValueObject.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkOptionsDeco
        '
        Me.chkOptionsDeco.Checked = True
        Me.chkOptionsDeco.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkOptionsDeco.Location = New System.Drawing.Point(8, 168)
        Me.chkOptionsDeco.Name = "chkOptionsDeco"
        Me.chkOptionsDeco.Size = New System.Drawing.Size(192, 16)
        Me.chkOptionsDeco.TabIndex = 0
        Me.chkOptionsDeco.Text = "Decorate the Value"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(248, 136)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(104, 24)
        Me.cmdClose.TabIndex = 3
        Me.cmdClose.Text = "Close"
        '
        'lblProgressBar
        '
        Me.lblProgressBar.BackColor = System.Drawing.Color.Turquoise
        Me.lblProgressBar.Location = New System.Drawing.Point(8, 248)
        Me.lblProgressBar.Name = "lblProgressBar"
        Me.lblProgressBar.Size = New System.Drawing.Size(344, 8)
        Me.lblProgressBar.TabIndex = 6
        Me.lblProgressBar.Visible = False
        '
        'chkValueObjectVerify
        '
        Me.chkValueObjectVerify.BackColor = System.Drawing.Color.Turquoise
        Me.chkValueObjectVerify.Location = New System.Drawing.Point(424, 6)
        Me.chkValueObjectVerify.Name = "chkValueObjectVerify"
        Me.chkValueObjectVerify.Size = New System.Drawing.Size(64, 16)
        Me.chkValueObjectVerify.TabIndex = 8
        Me.chkValueObjectVerify.Text = "Verify"
        '
        'object2String
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(616, 287)
        Me.ControlBox = False
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.chkOptionsDeco, Me.cmdObject2String, Me.lblPreviousValues, Me.lstPreviousValues, Me.lblReferenceObjects, Me.chkValueObjectVerify, Me.lblProgressBar, Me.lblStatus, Me.cmdClose, Me.cmdRegistry2Form, Me.cmdForm2Registry, Me.txtValueObject, Me.lstReferenceObjects, Me.lblValueObject})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Name = "object2String"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "object2String"
        Me.ResumeLayout(False)

    End Sub

End Class
