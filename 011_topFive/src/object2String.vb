Option Explicit On

Imports utilities.utilities

Public Class object2String

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Const STRESS_TEST_COUNT As Integer = 1000
    Const MAX_TEST_STRING_LENGTH As Integer = 64

    Private OBJobject2StringTestObject As New object2StringTestObject
    Private OBJstringBuilderTestObject As New System.Text.StringBuilder

    Private OBJregExTestObject As New System.Text.RegularExpressions.Regex(commonRegularExpressions.FindNumber)

    Private OBJutilities As utilities.utilities

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click

        'Save form parameters to the registry
        form2Registry()

        'Make the form invisible
        Me.Hide()

    End Sub

    Private Sub cmdForm2Registry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdForm2Registry.Click
        'Save form parameters to the registry
        form2Registry()
    End Sub


    Private Sub cmdObject2String_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdObject2String.Click
        testObject2String()
    End Sub

    Private Sub cmdRegistry2Form_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRegistry2Form.Click
        registry2Form()
    End Sub

    Private Sub lstObject_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lstReferenceObjects.SelectedIndexChanged
        ' The list item text is passed as the description, so object2String_ treats this as a
        ' reference object and does not verify it.
        txtValueObject.Text = object2String_(getReferenceObject(lstReferenceObjects.Items(lstReferenceObjects.SelectedIndex)), lstReferenceObjects.Items(lstReferenceObjects.SelectedIndex))
    End Sub

    Private Sub lstPreviousValues_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lstPreviousValues.SelectedIndexChanged
        txtValueObject.Text = lstPreviousValues.Items(lstPreviousValues.SelectedIndex)
    End Sub

    Private Sub object2String_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Set the form's with and height based on componment sizes and positions
        Me.Width = (lstPreviousValues.Location.X + lstPreviousValues.Size.Width + 16)
        ' With the designer layout this gives 360+240+16 = 616 wide and 72+186+32 = 290 high.
        Me.Height = (lstPreviousValues.Location.Y + lstPreviousValues.Size.Height + 32)

        'add the values to the reference list box
        lstReferenceObjects.Items.Add("object2StringTest")
        lstReferenceObjects.Items.Add("StringBuilder")
        lstReferenceObjects.Items.Add("RegEx")

        ' The form is shown half transparent and repainted so it is visible while the registry
        ' restore runs. Opacity goes back to 1 once the restore ends.
        Opacity = 0.5

        lblStatus.Text = "Initializing"
        Me.Visible = True
        Me.Refresh()

        'Restore controls to their last value
        registry2Form()

        lblStatus.Text = ""
        Opacity = 1

    End Sub

    'PROCEDURE:     extendValueListBox
    'inputs:        strValue - the new value to be added to the listbox for registry save
    'DESCRIPTION:   This procedure first checks to see if the value is already in the listbox
    '               If it isn't it adds it. The registry save and restore work off of listbox values
    '               so a value has to be listed in the listbox before it can be saved in the registry.
    '               This procedure extends the ListBox
    Private Sub extendValueListBox(ByVal strValue As String)
        Dim INTindex%

        With lstPreviousValues

            For INTindex = 0 To .Items.Count - 1
                If txtValueObject.Text = .Items(INTindex) Then
                    Exit For
                End If
            Next INTindex 'check for uniqueness

            ' After a full pass with no match the For counter ends at Items.Count, so this test
            ' only adds new text. For example, with 3 items and no match INTindex is 3, while a
            ' match exits early with a smaller index.
            If INTindex = .Items.Count Then
                .Items.Add(txtValueObject.Text)
            End If

        End With
    End Sub

    'Save this form's setings to the registry
    Private Sub form2Registry()
        Try
            SaveSetting(Application.ProductName, Me.Name, txtValueObject.Name, txtValueObject.Text)
            SaveSetting(Application.ProductName, Me.Name, txtValueObject.Name, txtValueObject.Text)
            ' Checked is stored as text for registry2Form to read back with CBool.
            SaveSetting(Application.ProductName, Me.Name, chkOptionsDeco.Name, chkOptionsDeco.Checked())
            SaveSetting(Application.ProductName, Me.Name, chkValueObjectVerify.Name, chkValueObjectVerify.Checked())

        Catch
            'No registry settings to save in these cases
            'Do nothing
        End Try

        'Save the listboxes to the registry
        OBJutilities.listBox2Registry(lstPreviousValues, "", Me.Name)

    End Sub

    ''' <summary>
    ''' These Case strings must match the items added to lstReferenceObjects on load, or the lookup
    ''' falls through to the error branch.
    ''' </summary>
    Private Function getReferenceObject(ByVal strDesc As String) As Object
        Select Case strDesc
            Case "object2StringTest"
                getReferenceObject = OBJobject2StringTestObject
            Case "StringBuilder"
                getReferenceObject = OBJstringBuilderTestObject
            Case "RegEx"
                getReferenceObject = OBJregExTestObject
            Case Else
                errorHandler("Internal programming error: unexpected object description", "getReferenceObject", Me.Name)
                getReferenceObject = Nothing
        End Select
    End Function

    ''' <summary>
    ''' An empty description marks a value object, so verification applies when it is checked.
    ''' </summary>
    Private Function object2String_(ByVal objObject As Object) As String
        Return object2String_(objObject, "")
    End Function

    Private Function object2String_(ByVal objObject As Object, ByVal strReferenceObjectDesc As String) As String
        Dim BOLok As Boolean
        Dim strStringObject As String

        ' The converted string is the return value even when verification is skipped or the Exit
        ' Function paths are taken.
        object2String_ = utilities.utilities.object2String(objObject, chkOptionsDeco.Checked)

        If Not chkValueObjectVerify.Checked Then
            Exit Function
        End If

        'Return and warning on an attempt to verify a reference object
        If strReferenceObjectDesc <> "" Then
            MsgBox("This object2String conversion was not verified" & vbCrLf & vbCrLf & "You requested conversion verification but the object is a reference object.")
            Exit Function
        End If

        'Check that this value object converts successfully to a string and back to the same as the original.

        strStringObject = string2Object(object2String_)
        ' The original value is compared with the string that string2Object returns for its
        ' converted form.
        BOLok = (objObject = strStringObject)

        MsgBox("In an object2String conversion of a value object, with verification in effect, the value " & vbCrLf & vbCrLf & objObject & vbCrLf & vbCrLf & " was converted to the string " & vbCrLf & vbCrLf & object2String_ & vbCrLf & vbCrLf & "This string converts back to this object: " & vbCrLf & vbCrLf & strStringObject & vbCrLf & vbCrLf & "For all value objects, object2String(string2Object(value)) has to equal the original string form of the value.  " & IIf(BOLok, "Here this relation holds.", "Here and owing to a probable bug in either object2String or string2Object this relation does not hold."))


    End Function


    'PROCEDURE:     randomValue
    'PURPOSE:       Return a random value that can be converted to a string
    Private Function randomValue() As Object
        Dim STRchars$
        Dim OBJstringBuilderV As System.Text.StringBuilder
        Dim INTindex%

        STRchars = utilities.utilities.asciiCharsetEnum2String(utilities.utilities.ENUasciiCharset.charsetKeyboard)

        If Rnd() > 0.25 Then

            'In 75% of the cases produce a random character value
            OBJstringBuilderV = New System.Text.StringBuilder

            ' The loop limit is rounded once at the start, giving 0 to 64 characters. A limit of 0
            ' runs no passes and returns an empty string.
            For INTindex = 1 To Rnd() * MAX_TEST_STRING_LENGTH
                'In 10% of the cases pick a random unicode char,
                '  in about 9% a random 8-bit character
                '  and otherwise a random keyboard character
                If Rnd() < 0.1 Then
                    ' Rnd() is below 1, so the code points stay within 0 to 16000.
                    OBJstringBuilderV.Append(ChrW(Rnd() * 16000))
                ElseIf Rnd() <= 0.1 Then
                    OBJstringBuilderV.Append(ChrW(Rnd() * 255))
                Else
                    ' Mid is 1-based, hence the +1 on the rounded index.
                    OBJstringBuilderV.Append(Mid(STRchars, Math.Min(255, CInt(Rnd() * Len(STRchars)) + 1), 1))
                End If
            Next INTindex

            Return OBJstringBuilderV.ToString()
        End If

        ' CInt rounds Rnd()*4 to 0..4, so cases 1 to 3 each come up about 25% of the time and
        ' cases 0 and 4 only about 12.5%.
        Select Case CInt(Rnd() * 4)
            'byte - random byte
            Case 0 : Return CByte(Rnd() * 255)
            'short - random short integer
            Case 1 : Return CShort(-32768 + Rnd() * 65535)
            'integer - random integer
            Case 2 : Return CInt(-2147483648.0 + Rnd() * 4294967295.0) 'random 4 billion values and start at -2147483648
            'long - rounded random value
            Case 3 : Return CLng(Rnd())
            'single - random number
            Case 4 : Return Rnd()
        End Select

    End Function


    'Load this form's setings from the registry
    Private Sub registry2Form()

        Try
            txtValueObject.Text = GetSetting(Application.ProductName, Me.Name, txtValueObject.Name, "")
            txtValueObject.Text = GetSetting(Application.ProductName, Me.Name, txtValueObject.Name, "")
            ' Checked was saved as "True" or "False" text, which CBool reads back. A stored value
            ' CBool cannot read throws, and the Catch then skips every setting after it.
            chkOptionsDeco.Checked = CBool(GetSetting(Application.ProductName, Me.Name, chkOptionsDeco.Name, "False"))
            chkValueObjectVerify.Checked = CBool(GetSetting(Application.ProductName, Me.Name, chkValueObjectVerify.Name, "False"))

        Catch
            'No registry settings to restore in these cases
            'Do nothing
        End Try

        'Load the listboxes from the registry
        OBJutilities.registry2ListBox(lstPreviousValues, "", Me.Name, True)

    End Sub

    'PROCEDURE:     stressTest
    Private Sub stressTest()
        Dim INTstressCount%
        Dim INTstressCounter%
        Dim DATstartTime As Date
        Dim SIZstepTest As Size

        'Initialize test
        DATstartTime = Nothing
        ' The height stays fixed at the bar's height and only the width changes per test.
        SIZstepTest = New Size(0, lblProgressBar.Size.Height)
        'the progress bar starts with width 0 and grows with each test

        ' Check the stringToObject function
        ' Call stringToObject with random parameter values of random length
        ' Principal function tested by other tests

        DATstartTime = Now

        'Test many times
        For INTstressCounter = 1 To STRESS_TEST_COUNT

            'display how far we are along into the test
            lblStatus.Text = "Stress test at test " & INTstressCounter & " of " & STRESS_TEST_COUNT & ": " & Math.Round(INTstressCounter / STRESS_TEST_COUNT * 100, 2) & "% complete"
            lblStatus.Refresh()

            'resize the horizontal progress bar
            SIZstepTest.Width = utilities.utilities.histogram(INTstressCounter, 0, lblStatus.Size.Width, 0, STRESS_TEST_COUNT)
            With lblProgressBar
                .Size = SIZstepTest
                .Visible = True
                .Refresh()
            End With

            'Test a lot of random values
            If Rnd() < 0.5 Then
                ' With 3 items this rounds to an index of 0 to 2. Setting SelectedIndex raises
                ' SelectedIndexChanged, which writes the reference object's string into
                ' txtValueObject.
                lstReferenceObjects.SelectedIndex = Rnd() * (lstReferenceObjects.Items.Count - 1)
            Else
                txtValueObject.Text = "Value object " & utilities.utilities.object2String(randomValue)
            End If

            'count the executed tests
            INTstressCount = INTstressCount + 1

        Next INTstressCounter

        'Display a summary message
        lblStatus.Text = INTstressCount & " stress test(s) were executed and took about " & Math.Round(Math.Abs(DATstartTime.Subtract(Now).TotalSeconds), 2) & " second(s)"
        lblProgressBar.Visible = False

    End Sub

    'PROCEDURE:     testObject2String
    'PURPOSE:       Convert the text of the Value Object to a value object and back to a string
    'Effects:       Adds the text to the previous values and replaces it with the converted string
    Private Sub testObject2String()
        extendValueListBox(txtValueObject.Text)
        ' The typed text is added to the previous values before it is overwritten by its converted
        ' string, so this order keeps the original input.
        txtValueObject.Text = object2String_(string2ValueObject(txtValueObject.Text))
    End Sub


#Region "Reference objects"


    ''' <summary>
    ''' ToString always returns the same constant text, whatever the name.
    ''' </summary>
    Friend Class object2StringTestObject

        'a simple class that prints its name and other properties into a string
        'avoids VB's string concatenation of STRtemp + value when value is an object

        'The name is unique for each inastance of the class
        '  NOTE: shared variable status
        Private Shared INTsequence As Integer
        Private STRname As String


        '---> PROPERTIES <---
        'one string property for now
        Public Property Name() As String
            Get
                Return Me.STRname
            End Get
            Set(ByVal Value As String)
                Me.STRname = Value
            End Set
        End Property

        'must specify the keyword Overrides because ToString is defined in
        'Object, the class that is at the root of all classes
        Public Overrides Function ToString() As String
            'put code here to structure the string into any structure you want
            Return "ToString value"
        End Function

        Public Sub New() 'Me pointer is  reference to the instance of this class

            'Initialize the class properties
            'INTsequence is shared across all instances of object2StringTestObject

            INTsequence += 1
            ' INTsequence is Shared, so every new instance gets the next number in its name.
            Me.Name = "object2StringTest" & utilities.utilities.align(INTsequence, 4, utilities.utilities.ENUalign.alwaysZeroed, "0") & Now

        End Sub

    End Class

#End Region


End Class
