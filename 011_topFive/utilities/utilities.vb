Option Explicit On

Imports System.Globalization
Imports System.Text

''' <summary>
''' The shared utilities that topFive's tool forms call: expression evaluation, objects as text,
''' strings as displayable text, list boxes kept in the registry, and a few string helpers.
''' </summary>
Public Class utilities

    Public Enum ENUasciiCharset
        charsetKeyboard
    End Enum

    Public Enum ENUalign
        alwaysZeroed
    End Enum

    '---> Expressions <---

    ''' <summary>The value of an expression, as text; throws when the expression is bad.</summary>
    Public Shared Function evaluate(ByVal strExpression As String) As String
        Dim OBJvalue As Object = New DataTable().Compute(strExpression, "")
        Return Convert.ToString(OBJvalue, CultureInfo.InvariantCulture)
    End Function

    '---> Objects as text <---

    ''' <summary>
    ''' An object as text: Nothing, a quoted string (inner quotes doubled), a Char as "c"c, a Date
    ''' as #date#, other values in invariant form, a reference object by its ToString. Decorated,
    ''' the text is wrapped as TypeName(text).
    ''' </summary>
    Public Shared Function object2String(ByVal objObject As Object, Optional ByVal booDecorate As Boolean = False) As String
        Dim strText As String
        If objObject Is Nothing Then Return "Nothing"
        If TypeOf objObject Is String Then
            strText = enquote(CStr(objObject))
        ElseIf TypeOf objObject Is Char Then
            strText = enquote(CStr(objObject)) & "c"
        ElseIf TypeOf objObject Is Date Then
            strText = "#" & CDate(objObject).ToString("M/d/yyyy H:mm:ss", CultureInfo.InvariantCulture) & "#"
        ElseIf TypeOf objObject Is Single Then
            strText = CSng(objObject).ToString("R", CultureInfo.InvariantCulture)
        ElseIf TypeOf objObject Is Double Then
            strText = CDbl(objObject).ToString("R", CultureInfo.InvariantCulture)
        ElseIf TypeOf objObject Is IConvertible Then
            strText = CType(objObject, IConvertible).ToString(CultureInfo.InvariantCulture)
        Else
            strText = objObject.ToString()
        End If
        If booDecorate Then strText = objObject.GetType().FullName & "(" & strText & ")"
        Return strText
    End Function

    ''' <summary>
    ''' The object that object2String's text stands for: Nothing, a string, a Char, a Date, True or
    ''' False, an Integer, Long or Double, or, decorated, a value of the named type. Other text is
    ''' returned as it is.
    ''' </summary>
    Public Shared Function string2Object(ByVal strText As String) As Object
        Dim strTrimmed As String = strText.Trim()
        Dim INTopen As Integer = strTrimmed.IndexOf("("c)
        Dim lngValue As Long
        Dim dblValue As Double
        Dim datValue As Date
        If strTrimmed = "Nothing" Then Return Nothing
        If isQuoted(strTrimmed) Then
            Return unquote(strTrimmed)
        ElseIf strTrimmed.EndsWith("""c") AndAlso isQuoted(strTrimmed.Substring(0, strTrimmed.Length - 1)) Then
            Dim strChar As String = unquote(strTrimmed.Substring(0, strTrimmed.Length - 1))
            If strChar.Length = 1 Then Return strChar.Chars(0)
        End If
        If strTrimmed.Length >= 2 AndAlso strTrimmed.StartsWith("#") AndAlso strTrimmed.EndsWith("#") _
           AndAlso Date.TryParse(strTrimmed.Substring(1, strTrimmed.Length - 2), CultureInfo.InvariantCulture, DateTimeStyles.None, datValue) Then
            Return datValue
        End If
        If strTrimmed = "True" Then Return True
        If strTrimmed = "False" Then Return False
        If Long.TryParse(strTrimmed, NumberStyles.AllowLeadingSign, CultureInfo.InvariantCulture, lngValue) Then
            If lngValue >= Integer.MinValue AndAlso lngValue <= Integer.MaxValue Then Return CInt(lngValue)
            Return lngValue
        End If
        If Double.TryParse(strTrimmed, NumberStyles.Float, CultureInfo.InvariantCulture, dblValue) Then Return dblValue
        ' Decorated: TypeName(text), the inner text converted to the named value type.
        If INTopen > 0 AndAlso strTrimmed.EndsWith(")") Then
            Dim typType As Type = Type.GetType(strTrimmed.Substring(0, INTopen))
            If typType IsNot Nothing AndAlso (typType.IsValueType OrElse typType Is GetType(String)) Then
                Dim objInner As Object = string2Object(strTrimmed.Substring(INTopen + 1, strTrimmed.Length - INTopen - 2))
                Return Convert.ChangeType(objInner, typType, CultureInfo.InvariantCulture)
            End If
        End If
        Return strText
    End Function

    ''' <summary>The value that text typed as a value object stands for (see string2Object).</summary>
    Public Shared Function string2ValueObject(ByVal strText As String) As Object
        Return string2Object(strText)
    End Function

    ''' <summary>True when the text is one quoted run with its inner quotes doubled.</summary>
    Private Shared Function isQuoted(ByVal strText As String) As Boolean
        Return strText.Length >= 2 AndAlso strText.StartsWith("""") AndAlso strText.EndsWith("""") _
            AndAlso strText.Substring(1, strText.Length - 2).Replace("""""", "").IndexOf(""""c) < 0
    End Function

    Private Shared Function unquote(ByVal strText As String) As String
        Return strText.Substring(1, strText.Length - 2).Replace("""""", """")
    End Function

    '---> Messages <---

    ''' <summary>Shows an error message naming the object and the procedure where it arose.</summary>
    Public Shared Sub errorHandler(ByVal strMessage As String, ByVal strProcedure As String, ByVal strObject As String)
        MsgBox("Error in " & strObject & "." & strProcedure & ":" & vbNewLine & vbNewLine & strMessage, MsgBoxStyle.Exclamation)
    End Sub

    '---> Strings <---

    ''' <summary>The characters of a character set: the keyboard's printable ASCII, blank to tilde.</summary>
    Public Shared Function asciiCharsetEnum2String(ByVal enuCharset As ENUasciiCharset) As String
        Dim OBJbuilder As New StringBuilder
        Dim INTcode As Integer
        For INTcode = 32 To 126
            OBJbuilder.Append(ChrW(INTcode))
        Next INTcode
        Return OBJbuilder.ToString()
    End Function

    ''' <summary>
    ''' A value's place scaled from its range (dblValueFrom to dblValueTo) to another (dblFrom to
    ''' dblTo): 250 in 0 to 1000 is 100 in 0 to 400.
    ''' </summary>
    Public Shared Function histogram(ByVal dblValue As Double, ByVal dblFrom As Double, ByVal dblTo As Double, ByVal dblValueFrom As Double, ByVal dblValueTo As Double) As Double
        Return dblFrom + (dblValue - dblValueFrom) / (dblValueTo - dblValueFrom) * (dblTo - dblFrom)
    End Function

    ''' <summary>A value as text right-aligned in a field of the width, filled with the pad character.</summary>
    Public Shared Function align(ByVal objValue As Object, ByVal intWidth As Integer, ByVal enuAlign As ENUalign, ByVal strPad As String) As String
        Return CStr(objValue).PadLeft(intWidth, strPad.Chars(0))
    End Function

    ''' <summary>The 1-based position of the first character not in the set; 0 when there is none.</summary>
    Public Shared Function verify(ByVal strText As String, ByVal strSet As String) As Integer
        Dim INTindex As Integer
        For INTindex = 1 To Len(strText)
            If InStr(strSet, Mid(strText, INTindex, 1), CompareMethod.Binary) = 0 Then Return INTindex
        Next INTindex
        Return 0
    End Function

    ''' <summary>The text in double quotes, its inner quotes doubled.</summary>
    Public Shared Function enquote(ByVal strText As String) As String
        Return """" & strText.Replace("""", """""") & """"
    End Function

    ''' <summary>
    ''' The text cut to at most intMax characters, the cut marked by strEllipsis; with booAtStart
    ''' the start is cut and the end kept.
    ''' </summary>
    Public Shared Function ellipsis(ByVal strText As String, ByVal intMax As Integer, ByVal strEllipsis As String, ByVal booAtStart As Boolean) As String
        Dim INTkeep As Integer = Math.Max(0, intMax - strEllipsis.Length)
        If strText.Length <= intMax Then Return strText
        If booAtStart Then Return strEllipsis & strText.Substring(strText.Length - INTkeep)
        Return strText.Substring(0, INTkeep) & strEllipsis
    End Function

    '---> Registry <---

    ''' <summary>
    ''' Saves a list box's items with SaveSetting, in the section under the name (the list box's
    ''' own name when empty): the count, then each item.
    ''' </summary>
    Public Shared Sub listBox2Registry(ByVal lstBox As ListBox, ByVal strName As String, ByVal strSection As String)
        Dim strKey As String = If(strName = "", lstBox.Name, strName)
        Dim INTindex As Integer
        SaveSetting(Application.ProductName, strSection, strKey & ".Count", CStr(lstBox.Items.Count))
        For INTindex = 0 To lstBox.Items.Count - 1
            SaveSetting(Application.ProductName, strSection, strKey & "." & INTindex, CStr(lstBox.Items(INTindex)))
        Next INTindex
    End Sub

    ''' <summary>Reads back what listBox2Registry saved, clearing the list box first when asked.</summary>
    Public Shared Sub registry2ListBox(ByVal lstBox As ListBox, ByVal strName As String, ByVal strSection As String, ByVal booClear As Boolean)
        Dim strKey As String = If(strName = "", lstBox.Name, strName)
        Dim INTindex As Integer
        If booClear Then lstBox.Items.Clear()
        For INTindex = 0 To CInt(GetSetting(Application.ProductName, strSection, strKey & ".Count", "0")) - 1
            lstBox.Items.Add(GetSetting(Application.ProductName, strSection, strKey & "." & INTindex, ""))
        Next INTindex
    End Sub

    '---> Strings as display text <---
    ' Styles: "C" (\\ and \xHH, code points up to 255 only), "XML" (character references
    ' &#xHHHH;), "VBExpression" (quoted runs and ChrW(n) joined with " & ") and
    ' "VBExpressionCondensed" (joined with "&"). Graphic ASCII (! to ~) shows as itself, and so do
    ' blanks unless booConvertBlanks; with booConvertAll every character shows as an escape.

    Public Shared Function string2Display(ByVal strText As String, ByVal strStyle As String, ByVal booConvertBlanks As Boolean, ByVal booConvertAll As Boolean) As String
        Dim OBJout As New StringBuilder
        Dim booInRun As Boolean
        Dim booPlain As Boolean
        Dim strJoin As String = If(strStyle = "VBExpressionCondensed", "&", " & ")
        For Each chrChar As Char In strText
            booPlain = Not booConvertAll AndAlso ((chrChar > " "c AndAlso chrChar <= "~"c) OrElse (chrChar = " "c AndAlso Not booConvertBlanks))
            Select Case strStyle
                Case "C"
                    If AscW(chrChar) > 255 Then Throw New ArgumentException("The C style shows code points up to 255 only, not " & AscW(chrChar))
                    If booPlain And chrChar <> "\"c Then
                        OBJout.Append(chrChar)
                    ElseIf chrChar = "\"c And Not booConvertAll Then
                        OBJout.Append("\\")
                    Else
                        OBJout.Append("\x" & Hex(AscW(chrChar)).PadLeft(2, "0"c))
                    End If
                Case "XML"
                    If booPlain AndAlso "&<>""'".IndexOf(chrChar) < 0 Then
                        OBJout.Append(chrChar)
                    Else
                        OBJout.Append("&#x" & Hex(AscW(chrChar)).PadLeft(4, "0"c) & ";")
                    End If
                Case "VBExpression", "VBExpressionCondensed"
                    If booPlain Then
                        If Not booInRun Then OBJout.Append(If(OBJout.Length = 0, "", strJoin) & """")
                        OBJout.Append(If(chrChar = """"c, """""", chrChar))
                    Else
                        OBJout.Append(If(booInRun, """", "") & If(OBJout.Length = 0, "", strJoin) & "ChrW(" & AscW(chrChar) & ")")
                    End If
                    booInRun = booPlain
                Case Else
                    Throw New ArgumentException("Unknown display style " & strStyle)
            End Select
        Next chrChar
        If booInRun Then OBJout.Append("""")
        If OBJout.Length = 0 AndAlso strStyle.StartsWith("VB") Then OBJout.Append("""""")
        Return OBJout.ToString()
    End Function

    ''' <summary>
    ''' The string that display text stands for, in the style given or, for "Determine", the style
    ''' worked out from the text. booAllowVariable also reads \x with one hex digit and XML
    ''' references of any length (&amp;#xH...; or &amp;#N...;). Other backslashes and ampersands
    ''' are taken as they are.
    ''' </summary>
    Public Shared Function display2String(ByVal strText As String, ByVal strStyle As String, ByVal booAllowVariable As Boolean) As String
        Dim OBJout As New StringBuilder
        Dim INTindex As Integer
        Dim objMatch As System.Text.RegularExpressions.Match
        Dim strEscape As String
        Dim strVB As String
        If strStyle = "Determine" Then
            strVB = vbExpression2String(strText)
            If strVB IsNot Nothing Then Return strVB
            strStyle = If(strText.Contains("&#"), "XML", "C")
        End If
        Select Case strStyle
            Case "VBExpression", "VBExpressionCondensed"
                strVB = vbExpression2String(strText)
                If strVB Is Nothing Then Throw New ArgumentException("Not a Visual Basic expression of quoted strings and ChrW: " & strText)
                Return strVB
            Case "C"
                strEscape = If(booAllowVariable, "\G\\(\\|x[0-9A-Fa-f]{1,2})", "\G\\(\\|x[0-9A-Fa-f]{2})")
            Case "XML"
                strEscape = If(booAllowVariable, "\G&#(x[0-9A-Fa-f]+|[0-9]+);", "\G&#(x[0-9A-Fa-f]{4});")
            Case Else
                Throw New ArgumentException("Unknown display style " & strStyle)
        End Select
        Dim objEscape As New System.Text.RegularExpressions.Regex(strEscape)
        Do While INTindex < strText.Length
            objMatch = objEscape.Match(strText, INTindex)
            If Not objMatch.Success Then
                OBJout.Append(strText.Chars(INTindex))
                INTindex += 1
            Else
                With objMatch.Groups(1).Value
                    If .Equals("\") Then
                        OBJout.Append("\")
                    ElseIf .StartsWith("x") Then
                        OBJout.Append(Char.ConvertFromUtf32(Convert.ToInt32(.Substring(1), 16)))
                    Else
                        OBJout.Append(Char.ConvertFromUtf32(CInt(.ToString())))
                    End If
                End With
                INTindex += objMatch.Length
            End If
        Loop
        Return OBJout.ToString()
    End Function

    ''' <summary>The string a VB expression of quoted runs and ChrW(n) joined with & stands for; Nothing when it is none.</summary>
    Private Shared Function vbExpression2String(ByVal strText As String) As String
        Dim OBJout As New StringBuilder
        Dim objMatch As System.Text.RegularExpressions.Match = _
            System.Text.RegularExpressions.Regex.Match(strText, "^\s*(?:(?:""(?<run>(?:[^""]|"""")*)""|ChrW\((?<code>[0-9]+)\))\s*(?:&\s*|$))+$")
        If Not objMatch.Success Then Return Nothing
        Dim colParts As New SortedList(Of Integer, String)
        For Each objCapture As System.Text.RegularExpressions.Capture In objMatch.Groups("run").Captures
            colParts.Add(objCapture.Index, objCapture.Value.Replace("""""", """"))
        Next
        For Each objCapture As System.Text.RegularExpressions.Capture In objMatch.Groups("code").Captures
            colParts.Add(objCapture.Index, ChrW(CInt(objCapture.Value)))
        Next
        For Each strPart As String In colParts.Values
            OBJout.Append(strPart)
        Next
        Return OBJout.ToString()
    End Function

End Class
