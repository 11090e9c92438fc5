' Calls the utilities conversions directly: the escapes each display style writes, round trips
' through display2String, which escape lengths it accepts, object text round trips, and evaluate's
' result and failure.
Imports utilities

''' <summary>The conversions the forms rest on.</summary>
Public Class UtilitiesTests

    Private Shared ReadOnly STYLES() As String = {"C", "XML", "VBExpression", "VBExpressionCondensed"}

    <Fact>
    Public Sub EachStyleShowsItsEscapes()
        ' Holds a blank, a quote, a tab, an ampersand and a backslash, so each style's escaping
        ' rules show.
        Dim strIn As String = "a ""b" & vbTab & "&\"
        Assert.Equal("a ""b\x09&\\", utilities.utilities.string2Display(strIn, "C", False, False))
        ' booConvertBlanks turns the blank into \x20, while the quote and the ampersand stay plain
        ' in C style.
        Assert.Equal("a\x20""b\x09&\\", utilities.utilities.string2Display(strIn, "C", True, False))
        Assert.Equal("a &#x0022;b&#x0009;&#x0026;\", utilities.utilities.string2Display(strIn, "XML", False, False))
        Assert.Equal("""a """"b"" & ChrW(9) & ""&\""", utilities.utilities.string2Display(strIn, "VBExpression", False, False))
        ' Condensed joins parts with a bare &, and the converted blank splits the quoted run in
        ' two.
        Assert.Equal("""a""&ChrW(32)&""""""b""&ChrW(9)&""&\""", utilities.utilities.string2Display(strIn, "VBExpressionCondensed", True, False))
        Assert.Equal("""""", utilities.utilities.string2Display("", "VBExpression", False, False))
    End Sub

    <Fact>
    Public Sub EveryStyleComesBackUnchanged()
        Dim objRandom As New Random(7)
        For Each strStyle As String In STYLES
            For INTcase As Integer = 1 To 300
                ' C is held to 255 because string2Display throws above it; 16000 stays below the
                ' surrogate range that Char.ConvertFromUtf32 rejects when decoding.
                Dim strIn As String = randomString(objRandom, If(strStyle = "C", 255, 16000))
                For Each booBlanks As Boolean In {False, True}
                    ' Every tenth case sets booConvertAll, so fully escaped text is read back too.
                    Dim strShown As String = utilities.utilities.string2Display(strIn, strStyle, booBlanks, INTcase Mod 10 = 0)
                    Assert.Equal(strIn, utilities.utilities.display2String(strShown, strStyle, False))
                    Assert.Equal(strIn, utilities.utilities.display2String(strShown, strStyle, True))
                Next
            Next
        Next
    End Sub

    <Fact>
    Public Sub Display2StringReadsVariableLengthEscapesOnlyWhenAllowed()
        Assert.Equal(vbTab & "Z", utilities.utilities.display2String("\x9Z", "C", True))
        Assert.Equal("\x9Z", utilities.utilities.display2String("\x9Z", "C", False))
        ' With variable length allowed, a decimal reference and a short hex one are read: 65 and
        ' hex 42 give A and B.
        Assert.Equal("AB", utilities.utilities.display2String("&#65;&#x42;", "XML", True))
        Assert.Equal("&#65;", utilities.utilities.display2String("&#65;", "XML", False))
        ' Determine picks XML because the text contains &#, once vbExpression2String has returned
        ' Nothing for it.
        Assert.Equal("A", utilities.utilities.display2String("&#x0041;", "Determine", False))
        Assert.Equal("\A", utilities.utilities.display2String("\\A", "Determine", False))
        Assert.Throws(Of ArgumentException)(Function() utilities.utilities.display2String("""open", "VBExpression", False))
    End Sub

    <Fact>
    Public Sub ValueObjectsComeBackFromTheirText()
        For Each strText As String In {"42", "-7", "9876543210", "3.5", "True", """x """"y""", """c""c", "#1/7/2002 13:05:00#", "Nothing"}
            Assert.Equal(strText, utilities.utilities.object2String(utilities.utilities.string2Object(strText)))
        Next
        ' System.Byte(5) is resolved through Type.GetType and Convert.ChangeType, so the value
        ' comes back as a Byte rather than an Integer.
        Dim objByte As Object = utilities.utilities.string2Object(utilities.utilities.object2String(CByte(5), True))
        Assert.IsType(Of Byte)(objByte)
        Assert.Equal("System.Byte(5)", utilities.utilities.object2String(objByte, True))
        Assert.Equal("some words", utilities.utilities.string2ValueObject("some words"))
    End Sub

    <Fact>
    Public Sub EvaluateThrowsOnABadExpression()
        Assert.Equal("2", utilities.utilities.evaluate("1+1"))
        ' DataTable.Compute fails on the incomplete expression, and ThrowsAny accepts whatever
        ' exception type it raises.
        Assert.ThrowsAny(Of Exception)(Function() utilities.utilities.evaluate("1+"))
    End Sub

    Private Shared Function randomString(ByVal objRandom As Random, ByVal intMaxCode As Integer) As String
        Dim OBJbuilder As New System.Text.StringBuilder
        ' Next's upper bound is exclusive, so strings run from 0 to 64 characters; about 70% are
        ' printable ASCII and the rest are any code up to intMaxCode.
        For INTindex As Integer = 1 To objRandom.Next(0, 65)
            OBJbuilder.Append(ChrW(If(objRandom.NextDouble() < 0.7, objRandom.Next(32, 127), objRandom.Next(0, intMaxCode + 1))))
        Next
        Return OBJbuilder.ToString()
    End Function

End Class
