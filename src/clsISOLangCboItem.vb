' Wraps a language as a combo-box entry, holding the clsISOLang and a caption. ToString shows the
' caption with its first letter capitalized, and that same text is the SortValue used by
' ISortedArrayItem. Captions come from clsLanguage or from clsLangInfo names, with fixed captions
' for the formal and informal German variants when the item is for the user interface. The four
' persistence members only call UnexpectedCase and never read or write a stream.
Option Strict On
Option Explicit On

Imports System.IO
Friend Class clsISOLangCboItem
    Implements ISortedArrayItem(Of String)

    Private mISOLang As clsISOLang
    Private mstrCaption As String
    Private meintPurpose As clsISOLangCboItem.menuPurpose
    ''' <summary>
    ''' False only when Initialize found no language info and used the raw code as the caption.
    ''' </summary>
    Private mblnLangNameFound As Boolean

    Friend Enum menuPurpose
        UserInterface = 0
        Other
    End Enum

    ''' <summary>
    ''' Leaves every field unset, so ISOLang is Nothing and ToString returns an empty string.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Takes the caption from vLanguage as it is and always flags the name as found.
    ''' </summary>
    Friend Sub New(ByVal vLanguage As clsLanguage, _
                   ByVal veintPurpose As clsISOLangCboItem.menuPurpose)
        mISOLang = vLanguage.ISOLang
        mstrCaption = vLanguage.Caption
        meintPurpose = veintPurpose
        mblnLangNameFound = True
    End Sub

    Friend Sub New(ByVal vLangInfo As clsLangInfo, _
                   ByVal veintDisplayLang As clsLangInfo.menuDisplayLang, _
                   ByVal veintPurpose As clsISOLangCboItem.menuPurpose)
        Initialize(vLangInfo, vLangInfo.mISOLang, veintDisplayLang, veintPurpose)
    End Sub

    ''' <summary>
    ''' Looks up language info in vLangInfos. The result may be Nothing, which Initialize handles
    ''' for items that are not German UI items.
    ''' </summary>
    Friend Sub New(ByVal vISOLang As clsISOLang, _
                   ByVal veintDisplayLang As clsLangInfo.menuDisplayLang, _
                   ByVal veintPurpose As clsISOLangCboItem.menuPurpose, _
                   ByVal vLangInfos As clsLangInfos)
        Initialize(vLangInfos.LangInfo(vISOLang, True), vISOLang, veintDisplayLang, veintPurpose)
    End Sub

    Private Sub Initialize(ByVal vLangInfo As clsLangInfo, _
                           ByVal vISOLang As clsISOLang, _
                           ByVal veintDisplayLang As clsLangInfo.menuDisplayLang, _
                           ByVal veintPurpose As clsISOLangCboItem.menuPurpose)

        mISOLang = vISOLang
        meintPurpose = veintPurpose

        ' German is matched ignoring the suffix, so UI items for any "deu" variant take this
        ' branch. Plain "deu", without a formal or informal suffix, is reported and falls back to
        ' the name from the language info.
        If veintPurpose = menuPurpose.UserInterface AndAlso vISOLang.IsEqual(clsISOLang.German, False) Then
            If vISOLang.HasAddOnInformal Then
                mstrCaption = Ty("Deutsch (Anrede 'du')§§§§")
            ElseIf vISOLang.HasAddOnFormal Then
                mstrCaption = Ty("Deutsch (Anrede 'Sie')§§§§")
            Else
                UnexpectedCase("")
                mstrCaption = vLangInfo.FirstName(veintDisplayLang, True)
            End If
            mblnLangNameFound = True
        Else
            ' Without language info, the caption is the code with its suffix, such as "arc", and
            ' LangNameFound is False.
            If vLangInfo Is Nothing Then
                UnexpectedCase("")
                mstrCaption = vISOLang.Code(True)
                mblnLangNameFound = False
            Else
                mstrCaption = vLangInfo.FirstName(veintDisplayLang, True)
                mblnLangNameFound = True
            End If
        End If

    End Sub


    ''' <summary>
    ''' Reading returns the capitalized ToString form, while writing stores the raw caption, so
    ''' setting "latin" reads back as "Latin".
    ''' </summary>
    Public Property SortValue() As String Implements ISortedArrayItem(Of String).SortValue
        Get
            Return ToString()
        End Get
        Set(ByVal value As String)
            mstrCaption = value
        End Set
    End Property

    ''' <summary>
    ''' Left$ and Mid$ are 1-based, so "english" becomes "E" &amp; "nglish" = "English".
    ''' </summary>
    Public Overrides Function ToString() As String
        If String.IsNullOrEmpty(mstrCaption) Then
            Return ""
        Else
            Return UCase(Left$(mstrCaption, 1)) & Mid$(mstrCaption, 2)
        End If
    End Function

    Friend ReadOnly Property ISOLang() As clsISOLang
        Get
            Return mISOLang
        End Get
    End Property

    Friend ReadOnly Property LangNameFound() As Boolean
        Get
            Return mblnLangNameFound
        End Get
    End Property

    Private Sub Save(ByVal swr As System.IO.StreamWriter) _
        Implements ISortedArrayItem(Of String).Save
        UnexpectedCase("")
    End Sub

    Private Sub Load(ByVal srd As System.IO.StreamReader, _
                     ByVal vintFileVersion As Integer) _
                     Implements ISortedArrayItem(Of String).Load
        UnexpectedCase("")
    End Sub

    Private Sub Save(ByVal bwr As System.IO.BinaryWriter) _
            Implements ISortedArrayItem(Of String).Save
        UnexpectedCase("")
    End Sub

    Private Sub Load(ByVal brd As System.IO.BinaryReader, _
                     ByVal vintFileVersion As Integer) _
                     Implements ISortedArrayItem(Of String).Load
        UnexpectedCase("")
    End Sub

End Class
