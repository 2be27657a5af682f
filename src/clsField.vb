''' <summary>
''' Holds one field's formatting settings. It only stores them and applies none, and no setter
''' checks its value, so a zero or negative length or a Nothing string is kept as given.
''' </summary>
Public Class clsField

    ' Name of the field.
    Private m_strName As String = ""

    ' Max number of characters.
    Private m_intMaxLength As Integer = 0

    ' Boolean of whether to pad the field.
    Private m_blnFill As Boolean = False

    ' Number of characters for pad value.
    Private m_intFillLength As Integer = 0

    ' Padding character.
    Private m_charFillChar As Short = Asc(" ")

    ' Integer value of the direction of the padding.
    Private m_intFillDirection As Integer = -1

    ' Boolean value of the whether to remove
    ' dashes from the string.
    Private m_blnRemoveDashes As Boolean = False

    ' Boolean value of the whether to remove
    ' spaces from the string.
    Private m_blnRemoveSpaces As Boolean = False

    ' Boolean value of the whether to remove
    ' leading zeros from the string.
    Private m_blnRemoveLeadingZeros As Boolean = False

    ' Boolean value of the whether to remove
    ' specific characters from the string.
    Private m_blnRemoveChars As Boolean = False

    ' Boolean value of the whether to replace
    ' occurences in the string.
    Private m_blnReplace As Boolean = False

    ' Character to be replaced.
    Private m_charOld As Short = Asc(" ")

    ' New character to replace the old.
    Private m_charNew As Short = Asc(" ")

    ' Boolean value of the whether this field
    ' should be split.
    Private m_blnIsSplit As Boolean = False

    ' Character to split the field
    Private m_charSplitDelimeter As Short = Asc("-")

    ' String of formats to be placed between splits.
    Private m_strFormatsBetweenSplits As String = "<9>"

    ' Boolean of whether this is the default field
    Private m_blnIsDefault As Boolean = False


    ''' <summary>
    ''' Only the default flag is set here. The name stays "" and every other setting keeps its
    ''' initializer, such as the space fill character and the "-" split delimiter.
    ''' </summary>
    Sub New(ByVal blnIsDefault As Boolean)

        m_blnIsDefault = blnIsDefault

    End Sub

    ''' <summary>
    ''' The name is stored as passed, so Nothing is not turned into "". The field is not the
    ''' default, and all formatting settings keep their initial values.
    ''' </summary>
    Sub New(ByVal strName As String)

        m_strName = strName

    End Sub

    ''' <summary>
    ''' Each argument is copied unchanged. The character arguments are Short codes, not Char values.
    ''' </summary>
    Sub New(ByVal strName As String, _
            ByVal intMaxlength As Integer, _
            ByVal blnFill As Boolean, _
            ByVal intFillLenth As Integer, _
            ByVal charFillChar As Short, _
            ByVal intFillDirection As Integer, _
            ByVal blnRemoveDashes As Boolean, _
            ByVal blnRemoveSpaces As Boolean, _
            ByVal blnRemoveLeadingZeros As Boolean, _
            ByVal blnRemoveChars As Boolean, _
            ByVal blnReplace As Boolean, _
            ByVal charOld As Short, _
            ByVal charNew As Short, _
            ByVal blnIsSplit As Boolean, _
            ByVal charSplitDelimeter As Short, _
            ByVal strFormatsBetweenSplits As String, _
            ByVal blnIsDefault As Boolean)

        m_strName = strName
        m_intMaxLength = intMaxlength
        m_blnFill = blnFill
        m_intFillLength = intFillLenth
        ' Characters are held as Short codes in the form Asc returns them. For example, Asc(" ")
        ' gives 32 and Asc("-") gives 45. Use Chr to turn a code back into a character.
        m_charFillChar = charFillChar
        m_intFillDirection = intFillDirection
        m_blnRemoveDashes = blnRemoveDashes
        m_blnRemoveSpaces = blnRemoveSpaces
        m_blnRemoveLeadingZeros = blnRemoveLeadingZeros
        m_blnRemoveChars = blnRemoveChars
        m_blnReplace = blnReplace
        m_charOld = charOld
        m_charNew = charNew
        m_blnIsSplit = blnIsSplit
        m_charSplitDelimeter = charSplitDelimeter
        m_strFormatsBetweenSplits = strFormatsBetweenSplits
        m_blnIsDefault = blnIsDefault

    End Sub


    Public Property Name() As String
        Get
            Return m_strName
        End Get
        Set(ByVal Value As String)
            m_strName = Value
        End Set
    End Property

    Public Property IsFill() As Boolean
        Get
            Return m_blnFill
        End Get
        Set(ByVal Value As Boolean)
            m_blnFill = Value
        End Set
    End Property

    Public Property MaxLength() As Integer
        Get
            Return m_intMaxLength
        End Get
        Set(ByVal Value As Integer)
            m_intMaxLength = Value
        End Set
    End Property

    Public Property FillLength() As Integer
        Get
            Return m_intFillLength
        End Get
        Set(ByVal Value As Integer)
            m_intFillLength = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter returns the numeric code, so callers must convert it before using it as text.
    ''' </summary>
    Public Property FillChar() As Short
        Get
            Return m_charFillChar
        End Get
        Set(ByVal Value As Short)
            m_charFillChar = Value
        End Set
    End Property

    ''' <summary>
    ''' This starts at -1 until it is set, and any Integer is accepted.
    ''' </summary>
    Public Property FillDirection() As Integer
        Get
            Return m_intFillDirection
        End Get
        Set(ByVal Value As Integer)
            m_intFillDirection = Value
        End Set
    End Property

    Public Property IsRemoveDashes() As Boolean
        Get
            Return m_blnRemoveDashes
        End Get
        Set(ByVal Value As Boolean)
            m_blnRemoveDashes = Value
        End Set
    End Property

    Public Property IsRemoveSpaces() As Boolean
        Get
            Return m_blnRemoveSpaces
        End Get
        Set(ByVal Value As Boolean)
            m_blnRemoveSpaces = Value
        End Set
    End Property

    Public Property IsRemoveLeadingZeros() As Boolean
        Get
            Return m_blnRemoveLeadingZeros
        End Get
        Set(ByVal Value As Boolean)
            m_blnRemoveLeadingZeros = Value
        End Set
    End Property

    Public Property IsRemoveChars() As Boolean
        Get
            Return m_blnRemoveChars
        End Get
        Set(ByVal Value As Boolean)
            m_blnRemoveChars = Value
        End Set
    End Property

    Public Property IsReplace() As Boolean
        Get
            Return m_blnReplace
        End Get
        Set(ByVal Value As Boolean)
            m_blnReplace = Value
        End Set
    End Property

    Public Property OldChar() As Short
        Get
            Return m_charOld
        End Get
        Set(ByVal Value As Short)
            m_charOld = Value
        End Set
    End Property

    Public Property NewChar() As Short
        Get
            Return m_charNew
        End Get
        Set(ByVal Value As Short)
            m_charNew = Value
        End Set
    End Property

    Public Property IsSplit() As Boolean
        Get
            Return m_blnIsSplit
        End Get
        Set(ByVal Value As Boolean)
            m_blnIsSplit = Value
        End Set
    End Property

    Public Property SplitDelimeter() As Short
        Get
            Return m_charSplitDelimeter
        End Get
        Set(ByVal Value As Short)
            m_charSplitDelimeter = Value
        End Set
    End Property

    ''' <summary>
    ''' This starts as "&lt;9&gt;". An empty string or Nothing is stored as given.
    ''' </summary>
    Public Property FormatsBetweenSplits() As String
        Get
            Return m_strFormatsBetweenSplits
        End Get
        Set(ByVal Value As String)
            m_strFormatsBetweenSplits = Value
        End Set
    End Property

    Public Property IsDefault() As Boolean
        Get
            Return m_blnIsDefault
        End Get
        Set(ByVal Value As Boolean)
            m_blnIsDefault = Value
        End Set
    End Property

End Class
