' Works each tool form in the test process by setting its controls and calling PerformClick, then
' reads the results back from its controls. Registry round trips save a form's state, change it,
' then restore it, so the test shows that the restored state comes from the saved copy.
Imports System.Text.RegularExpressions
Imports topFive

''' <summary>Each tool form's job through its own controls, as a user works it.</summary>
Public Class FormTests

    <Fact>
    Public Sub EvaluateShowsTheValueAndKeepsTheSavedExpression()
        Dim frm As New evaluate
        frm.Show()
        frm.txtExpression.Text = "2*(3+4)"
        frm.cmdEvaluate.PerformClick()
        Assert.Equal("14", frm.lblExpressionValue.Text)
        frm.cmdForm2Registry.PerformClick()
        ' This text would not evaluate, so the restored value below can only come from what
        ' cmdForm2Registry saved.
        frm.txtExpression.Text = "1+"
        frm.cmdRegistry2Form.PerformClick()
        Assert.Equal("2*(3+4)", frm.txtExpression.Text)
        frm.cmdClose.PerformClick()
        Assert.False(frm.Visible)
    End Sub

    <Fact>
    Public Sub CreditScoringWorksOutTheScore()
        Dim frm As New creditScoring
        frm.Show()
        frm.txtIncome.Text = "50000"
        frm.txtDebt.Text = "1500"
        frm.txtYearsEmployed.Text = "5"
        frm.txtLatePayments.Text = "1"
        frm.cmdScore.PerformClick()
        ' 500 + 50000/1000*2 = 600, minus 1500/100 = 585, plus 5*10 = 635, minus 1*40 = 595.
        Assert.Equal("595", frm.lblScoreValue.Text)
        frm.Close()
    End Sub

    <Fact>
    Public Sub Object2StringConvertsTheValueAndKeepsPreviousValues()
        Dim frm As New object2String
        frm.Show()
        frm.chkOptionsDeco.Checked = False
        frm.chkValueObjectVerify.Checked = False
        frm.txtValueObject.Text = """Quote string with blanks"""
        frm.cmdObject2String.PerformClick()
        ' With decoration off, a quoted string comes back as the same quoted text.
        Assert.Equal("""Quote string with blanks""", frm.txtValueObject.Text)
        frm.chkOptionsDeco.Checked = True
        frm.txtValueObject.Text = "42"
        frm.cmdObject2String.PerformClick()
        ' With decoration on, 42 is read as an Int32 and written with its full type name around
        ' the value.
        Assert.Equal("System.Int32(42)", frm.txtValueObject.Text)
        frm.lstPreviousValues.SelectedIndex = frm.lstPreviousValues.Items.IndexOf("42")
        ' The previous-values list keeps the typed text, 42, not its decorated form.
        Assert.Equal("42", frm.txtValueObject.Text)
        frm.lstReferenceObjects.SelectedIndex = frm.lstReferenceObjects.Items.IndexOf("object2StringTest")
        ' The + in the type name marks a type nested in object2String.
        Assert.Equal("topFive.object2String+object2StringTestObject(ToString value)", frm.txtValueObject.Text)
        frm.cmdForm2Registry.PerformClick()
        frm.lstPreviousValues.Items.Clear()
        frm.chkOptionsDeco.Checked = False
        frm.cmdRegistry2Form.PerformClick()
        ' The box was unchecked before the restore, so True here shows the option was saved along
        ' with the list.
        Assert.True(frm.chkOptionsDeco.Checked)
        Assert.Contains("""Quote string with blanks""", frm.lstPreviousValues.Items.Cast(Of String)())
        frm.cmdClose.PerformClick()
        Assert.False(frm.Visible)
    End Sub

    <Fact>
    Public Sub String2DisplayConvertsBothWaysAndPassesItsStressTest()
        Dim frm As New string2Display
        frm.Show()
        frm.radDisplayStyleC.Checked = True
        frm.txtInstring.Text = "a\b" & vbTab
        frm.cmdString2Display.PerformClick()
        ' In C style the backslash is doubled and the tab becomes \x09.
        Assert.Equal("a\\b\x09", frm.txtDisplayString.Text)
        frm.chkDisplayStyleDetermine.Checked = True
        frm.txtDisplayString.Text = """x"" & ChrW(10)"
        frm.cmdDisplay2String.PerformClick()
        ' With Determine checked, the display text is read as a VB expression, so ChrW(10) becomes
        ' a line feed.
        Assert.Equal("x" & vbLf, frm.txtInstring.Text)
        frm.radDisplayStyleXML.Checked = True
        frm.chkString2DisplayVerify.Checked = True
        frm.chkDisplay2StringAllowVar.Checked = True
        frm.cmdStressTest.PerformClick()
        Assert.StartsWith("1000 stress test(s) were executed and took about ", frm.lblStatus.Text)
        frm.cmdClose.PerformClick()
        Assert.False(frm.Visible)
    End Sub

    <Fact>
    Public Sub CommonRegularExpressionsFindWhatTheySay()
        Assert.True(Regex.IsMatch("ssn 123-45-6789", commonRegularExpressions.FindUSAsocialSecurity))
        Assert.True(Regex.IsMatch("123456789", commonRegularExpressions.FindUSAsocialSecurity))
        Assert.Equal("(300) 301-5551 x1234", Regex.Match("call (300) 301-5551 x1234 today", commonRegularExpressions.FindUSAphone).Value)
        Assert.True(Regex.IsMatch("-42", commonRegularExpressions.Number))
        Assert.False(Regex.IsMatch("3.14", commonRegularExpressions.Number))
        Dim colFound = Regex.Matches("""a""""b""", commonRegularExpressions.VBstring)
        ' The doubled quote splits the text into two matches rather than escaping a quote inside
        ' one string.
        Assert.Equal({"""a""", """b"""}, colFound.Cast(Of Match)().Select(Function(m) m.Value).ToArray())
    End Sub

End Class
