Partial Public Class string2Display
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents lblInstring As System.Windows.Forms.Label
    Friend WithEvents txtInstring As System.Windows.Forms.TextBox
    Friend WithEvents lblDisplaystring As System.Windows.Forms.Label
    Friend WithEvents txtDisplayString As System.Windows.Forms.TextBox
    Friend WithEvents gbxDisplayStyle As System.Windows.Forms.GroupBox
    Friend WithEvents radDisplayStyleC As System.Windows.Forms.RadioButton
    Friend WithEvents radDisplayStyleVBExpressionCondensed As System.Windows.Forms.RadioButton
    Friend WithEvents radDisplayStyleXML As System.Windows.Forms.RadioButton
    Friend WithEvents radDisplayStyleVBExpression As System.Windows.Forms.RadioButton
    Friend WithEvents chkDisplayStyleBlankConvert As System.Windows.Forms.CheckBox
    Friend WithEvents cmdSaveSettings As System.Windows.Forms.Button
    Friend WithEvents cmdRestoreSettings As System.Windows.Forms.Button
    Friend WithEvents cmdStressTest As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents lblProgressBar As System.Windows.Forms.Label
    Friend WithEvents lblDisplayStyleSeparator As System.Windows.Forms.Label
    Friend WithEvents chkDisplayStyleDetermine As System.Windows.Forms.CheckBox
    Friend WithEvents gbxString2Display As System.Windows.Forms.GroupBox
    Friend WithEvents cmdString2Display As System.Windows.Forms.Button
    Friend WithEvents gbxDisplay2String As System.Windows.Forms.GroupBox
    Friend WithEvents cmdDisplay2String As System.Windows.Forms.Button
    Friend WithEvents chkDisplay2StringAllowVar As System.Windows.Forms.CheckBox
    Friend WithEvents chkString2DisplayVerify As System.Windows.Forms.CheckBox
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.Container

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblProgressBar = New System.Windows.Forms.Label
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cmdSaveSettings = New System.Windows.Forms.Button
        Me.cmdString2Display = New System.Windows.Forms.Button
        Me.chkDisplayStyleDetermine = New System.Windows.Forms.CheckBox
        Me.lblDisplayStyleSeparator = New System.Windows.Forms.Label
        Me.radDisplayStyleXML = New System.Windows.Forms.RadioButton
        Me.chkDisplayStyleBlankConvert = New System.Windows.Forms.CheckBox
        Me.cmdDisplay2String = New System.Windows.Forms.Button
        Me.chkString2DisplayVerify = New System.Windows.Forms.CheckBox
        Me.radDisplayStyleC = New System.Windows.Forms.RadioButton
        Me.radDisplayStyleVBExpression = New System.Windows.Forms.RadioButton
        Me.txtInstring = New System.Windows.Forms.TextBox
        Me.txtDisplayString = New System.Windows.Forms.TextBox
        Me.gbxDisplay2String = New System.Windows.Forms.GroupBox
        Me.chkDisplay2StringAllowVar = New System.Windows.Forms.CheckBox
        Me.radDisplayStyleVBExpressionCondensed = New System.Windows.Forms.RadioButton
        Me.gbxDisplayStyle = New System.Windows.Forms.GroupBox
        Me.gbxString2Display = New System.Windows.Forms.GroupBox
        Me.cmdStressTest = New System.Windows.Forms.Button
        Me.lblDisplaystring = New System.Windows.Forms.Label
        Me.lblInstring = New System.Windows.Forms.Label
        Me.cmdRestoreSettings = New System.Windows.Forms.Button
        Me.lblStatus = New System.Windows.Forms.Label
        Me.gbxDisplay2String.SuspendLayout()
        Me.gbxDisplayStyle.SuspendLayout()
        Me.gbxString2Display.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblProgressBar
        '
        Me.lblProgressBar.BackColor = System.Drawing.Color.FromArgb(CType(192, Byte), CType(0, Byte), CType(192, Byte))
        Me.lblProgressBar.Location = New System.Drawing.Point(256, 360)
        Me.lblProgressBar.Name = "lblProgressBar"
        Me.lblProgressBar.Size = New System.Drawing.Size(408, 8)
        Me.lblProgressBar.TabIndex = 6
        Me.lblProgressBar.Visible = False
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(520, 256)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(144, 24)
        Me.cmdClose.TabIndex = 4
        Me.cmdClose.Text = "Close"
        '
        'cmdSaveSettings
        '
        Me.cmdSaveSettings.Location = New System.Drawing.Point(8, 344)
        Me.cmdSaveSettings.Name = "cmdSaveSettings"
        Me.cmdSaveSettings.Size = New System.Drawing.Size(112, 24)
        Me.cmdSaveSettings.TabIndex = 4
        Me.cmdSaveSettings.Text = "Save Settings"
        '
        'cmdString2Display
        '
        Me.cmdString2Display.Location = New System.Drawing.Point(8, 16)
        Me.cmdString2Display.Name = "cmdString2Display"
        Me.cmdString2Display.Size = New System.Drawing.Size(184, 24)
        Me.cmdString2Display.TabIndex = 4
        Me.cmdString2Display.Text = "String to Display"
        '
        'chkDisplayStyleDetermine
        '
        Me.chkDisplayStyleDetermine.Location = New System.Drawing.Point(8, 128)
        Me.chkDisplayStyleDetermine.Name = "chkDisplayStyleDetermine"
        Me.chkDisplayStyleDetermine.Size = New System.Drawing.Size(224, 16)
        Me.chkDisplayStyleDetermine.TabIndex = 3
        Me.chkDisplayStyleDetermine.Text = "Determine display2String style"
        '
        'lblDisplayStyleSeparator
        '
        Me.lblDisplayStyleSeparator.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDisplayStyleSeparator.Location = New System.Drawing.Point(8, 120)
        Me.lblDisplayStyleSeparator.Name = "lblDisplayStyleSeparator"
        Me.lblDisplayStyleSeparator.Size = New System.Drawing.Size(224, 1)
        Me.lblDisplayStyleSeparator.TabIndex = 2
        Me.lblDisplayStyleSeparator.Text = "Label1"
        '
        'radDisplayStyleXML
        '
        Me.radDisplayStyleXML.Checked = True
        Me.radDisplayStyleXML.Location = New System.Drawing.Point(8, 48)
        Me.radDisplayStyleXML.Name = "radDisplayStyleXML"
        Me.radDisplayStyleXML.Size = New System.Drawing.Size(216, 16)
        Me.radDisplayStyleXML.TabIndex = 0
        Me.radDisplayStyleXML.TabStop = True
        Me.radDisplayStyleXML.Text = "eXtended Markup Language (XML)"
        '
        'chkDisplayStyleBlankConvert
        '
        Me.chkDisplayStyleBlankConvert.Location = New System.Drawing.Point(8, 152)
        Me.chkDisplayStyleBlankConvert.Name = "chkDisplayStyleBlankConvert"
        Me.chkDisplayStyleBlankConvert.Size = New System.Drawing.Size(216, 16)
        Me.chkDisplayStyleBlankConvert.TabIndex = 1
        Me.chkDisplayStyleBlankConvert.Text = "Convert blanks"
        '
        'cmdDisplay2String
        '
        Me.cmdDisplay2String.Location = New System.Drawing.Point(8, 16)
        Me.cmdDisplay2String.Name = "cmdDisplay2String"
        Me.cmdDisplay2String.Size = New System.Drawing.Size(184, 24)
        Me.cmdDisplay2String.TabIndex = 4
        Me.cmdDisplay2String.Text = "Display to String"
        '
        'chkString2DisplayVerify
        '
        Me.chkString2DisplayVerify.Location = New System.Drawing.Point(8, 56)
        Me.chkString2DisplayVerify.Name = "chkString2DisplayVerify"
        Me.chkString2DisplayVerify.Size = New System.Drawing.Size(136, 16)
        Me.chkString2DisplayVerify.TabIndex = 7
        Me.chkString2DisplayVerify.Text = "Verify conversion"
        '
        'radDisplayStyleC
        '
        Me.radDisplayStyleC.Location = New System.Drawing.Point(8, 24)
        Me.radDisplayStyleC.Name = "radDisplayStyleC"
        Me.radDisplayStyleC.Size = New System.Drawing.Size(216, 16)
        Me.radDisplayStyleC.TabIndex = 0
        Me.radDisplayStyleC.Text = "C"
        '
        'radDisplayStyleVBExpression
        '
        Me.radDisplayStyleVBExpression.Location = New System.Drawing.Point(8, 72)
        Me.radDisplayStyleVBExpression.Name = "radDisplayStyleVBExpression"
        Me.radDisplayStyleVBExpression.Size = New System.Drawing.Size(216, 16)
        Me.radDisplayStyleVBExpression.TabIndex = 0
        Me.radDisplayStyleVBExpression.Text = "Visual Basic Expression"
        '
        'txtInstring
        '
        Me.txtInstring.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInstring.Location = New System.Drawing.Point(8, 24)
        Me.txtInstring.Multiline = True
        Me.txtInstring.Name = "txtInstring"
        Me.txtInstring.Size = New System.Drawing.Size(656, 88)
        Me.txtInstring.TabIndex = 1
        Me.txtInstring.Text = ""
        '
        'txtDisplayString
        '
        Me.txtDisplayString.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDisplayString.Location = New System.Drawing.Point(8, 136)
        Me.txtDisplayString.Name = "txtDisplayString"
        Me.txtDisplayString.Size = New System.Drawing.Size(656, 21)
        Me.txtDisplayString.TabIndex = 2
        Me.txtDisplayString.Text = ""
        '
        'gbxDisplay2String
        '
        Me.gbxDisplay2String.Controls.AddRange(New System.Windows.Forms.Control() {Me.cmdDisplay2String, Me.chkDisplay2StringAllowVar})
        Me.gbxDisplay2String.Location = New System.Drawing.Point(464, 160)
        Me.gbxDisplay2String.Name = "gbxDisplay2String"
        Me.gbxDisplay2String.Size = New System.Drawing.Size(200, 88)
        Me.gbxDisplay2String.TabIndex = 10
        Me.gbxDisplay2String.TabStop = False
        '
        'chkDisplay2StringAllowVar
        '
        Me.chkDisplay2StringAllowVar.Location = New System.Drawing.Point(8, 48)
        Me.chkDisplay2StringAllowVar.Name = "chkDisplay2StringAllowVar"
        Me.chkDisplay2StringAllowVar.Size = New System.Drawing.Size(184, 32)
        Me.chkDisplay2StringAllowVar.TabIndex = 8
        Me.chkDisplay2StringAllowVar.Text = "Allow variable-length C escapes and XML sequences"
        '
        'radDisplayStyleVBExpressionCondensed
        '
        Me.radDisplayStyleVBExpressionCondensed.Location = New System.Drawing.Point(8, 96)
        Me.radDisplayStyleVBExpressionCondensed.Name = "radDisplayStyleVBExpressionCondensed"
        Me.radDisplayStyleVBExpressionCondensed.Size = New System.Drawing.Size(216, 16)
        Me.radDisplayStyleVBExpressionCondensed.TabIndex = 0
        Me.radDisplayStyleVBExpressionCondensed.Text = "Visual Basic Expression (condensed)"
        '
        'gbxDisplayStyle
        '
        Me.gbxDisplayStyle.Controls.AddRange(New System.Windows.Forms.Control() {Me.chkDisplayStyleDetermine, Me.lblDisplayStyleSeparator, Me.chkDisplayStyleBlankConvert, Me.radDisplayStyleVBExpressionCondensed, Me.radDisplayStyleVBExpression, Me.radDisplayStyleXML, Me.radDisplayStyleC})
        Me.gbxDisplayStyle.Location = New System.Drawing.Point(8, 160)
        Me.gbxDisplayStyle.Name = "gbxDisplayStyle"
        Me.gbxDisplayStyle.Size = New System.Drawing.Size(240, 176)
        Me.gbxDisplayStyle.TabIndex = 3
        Me.gbxDisplayStyle.TabStop = False
        Me.gbxDisplayStyle.Text = "Display Style"
        '
        'gbxString2Display
        '
        Me.gbxString2Display.Controls.AddRange(New System.Windows.Forms.Control() {Me.chkString2DisplayVerify, Me.cmdString2Display})
        Me.gbxString2Display.Location = New System.Drawing.Point(256, 160)
        Me.gbxString2Display.Name = "gbxString2Display"
        Me.gbxString2Display.Size = New System.Drawing.Size(200, 88)
        Me.gbxString2Display.TabIndex = 9
        Me.gbxString2Display.TabStop = False
        '
        'cmdStressTest
        '
        Me.cmdStressTest.Location = New System.Drawing.Point(256, 256)
        Me.cmdStressTest.Name = "cmdStressTest"
        Me.cmdStressTest.Size = New System.Drawing.Size(144, 24)
        Me.cmdStressTest.TabIndex = 4
        Me.cmdStressTest.Text = "Stress Test"
        '
        'lblDisplaystring
        '
        Me.lblDisplaystring.BackColor = System.Drawing.Color.FromArgb(CType(192, Byte), CType(0, Byte), CType(192, Byte))
        Me.lblDisplaystring.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDisplaystring.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDisplaystring.ForeColor = System.Drawing.Color.White
        Me.lblDisplaystring.Location = New System.Drawing.Point(8, 120)
        Me.lblDisplaystring.Name = "lblDisplaystring"
        Me.lblDisplaystring.Size = New System.Drawing.Size(656, 16)
        Me.lblDisplaystring.TabIndex = 0
        Me.lblDisplaystring.Text = "Display String"
        Me.lblDisplaystring.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblInstring
        '
        Me.lblInstring.BackColor = System.Drawing.Color.FromArgb(CType(192, Byte), CType(0, Byte), CType(192, Byte))
        Me.lblInstring.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblInstring.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInstring.ForeColor = System.Drawing.Color.White
        Me.lblInstring.Location = New System.Drawing.Point(8, 8)
        Me.lblInstring.Name = "lblInstring"
        Me.lblInstring.Size = New System.Drawing.Size(656, 16)
        Me.lblInstring.TabIndex = 0
        Me.lblInstring.Text = "Input String"
        Me.lblInstring.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdRestoreSettings
        '
        Me.cmdRestoreSettings.Location = New System.Drawing.Point(136, 344)
        Me.cmdRestoreSettings.Name = "cmdRestoreSettings"
        Me.cmdRestoreSettings.Size = New System.Drawing.Size(112, 24)
        Me.cmdRestoreSettings.TabIndex = 4
        Me.cmdRestoreSettings.Text = "Restore Settings"
        '
        'lblStatus
        '
        Me.lblStatus.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblStatus.Location = New System.Drawing.Point(256, 288)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(408, 72)
        Me.lblStatus.TabIndex = 5
        '
        'string2Display
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(674, 378)
        Me.ControlBox = False
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.gbxDisplay2String, Me.gbxString2Display, Me.lblProgressBar, Me.lblStatus, Me.cmdClose, Me.cmdStressTest, Me.cmdRestoreSettings, Me.cmdSaveSettings, Me.gbxDisplayStyle, Me.txtDisplayString, Me.lblDisplaystring, Me.txtInstring, Me.lblInstring})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Name = "string2Display"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "string2Display"
        Me.gbxDisplay2String.ResumeLayout(False)
        Me.gbxDisplayStyle.ResumeLayout(False)
        Me.gbxString2Display.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
