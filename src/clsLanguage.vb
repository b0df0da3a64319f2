' Represents a language as a caption plus an ISO language, sortable by caption through
' ISortedArrayItem and stored either as two text lines or as two binary strings. Constructors
' either take a caption and resolve the ISO through clsLangInfos, or take an ISO and look up the
' caption in a chosen display language. CaptionTranslated and SpecialChar callers use the ISO
' side, while sorting and ToString use the caption. Text Load handles older files that stored only
' the caption by deriving the ISO from it.
Option Strict On
Option Explicit On
Option Infer Off

Friend Class clsLanguage
    Implements ISortedArrayItem(Of String)

	Private mstrCaption As String
	Private mISOLang As clsISOLang

    Public Sub New()

    End Sub

	''' <summary>
	''' Builds a new clsISOLang from the model's rather than sharing the model's object.
	''' </summary>
	Friend Sub New(ByVal vModel As clsLanguage)
		mstrCaption = vModel.mstrCaption
		mISOLang = New clsISOLang(vModel.mISOLang)
	End Sub

	Friend Sub New(ByVal vstrCaption As String, ByVal vstrISOCode As String)
		mstrCaption = vstrCaption
		mISOLang = New clsISOLang(vstrISOCode)
	End Sub

	Friend Sub New(ByVal vstrCaption As String, ByVal vLangInfos As clsLangInfos)
		mstrCaption = vstrCaption
		mISOLang = vLangInfos.ISOLang(mstrCaption)
	End Sub

	Friend Sub New(ByVal vISOLang As clsISOLang, ByVal vLangInfos As clsLangInfos, ByVal veintDisplayLang As clsLangInfo.menuDisplayLang, ByVal vblnEnglishIfEmpty As Boolean)
		mISOLang = vISOLang
		mstrCaption = vLangInfos.FirstName(vISOLang, veintDisplayLang, vblnEnglishIfEmpty)
	End Sub

	Friend Sub New(ByVal vstrISOCode As String, ByVal vLangInfos As clsLangInfos, ByVal veintDisplayLang As clsLangInfo.menuDisplayLang, ByVal vblnEnglishIfEmpty As Boolean)
		mISOLang = New clsISOLang(vstrISOCode)
		mstrCaption = vLangInfos.FirstName(mISOLang, veintDisplayLang, vblnEnglishIfEmpty)
	End Sub

	Friend Sub New(ByVal vstrCaption As String, ByVal vISOLang As clsISOLang)
		mstrCaption = vstrCaption
		mISOLang = vISOLang
	End Sub


    Friend Sub New(ByVal vsrdNN As System.IO.StreamReader, ByVal vintFileVersion As Integer)
        Load(vsrdNN, vintFileVersion)
    End Sub

    Friend Sub New(ByVal vbrdNN As System.IO.BinaryReader, ByVal vintFileVersion As Integer)
        Load(vbrdNN, vintFileVersion)
    End Sub

    ''' <summary>
    ''' The caption is the sort key, so setting it also renames the language.
    ''' </summary>
    Public Property SortValue As String Implements ISortedArrayItem(Of String).SortValue
        Get
            Return mstrCaption
        End Get
        Set(value As String)
            mstrCaption = value
        End Set
    End Property

    Public Overrides Function ToString() As String
        Return mstrCaption
    End Function
    Friend Function TrainFilePrefix() As String
        ' Left returns the whole caption when it is shorter than three characters.
        Return Left(mstrCaption, 3)
    End Function

	Friend ReadOnly Property Caption() As String
		Get
			Caption = mstrCaption
		End Get
	End Property

	''' <summary>
	''' Falls back to the stored caption when no translated name exists, so the result is empty only
	''' if the caption is too.
	''' </summary>
	Default Friend ReadOnly Property CaptionTranslated(ByVal veintDisplayLang As clsLangInfo.menuDisplayLang, ByVal vblnEnglishIfEmpty As Boolean) As String
		Get
			CaptionTranslated = gLangInfos.FirstName(mISOLang, veintDisplayLang, vblnEnglishIfEmpty)
			If String.IsNullOrEmpty(CaptionTranslated) Then CaptionTranslated = mstrCaption
		End Get
	End Property

	Friend ReadOnly Property ISOLang() As clsISOLang
		Get
			ISOLang = mISOLang
		End Get
	End Property

	''' <summary>
	''' The captions must match first. Two missing ISOs count as equal, one missing counts as
	''' unequal, and otherwise the ISOs are compared. Exit Function returns the default False.
	''' </summary>
	Friend Function IsEqual(ByVal vComp As clsLanguage) As Boolean
		If mstrCaption <> vComp.mstrCaption Then Exit Function
		If mISOLang Is Nothing And vComp.mISOLang Is Nothing Then Return True
		If mISOLang Is Nothing Or vComp.mISOLang Is Nothing Then Exit Function
		Return mISOLang.IsEqual(vComp.mISOLang, True)
	End Function

    Friend ReadOnly Property ISOLangCodeOrEmpty() As String
        Get
            ISOLangCodeOrEmpty = ""
            If mISOLang Is Nothing Then Exit Property
            ISOLangCodeOrEmpty = mISOLang(True)
        End Get
    End Property
    Friend ReadOnly Property ISOLangCodeOrCaption() As String
		Get
			ISOLangCodeOrCaption = ""
			If mISOLang Is Nothing Then
				ISOLangCodeOrCaption = mstrCaption
			Else
				ISOLangCodeOrCaption = mISOLang(True)
			End If
		End Get
	End Property
	Friend ReadOnly Property HasValidISOLang() As Boolean
		Get
			If mISOLang Is Nothing Then
				HasValidISOLang = False
			Else
				HasValidISOLang = mISOLang.IsValid
			End If
		End Get
	End Property

    ''' <summary>
    ''' Writes two lines, caption then code, with an empty code line when there is no ISO, matching
    ''' what the text Load reads.
    ''' </summary>
    Friend Sub Save(ByVal vswrNN As System.IO.StreamWriter)
        vswrNN.WriteLine(IOText(mstrCaption))
        vswrNN.WriteLine(IOText(ISOLangCodeOrEmpty))
    End Sub
    Private Sub ISortedArrayItem_Save(ByVal vswrNN As System.IO.StreamWriter) Implements ISortedArrayItem(Of String).Save
        Me.Save(vswrNN)
    End Sub
    Private Sub Load(ByVal vsrdNN As System.IO.StreamReader, ByVal vintFileVersion As Integer) Implements ISortedArrayItem(Of String).Load
        ' Files before 30907 hold only the caption, so the ISO is looked up from it in the global
        ' language table.
        If vintFileVersion < 30907 Then
            mstrCaption = IOTextRestore(vsrdNN.ReadLine)
            mISOLang = gLangInfos.ISOLang(mstrCaption)
        Else
            mstrCaption = IOTextRestore(vsrdNN.ReadLine())
            mISOLang = New clsISOLang(IOTextRestore(vsrdNN.ReadLine()))
        End If
    End Sub

    Friend Sub Save(ByVal vbwrNN As System.IO.BinaryWriter)
        vbwrNN.Write(mstrCaption)
        vbwrNN.Write(ISOLangCodeOrEmpty)
    End Sub
    Private Sub ISortedArrayItem_Save(ByVal vbwrNN As System.IO.BinaryWriter) Implements ISortedArrayItem(Of String).Save
        Me.Save(vbwrNN)
    End Sub
    ''' <summary>
    ''' No version check is made here; the two strings are read in the order the binary Save writes
    ''' them.
    ''' </summary>
    Private Sub Load(ByVal vbrdNN As System.IO.BinaryReader, ByVal vintFileVersion As Integer) Implements ISortedArrayItem(Of String).Load
        mstrCaption = vbrdNN.ReadString()
        mISOLang = New clsISOLang(vbrdNN.ReadString())
    End Sub
End Class
