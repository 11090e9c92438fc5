''' <summary>
''' Utility class containing regular expressions.
''' </summary>
Friend Class commonRegularExpressions

#Region "Numbers"

    ''' <summary>
    ''' The explicit digit class keeps matches to ASCII 0-9, where .NET \d would also accept other
    ''' Unicode digits. At least one digit must come before a point, so ".5" yields only "5".
    ''' </summary>
    Private Const REGEX_FIND_NUMBER As String = _
        "(\+|\-){0,1}([0123456789])+(\.([0123456789])+){0,1}((E|e)(\+|\-){0,1}([0123456789])+){0,1}"
    ''' <summary>
    ''' The doubled quotes give the regex \"[^\"]\", so it matches exactly three characters: a
    ''' quote, one non-quote character, and a quote. For example, "a" matches and "ab" does not.
    ''' </summary>
    Private Const REGEX_FIND_QUOTED_STRING As String = "\""[^\""]"""
    Private Const REGEX_FIND_SIGNED_INTEGER As String = "(\+|\-){0,1}([0123456789])+"
    Private Const REGEX_FIND_UNSIGNED_INTEGER As String = "([0123456789])+"
    ''' <summary>
    ''' The whole group is optional, so this can match an empty string.
    ''' </summary>
    Private Const REGEX_FIND_USA_PHONE_AREACODE As String = "(\([0123456789]{3}\)){0,1}"
    Private Const REGEX_FIND_USA_PHONE_EXCHANGE As String = "([0123456789]){3}"
    ''' <summary>
    ''' A lone "x" matches, and "x12345" yields only "x1234".
    ''' </summary>
    Private Const REGEX_FIND_USA_PHONE_EXTENSION As String = "((x|X)[0123456789]{0,4}){0,1}"
    Private Const REGEX_FIND_USA_PHONE_SUFFIX As String = "([0123456789]){4}"
    ''' <summary>
    ''' One sequence: area code, then up to two spaces, a slash or a dash, exchange, then up to two
    ''' spaces or a dash, suffix, and an optional extension after up to two spaces.
    ''' </summary>
    Private Const REGEX_FIND_USA_PHONE As String = REGEX_FIND_USA_PHONE_AREACODE + "([ ]{0,2}|" + _
                                                   "\/|" + _
                                                   "\-)" + REGEX_FIND_USA_PHONE_EXCHANGE + "([ ]{0,2}|" + _
                                                   "\-)" + REGEX_FIND_USA_PHONE_SUFFIX + "[ ]{0,2}" + _
                                                       REGEX_FIND_USA_PHONE_EXTENSION
    ''' <summary>
    ''' Each dash is optional on its own, so "123-456789" matches as well. The pattern is unanchored
    ''' and can match nine digits inside a longer run.
    ''' </summary>
    Private Const REGEX_FIND_USA_SOCIALSECURITY As String = "[0123456789]{3}[\-]{0,1}[0123456789]{2}[\-]{0,1}[0123456789]{4}"
    ''' <summary>
    ''' The keyword and identifier classes hold only uppercase letters, so matching is
    ''' case-sensitive unless the text is uppercased or IgnoreCase is used. Without Multiline, ^
    ''' matches only at the start of input, and \x0D\x0A (CR LF) finds the later lines.
    ''' </summary>
    Private Const REGEX_FIND_VB_PROCEDUREHEADER As String = "((\x0D\x0A|^)" + _
                                                            "[ ]*(PUBLIC|PRIVATE|FRIEND){0,1}" + _
                                                            "[ _ABCDEFGHIJKLMNOPQRSTUVWXYZ0123456789]+" + _
                                                            "(SUB|FUNCTION|PROPERTY)[ ]*" + _
                                                            "[_ABCDEFGHIJKLMNOPQRSTUVWXYZ0123456789]+)"
    ''' <summary>
    ''' This list holds ASCII letters, digits and underscore only.
    ''' </summary>
    Private Const REGEX_VBID_CHARACTERS As String = "_ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz0123456789"
    Private Const REGEX_FIND_VBID As String = "[" + REGEX_VBID_CHARACTERS + "]+"
    ''' <summary>
    ''' This is built from the signed-integer pattern, so it equals REGEX_SIGNED_INTEGER, and "3.14"
    ''' or "1e5" fail here.
    ''' </summary>
    Private Const REGEX_NUMBER As String = "^" + REGEX_FIND_SIGNED_INTEGER + "$"
    Private Const REGEX_QUOTED_STRING As String = "^" + REGEX_FIND_QUOTED_STRING + "$"
    Private Const REGEX_SIGNED_INTEGER As String = "^" + REGEX_FIND_SIGNED_INTEGER + "$"
    Private Const REGEX_UNSIGNED_INTEGER As String = "^" + REGEX_FIND_UNSIGNED_INTEGER + "$"
    ''' <summary>
    ''' \x22 is the double quote. The match stops at the first inner quote, so "a""b" yields "a" and
    ''' "b" as two matches, and "" matches an empty literal.
    ''' </summary>
    Private Const REGEX_VBSTRING As String = "\x22[^\x22]*\x22"
#End Region
#Region "Numbers"

    ''' <summary>
    ''' Signed or unsigned integer (eg, 10) or real (3.14 or 1.95e15).
    ''' </summary>
    ''' <remarks>
    ''' [(+|-)] unsigned [. unsigned] [(e||E) [(+|-)] unsigned]
    ''' </remarks>
    Public Shared ReadOnly Property FindNumber() As String
        Get
            Return REGEX_FIND_NUMBER
        End Get
    End Property

    ''' <summary>
    ''' Quoted string holding a single character that is not a quote.
    ''' </summary>
    ''' <remarks>
    ''' (" [non quote] ")
    ''' </remarks>
    Public Shared ReadOnly Property FindQuotedString() As String
        Get
            Return REGEX_FIND_QUOTED_STRING
        End Get
    End Property

    ''' <summary>
    ''' Signed integer.
    ''' </summary>
    ''' <remarks>
    ''' (±) unsigned
    ''' </remarks>
    Public Shared ReadOnly Property FindSignedInteger() As String
        Get
            Return REGEX_FIND_SIGNED_INTEGER
        End Get
    End Property

    ''' <summary>
    ''' Unsigned integer.
    ''' </summary>
    ''' <remarks>
    ''' (digit)+
    ''' </remarks>
    Public Shared ReadOnly Property FindUnsignedInteger() As String
        Get
            Return REGEX_FIND_UNSIGNED_INTEGER
        End Get
    End Property

    ''' <summary>
    ''' USA phone. Follows (300) 301-5551 x1234
    ''' </summary>
    ''' <remarks>
    ''' [areacode] ([spaces] || / || -) exchange ([spaces] || -) suffix [spaces] [extension]
    ''' </remarks>
    Public Shared ReadOnly Property FindUSAphone() As String
        Get
            Return REGEX_FIND_USA_PHONE
        End Get
    End Property

    ''' <summary>
    ''' USA phone area code in parens (optional). Follows ([300])
    ''' </summary>
    ''' <remarks>
    ''' [( areacode )]
    ''' </remarks>
    Public Shared ReadOnly Property FindUSAphoneAreaCode() As String
        Get
            Return REGEX_FIND_USA_PHONE_AREACODE
        End Get
    End Property

    ''' <summary>
    ''' USA phone exchange prefix. Follows [301]-5551 x9999
    ''' </summary>
    ''' <remarks>
    ''' ([digit] [digit] digit)
    ''' </remarks>
    Public Shared ReadOnly Property FindUSAphoneExchange() As String
        Get
            Return REGEX_FIND_USA_PHONE_EXCHANGE
        End Get
    End Property

    ''' <summary>
    ''' USA phone extension in format x, X, optional through 4 digits. Follows [301]-5551 (x9999)
    ''' </summary>
    ''' <remarks>
    ''' [(x||X) [digit] [digit] [digit] [digit]]
    ''' </remarks>
    Public Shared ReadOnly Property FindUSAphoneExtension() As String
        Get
            Return REGEX_FIND_USA_PHONE_EXTENSION
        End Get
    End Property

    ''' <summary>
    ''' USA phone four digit suffix.
    ''' </summary>
    ''' <remarks>
    ''' ([digit] [digit] [digit] digit)
    ''' </remarks>
    Public Shared ReadOnly Property FindUSAphoneSuffix() As String
        Get
            Return REGEX_FIND_USA_PHONE_SUFFIX
        End Get
    End Property

    ''' <summary>
    ''' USA Social Security Number either as 123-45-6789 or 123456789.
    ''' </summary>
    ''' <remarks>
    ''' ([digit] [digit] digit) [-] ([digit] digit) [-] ([digit] [digit] [digit] digit).
    ''' </remarks>
    Public Shared ReadOnly Property FindUSAsocialSecurity() As String
        Get
            Return REGEX_FIND_USA_SOCIALSECURITY
        End Get
    End Property

    ''' <summary>
    ''' VB id.
    ''' </summary>
    ''' <remarks>
    ''' (letter||underscore||digit)+
    ''' </remarks>
    Public Shared ReadOnly Property FindVBid() As String
        Get
            Return REGEX_FIND_VBID
        End Get
    End Property

    ''' <summary>
    ''' String containing visual basic procedure header record.
    ''' </summary>
    ''' <remarks>
    ''' ([CrLf||beginning]
    '''  [spaces]*
    '''  [PUBLIC||PRIVATE||FRIEND]_id
    '''  (SUB||FUNCTION||PROPERTY)
    '''  (_id))
    ''' </remarks>
    Public Shared ReadOnly Property FindVBprocedureHeader() As String
        Get
            Return REGEX_FIND_VB_PROCEDUREHEADER
        End Get
    End Property

    ''' <summary>
    ''' Exact match of a signed or unsigned integer.
    ''' </summary>
    ''' <remarks>
    ''' ^([+||-](digit+))$
    ''' </remarks>
    Public Shared ReadOnly Property Number() As String
        Get
            Return REGEX_NUMBER
        End Get
    End Property

    ''' <summary>
    ''' Regular expression exact matching a quoted string holding a single character that is not a quote.
    ''' </summary>
    ''' <remarks>
    ''' ^(" [non quote] ")$
    ''' </remarks>
    Public Shared ReadOnly Property QuotedString() As String
        Get
            Return REGEX_QUOTED_STRING
        End Get
    End Property

    ''' <summary>
    ''' Signed integer.
    ''' </summary>
    ''' <remarks>
    ''' ^((+||-)(digit+))$
    ''' </remarks>
    Public Shared ReadOnly Property SignedInteger() As String
        Get
            Return REGEX_SIGNED_INTEGER
        End Get
    End Property

    ''' <summary>
    ''' Unsigned integer.
    ''' </summary>
    ''' <remarks>
    ''' ^((digit+))$
    ''' </remarks>
    Public Shared ReadOnly Property UnsignedInteger() As String
        Get
            Return REGEX_UNSIGNED_INTEGER
        End Get
    End Property

    ''' <summary>
    ''' Characters allowed in a VB id, as a string.
    ''' </summary>
    ''' <remarks>
    ''' "_ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz0123456789"
    ''' </remarks>
    Public Shared ReadOnly Property VBidCharacters() As String
        Get
            Return REGEX_VBID_CHARACTERS
        End Get
    End Property

    ''' <summary>
    ''' String, with begin and end quote.
    ''' </summary>
    ''' <remarks>
    ''' ("[non quote]*")
    ''' </remarks>
    Public Shared ReadOnly Property VBstring() As String
        Get
            Return REGEX_VBSTRING
        End Get
    End Property

#End Region

End Class
