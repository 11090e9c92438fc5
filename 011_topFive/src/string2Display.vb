' Windows form for exercising utilities.string2Display and utilities.display2String, the
' conversions between a raw string and a display-format string. Buttons convert one way or the
' other using the syntax picked in the radio buttons. A stress test feeds random strings through
' the same converter and, when verification is on, round-trips each result back and stops on the
' first mismatch. The control states are kept in the registry: they are read on Load and on
' Restore, and written on Save and on Close.
Option Explicit On 
Option Strict On

Public Class string2Display

    Dim OBJutilities As utilities.utilities

    Private Const STRESS_TEST_COUNT As Integer = 1000
    Private Const MAX_TEST_STRING_LENGTH As Integer = 64
    ''' <summary>
    ''' 94 characters (52 letters, 10 digits, 32 specials; the doubled quote at the end is a single
    ''' quote character). The random generator draws its printable characters from this set, and
    ''' string2Display_ uses it to decide which characters are shown literally.
    ''' </summary>
    Private Const ASCII_GRAPHIC As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZ" & _
                                            "abcdefghijklmnopqrstuvwxyz" & _
                                            "0123456789" & _
                                            "~`!@#$%^&*()_-+={[}]:;'<,>.?/|\""" ' special characters

    ''' <summary>
    ''' Saves before hiding rather than closing, so the settings persist even though the form
    ''' instance stays alive.
    ''' </summary>
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        form2Registry()
        Me.Hide()
    End Sub

    Private Sub cmdDisplay2String_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDisplay2String.Click
        testDisplay2String()
    End Sub

    Private Sub cmdRestoreSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRestoreSettings.Click
        registry2Form()
    End Sub

    Private Sub cmdString2Display_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdString2Display.Click
        testString2Display()
    End Sub

    Private Sub cmdSaveSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveSettings.Click
        form2Registry()
    End Sub

    Private Sub cmdStressTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStressTest.Click
        stressTest()
    End Sub

    ''' <summary>
    ''' The form is sized from the progress-bar label's position plus a margin. It is shown at half
    ''' opacity while settings are read so the status text is visible, then made fully opaque.
    ''' </summary>
    Private Sub string2Display_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Width = Me.lblProgressBar.Location.X + Me.lblProgressBar.Size.Width + 16
        Me.Height = Me.lblProgressBar.Location.Y + Me.lblProgressBar.Size.Height + 32
        Me.CenterToParent()
        Me.Opacity = 0.5
        Me.Refresh()
        Me.Show()
        Me.lblStatus.Text = "Getting settings from the Registry"
        Me.Visible = True
        Me.Refresh()
        registry2Form()
        Me.Opacity = 1
        Me.lblStatus.Text = "Ready"
    End Sub

    ''' <summary>
    ''' Each control is stored under its own Name within the ProductName/form-name section. Any
    ''' exception is swallowed, so a failed write silently skips the remaining keys.
    ''' </summary>
    Private Sub form2Registry()
        Try
            SaveSetting(Me.ProductName, Me.Name, txtInstring.Name, txtInstring.Text)
            SaveSetting(Me.ProductName, Me.Name, radDisplayStyleC.Name, CStr(radDisplayStyleC.Checked))
            SaveSetting(Me.ProductName, Me.Name, radDisplayStyleXML.Name, CStr(radDisplayStyleXML.Checked))
            SaveSetting(Me.ProductName, Me.Name, radDisplayStyleVBExpression.Name, CStr(radDisplayStyleVBExpression.Checked))
            SaveSetting(Me.ProductName, Me.Name, radDisplayStyleVBExpressionCondensed.Name, CStr(radDisplayStyleVBExpressionCondensed.Checked))
            SaveSetting(Me.ProductName, Me.Name, chkDisplayStyleDetermine.Name, CStr(chkDisplayStyleDetermine.Checked))
            SaveSetting(Me.ProductName, Me.Name, chkDisplayStyleBlankConvert.Name, CStr(chkDisplayStyleBlankConvert.Checked))
            SaveSetting(Me.ProductName, Me.Name, chkString2DisplayVerify.Name, CStr(chkString2DisplayVerify.Checked))
            SaveSetting(Me.ProductName, Me.Name, chkDisplay2StringAllowVar.Name, CStr(chkDisplay2StringAllowVar.Checked))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Maps the checked radio button to the syntax name the utilities expect. If none is checked,
    ''' it checks XML as a side effect and returns "XML".
    ''' </summary>
    Private Function getSyntax() As String
        If radDisplayStyleC.Checked = True Then
            getSyntax = "C"
        ElseIf radDisplayStyleXML.Checked = True Then
            getSyntax = "XML"
        ElseIf radDisplayStyleVBExpression.Checked = True Then
            getSyntax = "VBExpression"
        ElseIf radDisplayStyleVBExpressionCondensed.Checked = True Then
            getSyntax = "VBExpressionCondensed"
        Else : radDisplayStyleXML.Checked = True
            getSyntax = "XML"
        End If
    End Function

    ''' <summary>
    ''' booHasNonGraphic is only ever set to True, never cleared, so the caller must reset it before
    ''' each call. The length is CInt(Rnd()*64), giving 0 to 64 characters.
    ''' </summary>
    Private Function randomString(ByVal booNonASCII As Boolean, ByRef booHasNonGraphic As Boolean) As String
        Dim strOut As New System.Text.StringBuilder
        Dim i As Integer
        Dim booAscii As Boolean = True
        For i = 1 To CInt(Rnd() * MAX_TEST_STRING_LENGTH)
            ' booAscii is always True, so when booNonASCII is False the first branch is always
            ' taken and no high code points are produced. When it is True, about 10% of characters
            ' come from the 0 to 16000 range.
            If Rnd() >= 0.1 Or booNonASCII <> booAscii Then
                If Rnd() > 0.1 Then
                    ' About 90% of the time a character is picked from ASCII_GRAPHIC by a
                    ' one-based index. For example, Rnd()=0.5 gives CInt(47)+1 = 48, the 48th
                    ' character.
                    strOut.Append(Mid(ASCII_GRAPHIC, Math.Min(255, CInt(Rnd() * Len(ASCII_GRAPHIC)) + 1), 1))
                Else
                    ' Codes 0 to 255 may or may not be graphic, but the string is flagged as
                    ' non-graphic either way.
                    strOut.Append(ChrW(CInt(Rnd() * 255)))
                    booHasNonGraphic = True
                End If
            Else
                strOut.Append(ChrW(CInt(Rnd() * 16000)))
                booHasNonGraphic = True
            End If
        Next i
        Return strOut.ToString
    End Function

    ''' <summary>
    ''' Any value CBool cannot parse, including the empty default for a key that was never saved,
    ''' raises an exception that the empty Catch absorbs. The controls after that point keep their
    ''' current state. Only the XML button defaults to "True".
    ''' </summary>
    Private Sub registry2Form()
        Try
            txtInstring.Text = GetSetting(Me.ProductName, Me.Name, txtInstring.Name, "")
            radDisplayStyleC.Checked = CBool(GetSetting(Me.ProductName, Me.Name, radDisplayStyleC.Name, ""))
            radDisplayStyleXML.Checked = CBool(GetSetting(Me.ProductName, Me.Name, radDisplayStyleXML.Name, "True"))
            radDisplayStyleVBExpression.Checked = CBool(GetSetting(Me.ProductName, Me.Name, radDisplayStyleVBExpression.Name, ""))
            radDisplayStyleVBExpressionCondensed.Checked = CBool(GetSetting(Me.ProductName, Me.Name, radDisplayStyleVBExpressionCondensed.Name, ""))
            chkDisplayStyleDetermine.Checked = CBool(GetSetting(Me.ProductName, Me.Name, chkDisplayStyleDetermine.Name, ""))
            chkDisplayStyleBlankConvert.Checked = CBool(GetSetting(Me.ProductName, Me.Name, chkDisplayStyleBlankConvert.Name, ""))
            chkString2DisplayVerify.Checked = CBool(GetSetting(Me.ProductName, Me.Name, chkString2DisplayVerify.Name, ""))
            chkDisplay2StringAllowVar.Checked = CBool(GetSetting(Me.ProductName, Me.Name, chkDisplay2StringAllowVar.Name, ""))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs up to STRESS_TEST_COUNT random round-trips and reports how many passed and the elapsed
    ''' time. It stops early when testString2Display reports a mismatch.
    ''' </summary>
    Private Sub stressTest()
        Dim booNonGraphic As Boolean
        Dim strInstring As String
        Dim strOutstring As String
        Dim i As Integer
        Dim lngPasses As Integer
        Dim sizTemp As New System.Drawing.Size(0, Me.lblProgressBar.Size.Height)
        Dim datBegin As New Date
        datBegin = Now()
        For i = 1 To STRESS_TEST_COUNT
            ' For example, at i=250 this shows "Stress test at test 250 of 1000: 25% complete".
            Me.lblStatus.Text = "Stress test at test " & CStr(i) & _
                " of " & CStr(STRESS_TEST_COUNT) & ": " & _
                CStr(Math.Round(i / STRESS_TEST_COUNT * 100, 2)) & "% complete"
            Me.lblStatus.Refresh()
            ' The bar width comes from utilities.histogram given i, the status label's width and
            ' the range 0 to STRESS_TEST_COUNT.
            sizTemp.Width = CInt(utilities.utilities.histogram(i, 0, Me.lblStatus.Size.Width, 0, STRESS_TEST_COUNT))
            With lblProgressBar
                .Size = sizTemp
                .Visible = True
                .Refresh()
            End With
            booNonGraphic = False
            ' Non-ASCII characters are allowed unless C syntax is selected.
            strInstring = randomString(radDisplayStyleC.Checked <> True, booNonGraphic)
            ' Strings that contain generated control or wide characters are not put in the text
            ' box; a placeholder is shown instead.
            txtInstring.Text = CStr(IIf(booNonGraphic, "Nongraphic string", strInstring))
            txtInstring.Refresh()
            If testString2Display(strInstring, strOutstring) = False Then
                Exit For
            Else
                Me.txtDisplayString.Text = strOutstring
                Me.txtDisplayString.Refresh()
                lngPasses += 1
            End If
        Next i
        Dim spnTimeSpan As New TimeSpan
        ' The earlier time minus Now is negative, hence the Math.Abs below.
        spnTimeSpan = datBegin.Subtract(Now())
        lblStatus.Text = CStr(lngPasses) & " stress test(s) were executed" & _
            " and took about " & _
            CStr(Math.Round(Math.Abs(spnTimeSpan.TotalSeconds), 2)) & _
            " second(s)"
        Me.lblProgressBar.Visible = False
    End Sub

    ''' <summary>
    ''' Builds a readable form for the mismatch message: characters accepted by utilities.verify
    ''' against ASCII_GRAPHIC (a result of 0) are kept, and every other character becomes its code
    ''' in brackets, such as [9].
    ''' </summary>
    Private Function string2Display_(ByVal strInstring As String) As String
        Dim i As Integer
        Dim strInChar As String
        For i = 1 To Len(strInstring)
            strInChar = Mid(strInstring, i, 1)
            string2Display_ &= CStr(IIf(utilities.utilities.verify(strInChar, ASCII_GRAPHIC) = 0, strInChar, _
                "[" & CStr(AscW(strInChar)) & "]"))
        Next i
    End Function

    ''' <summary>
    ''' The "Determine" option overrides the radio-button syntax when converting the display text
    ''' back into the input box.
    ''' </summary>
    Private Sub testDisplay2String()
        Me.txtInstring.Text = utilities.utilities.display2String( _
        Me.txtDisplayString.Text, _
            CStr(IIf(chkDisplayStyleDetermine.Checked, "Determine", getSyntax())), _
            chkDisplay2StringAllowVar.Checked _
                )
    End Sub

    Private Function testString2Display() As Boolean
        Dim strOutstring As String
        testString2Display(Me.txtInstring.Text, strOutstring)
        Me.txtDisplayString.Text = strOutstring
    End Function

    ''' <summary>
    ''' strOutstring is always set, even when verification is off. With verification on, the display
    ''' string is converted back with the same syntax and must equal the input exactly. On a
    ''' mismatch, all three strings are shown in a message, each cut to 128 characters, and False is
    ''' returned, which ends the stress test.
    ''' </summary>
    Private Function testString2Display(ByVal strInstring As String, ByRef strOutstring As String) As Boolean
        strOutstring = utilities.utilities.string2Display(strInstring, getSyntax(), chkDisplayStyleBlankConvert.Checked, False)
        If chkString2DisplayVerify.Checked = False Then
            Return True
        Else
            Dim strReturn As String
            strReturn = utilities.utilities.display2String(strOutstring, getSyntax(), chkDisplay2StringAllowVar.Checked)
            If strInstring <> strReturn Then
                MsgBox("string2Display and display2String conflict" & vbNewLine & vbNewLine & _
                "string2Display, for the input string" & vbNewLine & vbNewLine & _
                    utilities.utilities.enquote(utilities.utilities.ellipsis(string2Display_(strInstring), 128, "...", False)) & _
                vbNewLine & vbNewLine & "returns the display-format string" & vbNewLine & vbNewLine & _
                    utilities.utilities.enquote(utilities.utilities.ellipsis(strOutstring, 128, "...", False)) & _
                vbNewLine & vbNewLine & "which converts BACK to the unexpected value" & vbNewLine & vbNewLine & _
                utilities.utilities.enquote(utilities.utilities.ellipsis(string2Display_(strReturn), 128, "...", False)))
                Return False
            Else
                Return True
            End If
        End If
    End Function

End Class
