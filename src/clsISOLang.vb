' Represents a language as a lowercase three-letter ISO 639-3 code plus an optional suffix such as
' "-FORMAL", whose case is kept, and offers shared, pre-built instances for the languages the
' program knows. Callers get instances from the shared getters, from the constructors, or by
' translating legacy enum values and display-language choices. The Is… properties and IsEqual then
' classify an instance by comparing it against those shared instances. Most classification needs
' an exact match of code and suffix, so a suffixed code such as "deu-FORMAL" is not reported as
' plain German. Compare orders instances by code, then by suffix.
Option Strict On
Option Explicit On


Friend Class clsISOLang

    ''' <summary>
    ''' Legacy media-collection language numbering: None is -1 and the languages run from 1 to 8,
    ''' matching mintN_MEDIA_COLL_LANG_OLD. FromMediaCollLang_OLD translates each value to a shared
    ''' instance.
    ''' </summary>
    Friend Enum menuMediaCollLang_OLD
        None = -1
        De = 1
        En
        Fr
        It
        Sp
        Gr
        He
        La
    End Enum

    ''' <summary>
    ''' Legacy user-interface language numbering from 1 to 7, matching mintN_UI_LANG_OLD. German
    ''' appears twice, as formal and informal variants, which FromUILang_OLD turns into the
    ''' "-FORMAL" and "-INFORMAL" suffixes.
    ''' </summary>
    Friend Enum menuUILang_OLD
        German_Formal = 1
        German_Informal
        English
        French
        Italian
        Spanish
        Polish
    End Enum


    ''' <summary>
    ''' Shared instances are built once, in declaration order, through the single-string
    ''' constructor, so the first three letters become the code and any rest becomes the suffix. The
    ''' getters below return these same objects on every call, so IsEqual, not reference comparison,
    ''' decides whether two languages match.
    ''' </summary>
    Private Shared mGERMAN As New clsISOLang("deu")
    Private Shared mGERMAN_FORMAL As New clsISOLang("deu-FORMAL")
    Private Shared mGERMAN_INFORMAL As New clsISOLang("deu-INFORMAL")
    Private Shared mENGLISH As New clsISOLang("eng")
    Private Shared mFRENCH As New clsISOLang("fra")
    Private Shared mITALIAN As New clsISOLang("ita")
    Private Shared mSPANISH As New clsISOLang("spa")
    Private Shared mPOLISH As New clsISOLang("pol")
    Private Shared mOLD_HEBREW As New clsISOLang("hbo")
    Private Shared mOLD_HEBREW_BWHEB_OLD As New clsISOLang("hbo-BWHEB")
    Private Shared mOLD_GREEK As New clsISOLang("grc")
    Private Shared mOLD_GREEK_BWGRK_OLD As New clsISOLang("grc-BWGRK")
    Private Shared mLATIN As New clsISOLang("lat")
    Private Shared mMODERN_GREEK As New clsISOLang("ell")
    Private Shared mMODERN_HEBREW As New clsISOLang("heb")
    Private Shared mESPERANTO As New clsISOLang("epo")
    Private Shared mARAMAIC As New clsISOLang("arc")
    Private Shared mCHINESE As New clsISOLang("zho")
    Private Shared mJAPANESE As New clsISOLang("jpn")
    Private Shared mARABIC As New clsISOLang("ara")
    Private Shared mEGYPTIAN_ARABIC As New clsISOLang("arz")
    Private Shared mRUSSIAN As New clsISOLang("rus")
    Private Shared mMULTIPLE_LANGUAGES As New clsISOLang("mul")
    Private Shared mUNDETERMINED As New clsISOLang("und")
    ''' <summary>
    ''' Declared without an initializer, so it holds Nothing. The legacy translators return it for
    ''' None and for unknown values, so callers must handle a Nothing result.
    ''' </summary>
    Private Shared mNONE As clsISOLang

    ''' <summary>
    ''' Lowercase three-letter code. Empty or Nothing makes the instance invalid (see IsValid), and
    ''' "###" marks a missing code given to the two-argument constructor.
    ''' </summary>
    Private mstrISO_639_3 As String
    ''' <summary>
    ''' Suffix after the code, including its leading hyphen and in its original case, for example
    ''' "-FORMAL". It is empty when there is none.
    ''' </summary>
    Private mstrAddOn As String

    Friend Const mstrADDON_FORMAL As String = "-FORMAL"
    Friend Const mstrADDON_INFORMAL As String = "-INFORMAL"
    Private Const mstrADDON_BWGRK_OLD As String = "-BWGRK"
    Private Const mstrADDON_BWHEB_OLD As String = "-BWHEB"
    Friend Const mstrADDON_AE As String = "-AE"
    Friend Const mstrADDON_BE As String = "-BE"

    ''' <summary>
    ''' Placeholder code used by the two-argument constructor when no code is given. It is
    ''' non-empty, so IsValid reports True for such an instance.
    ''' </summary>
    Private Const mstrUNKOWN As String = "###"

    Friend Const mintN_UI_LANG_OLD As Integer = 7
    Friend Const mintN_MEDIA_COLL_LANG_OLD As Integer = 8

    Public Shared Function German() As clsISOLang
        Return mGERMAN
    End Function

    Public Shared Function German_Formal() As clsISOLang
        Return mGERMAN_FORMAL
    End Function

    Public Shared Function German_Informal() As clsISOLang
        Return mGERMAN_INFORMAL
    End Function

    Public Shared Function English() As clsISOLang
        Return mENGLISH
    End Function

    Public Shared Function French() As clsISOLang
        Return mFRENCH
    End Function

    Public Shared Function Italian() As clsISOLang
        Return mITALIAN
    End Function

    Public Shared Function Spanish() As clsISOLang
        Return mSPANISH
    End Function

    Public Shared Function OldHebrew() As clsISOLang
        Return mOLD_HEBREW
    End Function

    Public Shared Function OldHebrew_BWHEB_OLD() As clsISOLang
        Return mOLD_HEBREW_BWHEB_OLD
    End Function

    Public Shared Function OldGreek() As clsISOLang
        Return mOLD_GREEK
    End Function

    Public Shared Function OldGreek_BWGRK_OLD() As clsISOLang
        Return mOLD_GREEK_BWGRK_OLD
    End Function


    Public Shared Function Latin() As clsISOLang
        Return mLATIN
    End Function

    Public Shared Function Undetermined() As clsISOLang
        Return mUNDETERMINED
    End Function

    Public Shared Function ModernGreek() As clsISOLang
        Return mMODERN_GREEK
    End Function

    Public Shared Function ModernHebrew() As clsISOLang
        Return mMODERN_HEBREW
    End Function

    Public Shared Function Esperanto() As clsISOLang
        Return mESPERANTO
    End Function

    Public Shared Function Aramaic() As clsISOLang
        Return mARAMAIC
    End Function

    Public Shared Function Chinese() As clsISOLang
        Return mCHINESE
    End Function

    Public Shared Function Japanese() As clsISOLang
        Return mJAPANESE
    End Function

    Public Shared Function Arabic() As clsISOLang
        Return mARABIC
    End Function

    Public Shared Function EgyptianArabic() As clsISOLang
        Return mEGYPTIAN_ARABIC
    End Function

    Public Shared Function Polish() As clsISOLang
        Return mPOLISH
    End Function

    Public Shared Function Russian() As clsISOLang
        Return mRUSSIAN
    End Function

    Public Shared Function MultipleLanguages() As clsISOLang
        Return mMULTIPLE_LANGUAGES
    End Function

    ''' <summary>
    ''' Splits a combined string after trimming it. With more than three characters, "DEU-FORMAL"
    ''' gives code "deu" and suffix "-FORMAL"; exactly three characters give just the lowercased
    ''' code. Null or empty input leaves both fields Nothing. Shorter input, such as "de" or a blank
    ''' string, sets both fields to empty. In each of these cases IsValid is False.
    ''' </summary>
    Friend Sub New(ByVal vstrISO_639_3 As String)
        If String.IsNullOrEmpty(vstrISO_639_3) Then Exit Sub

        vstrISO_639_3 = Trim(vstrISO_639_3)

        If Len(vstrISO_639_3) > 3 Then
            mstrISO_639_3 = vstrISO_639_3.Substring(0, 3).ToLower
            mstrAddOn = vstrISO_639_3.Substring(3)
        ElseIf Len(vstrISO_639_3) = 3 Then
            mstrISO_639_3 = vstrISO_639_3.ToLower
            mstrAddOn = ""
        Else
            UnexpectedCase("")
            mstrISO_639_3 = ""
            mstrAddOn = ""
        End If

    End Sub

    ''' <summary>
    ''' Copies code and suffix from another instance; vModel must not be Nothing.
    ''' </summary>
    Friend Sub New(ByVal vModel As clsISOLang)
        mstrISO_639_3 = vModel.mstrISO_639_3
        mstrAddOn = vModel.mstrAddOn
    End Sub

    ''' <summary>
    ''' Takes code and suffix separately and trims both. A blank code becomes the "###" placeholder
    ''' rather than empty, and a blank suffix becomes empty. No hyphen is added here, so callers
    ''' pass the suffix as it is stored, for example "-AE".
    ''' </summary>
    Friend Sub New(ByVal vstrISO_639_3 As String, ByVal vstrAddOn As String)
        If String.IsNullOrEmpty(vstrISO_639_3) OrElse String.IsNullOrEmpty(Trim(vstrISO_639_3)) Then
            mstrISO_639_3 = mstrUNKOWN
        Else
            mstrISO_639_3 = Trim(vstrISO_639_3).ToLower
        End If
        If String.IsNullOrEmpty(vstrAddOn) OrElse String.IsNullOrEmpty(Trim(vstrAddOn)) Then
            mstrAddOn = ""
        Else
            mstrAddOn = Trim(vstrAddOn)
        End If
    End Sub

    ''' <summary>
    ''' Translates a legacy UI language number into its shared instance, with German keeping its
    ''' formal or informal suffix. Values outside 1 to 7 go through UnexpectedCase and yield mNONE.
    ''' </summary>
    Friend Shared Function FromUILang_OLD(ByVal veintUILang_OLD As menuUILang_OLD) As clsISOLang

        Select Case veintUILang_OLD
            Case menuUILang_OLD.German_Formal
                Return mGERMAN_FORMAL
            Case menuUILang_OLD.German_Informal
                Return mGERMAN_INFORMAL
            Case menuUILang_OLD.English
                Return mENGLISH
            Case menuUILang_OLD.French
                Return mFRENCH
            Case menuUILang_OLD.Italian
                Return mITALIAN
            Case menuUILang_OLD.Spanish
                Return mSPANISH
            Case menuUILang_OLD.Polish
                Return mPOLISH
            Case Else
                UnexpectedCase("")
                Return mNONE
        End Select
    End Function

    ''' <summary>
    ''' Translates a legacy media-collection number. Gr and He map to the ancient languages (grc,
    ''' hbo), not to modern Greek or Hebrew. None returns mNONE without a report, while any unlisted
    ''' value goes through UnexpectedCase first.
    ''' </summary>
    Friend Shared Function FromMediaCollLang_OLD(ByVal veintMediaCollLang_OLD As menuMediaCollLang_OLD) As clsISOLang

        Select Case veintMediaCollLang_OLD
            Case menuMediaCollLang_OLD.None
                Return mNONE
            Case menuMediaCollLang_OLD.De
                Return mGERMAN
            Case menuMediaCollLang_OLD.En
                Return mENGLISH
            Case menuMediaCollLang_OLD.Fr
                Return mFRENCH
            Case menuMediaCollLang_OLD.It
                Return mITALIAN
            Case menuMediaCollLang_OLD.Sp
                Return mSPANISH
            Case menuMediaCollLang_OLD.Gr
                Return mOLD_GREEK
            Case menuMediaCollLang_OLD.He
                Return mOLD_HEBREW
            Case menuMediaCollLang_OLD.La
                Return mLATIN
            Case Else
                UnexpectedCase("")
                Return mNONE
        End Select
    End Function

    Private Sub CopyFrom(ByVal vSource As clsISOLang)
        mstrISO_639_3 = vSource.mstrISO_639_3
        mstrAddOn = vSource.mstrAddOn
    End Sub

    ''' <summary>
    ''' Default property, so an instance can be indexed as lang(True). With the suffix included,
    ''' "deu" and "-FORMAL" give "deu-FORMAL"; fields that are Nothing concatenate as empty text.
    ''' </summary>
    Default Friend ReadOnly Property Code(ByVal vblnIncludeAddOn As Boolean) As String
        Get
            If vblnIncludeAddOn = True Then
                Return mstrISO_639_3 & mstrAddOn
            Else
                Return mstrISO_639_3
            End If
        End Get
    End Property

    ''' <summary>
    ''' Same as Code but uppercased, suffix included: "deu-FORMAL" gives "DEU-FORMAL".
    ''' </summary>
    Friend ReadOnly Property CodeUCase(ByVal vblnIncludeAddOn As Boolean) As String
        Get
            If vblnIncludeAddOn = True Then
                Return UCase(mstrISO_639_3 & mstrAddOn)
            Else
                Return UCase(mstrISO_639_3)
            End If
        End Get
    End Property

    Friend ReadOnly Property AddOn() As String
        Get
            Return mstrAddOn
        End Get
    End Property

    ''' <summary>
    ''' Valid whenever the code is non-empty, which includes the "###" placeholder.
    ''' </summary>
    Friend ReadOnly Property IsValid() As Boolean
        Get
            Return Not String.IsNullOrEmpty(mstrISO_639_3)
        End Get
    End Property

    ''' <summary>
    ''' Orders by code first, and by suffix only when asked. It returns 1 when this instance sorts
    ''' after vISOLang, -1 when it sorts before, and 0 when equal. For example, with this = "eng"
    ''' and vISOLang = "deu", "deu" &lt; "eng" gives 1. The VB string operators follow the project's
    ''' Option Compare setting, and vISOLang must not be Nothing.
    ''' </summary>
    Friend Function Compare(ByVal vISOLang As clsISOLang, _
                            ByVal vblnIncludeAddOn As Boolean) As Integer

        Dim strOtherLangEnc As String

        strOtherLangEnc = vISOLang.mstrISO_639_3
        If strOtherLangEnc < Me.mstrISO_639_3 Then
            Return 1
        ElseIf strOtherLangEnc > Me.mstrISO_639_3 Then
            Return -1
        Else
            If vblnIncludeAddOn = True Then
                strOtherLangEnc = vISOLang.mstrAddOn
                If strOtherLangEnc < Me.mstrAddOn Then
                    Return 1
                ElseIf strOtherLangEnc > Me.mstrAddOn Then
                    Return -1
                Else
                    Return 0
                End If
            Else
                Return 0
            End If
        End If
    End Function

    ''' <summary>
    ''' Returns False for Nothing. With vblnIncludeAddOn, code and suffix must both match, so
    ''' "deu-FORMAL" differs from "deu"; without it, only the code is compared. VB's = treats
    ''' Nothing and empty strings as equal, so an instance whose suffix was never set still matches
    ''' one with an empty suffix.
    ''' </summary>
    Friend Overloads Function IsEqual(ByVal vISOLang As clsISOLang, _
                                      ByVal vblnIncludeAddOn As Boolean) As Boolean
        If vISOLang Is Nothing Then
            Return False
        Else
            If vblnIncludeAddOn = True Then
                Return ((mstrISO_639_3 = vISOLang.mstrISO_639_3) And (mstrAddOn = vISOLang.mstrAddOn))
            Else
                Return (mstrISO_639_3 = vISOLang.mstrISO_639_3)
            End If
        End If
    End Function

    Friend ReadOnly Property HasAddOn() As Boolean
        Get
            Return Not String.IsNullOrEmpty(mstrAddOn)
        End Get
    End Property

    ''' <summary>
    ''' Exact comparison against the suffix constants, including the leading hyphen.
    ''' </summary>
    Friend ReadOnly Property HasAddOnFormal() As Boolean
        Get
            Return (mstrAddOn = mstrADDON_FORMAL)
        End Get
    End Property

    Friend ReadOnly Property HasAddOnInformal() As Boolean
        Get
            Return (mstrAddOn = mstrADDON_INFORMAL)
        End Get
    End Property

    ''' <summary>
    ''' True only for "deu" with no suffix. The formal and informal variants are covered by
    ''' IsGermanOrGermanFormalOrInformal.
    ''' </summary>
    Friend ReadOnly Property IsGerman() As Boolean
        Get
            Return Me.IsEqual(mGERMAN, True)
        End Get
    End Property

    ''' <summary>
    ''' Accepts code "deu" with no suffix, with "-FORMAL" or with "-INFORMAL". Any other suffix,
    ''' such as "deu-XYZ", returns False.
    ''' </summary>
    Friend ReadOnly Property IsGermanOrGermanFormalOrInformal() As Boolean
        Get
            If Me.IsEqual(mGERMAN, True) Then
                Return True
            ElseIf Me.IsEqual(mGERMAN, False) Then
                Select Case mstrAddOn
                    Case mstrADDON_FORMAL, mstrADDON_INFORMAL, ""
                        Return True
                    Case Else
                        Return False
                End Select
            Else
                Return False
            End If
        End Get
    End Property


    ''' <summary>
    ''' Like the other Is… properties below, this needs an exact match of code and suffix, so
    ''' "eng-AE" or "eng-BE" is not reported as English.
    ''' </summary>
    Friend ReadOnly Property IsEnglish() As Boolean
        Get
            Return Me.IsEqual(mENGLISH, True)
        End Get
    End Property

    Friend ReadOnly Property IsFrench() As Boolean
        Get
            Return Me.IsEqual(mFRENCH, True)
        End Get
    End Property

    Friend ReadOnly Property IsItalian() As Boolean
        Get
            Return Me.IsEqual(mITALIAN, True)
        End Get
    End Property

    Friend ReadOnly Property IsSpanish() As Boolean
        Get
            Return Me.IsEqual(mSPANISH, True)
        End Get
    End Property

    Friend ReadOnly Property IsOldHebrew() As Boolean
        Get
            Return Me.IsEqual(mOLD_HEBREW, True)
        End Get
    End Property

    ''' <summary>
    ''' Matches only the suffixed "hbo-BWHEB" instance, never plain "hbo".
    ''' </summary>
    Friend ReadOnly Property IsOldHebrew_BWHEB_OLD() As Boolean
        Get
            Return Me.IsEqual(mOLD_HEBREW_BWHEB_OLD, True)
        End Get
    End Property

    Friend ReadOnly Property IsOldGreek() As Boolean
        Get
            Return Me.IsEqual(mOLD_GREEK, True)
        End Get
    End Property

    Friend ReadOnly Property IsOldGreek_BWGRK_OLD() As Boolean
        Get
            Return Me.IsEqual(mOLD_GREEK_BWGRK_OLD, True)
        End Get
    End Property


    Friend ReadOnly Property IsLatin() As Boolean
        Get
            Return Me.IsEqual(mLATIN, True)
        End Get
    End Property

    Friend ReadOnly Property IsModernGreek() As Boolean
        Get
            Return Me.IsEqual(mMODERN_GREEK, True)
        End Get
    End Property

    Friend ReadOnly Property IsModernHebrew() As Boolean
        Get
            Return Me.IsEqual(mMODERN_HEBREW, True)
        End Get
    End Property

    Friend ReadOnly Property IsEsperanto() As Boolean
        Get
            Return Me.IsEqual(mESPERANTO, True)
        End Get
    End Property

    Friend ReadOnly Property IsAramaic() As Boolean
        Get
            Return Me.IsEqual(mARAMAIC, True)
        End Get
    End Property

    Friend ReadOnly Property IsChinese() As Boolean
        Get
            Return Me.IsEqual(mCHINESE, True)
        End Get
    End Property

    Friend ReadOnly Property IsJapanese() As Boolean
        Get
            Return Me.IsEqual(mJAPANESE, True)
        End Get
    End Property

    Friend ReadOnly Property IsArabic() As Boolean
        Get
            Return Me.IsEqual(mARABIC, True)
        End Get
    End Property

    Friend ReadOnly Property IsEgyptianArabic() As Boolean
        Get
            Return Me.IsEqual(mEGYPTIAN_ARABIC, True)
        End Get
    End Property


    Friend ReadOnly Property IsRussian() As Boolean
        Get
            Return Me.IsEqual(mRUSSIAN, True)
        End Get
    End Property

    Friend ReadOnly Property IsPolish() As Boolean
        Get
            Return Me.IsEqual(mPOLISH, True)
        End Get
    End Property

    Friend ReadOnly Property IsMultipleLanguages() As Boolean
        Get
            Return Me.IsEqual(mMULTIPLE_LANGUAGES, True)
        End Get
    End Property

    ''' <summary>
    ''' Built from exact matches, so French, Italian or Spanish codes with a suffix are not counted.
    ''' </summary>
    Friend ReadOnly Property IsRomanceLanguage() As Boolean
        Get
            Return (Me.IsFrench Or Me.IsItalian Or Me.IsSpanish)
        End Get
    End Property

    ''' <summary>
    ''' True only for "ara", "hbo" and "heb" without a suffix. Because each test is an exact match,
    ''' "arz" and "hbo-BWHEB" are not included.
    ''' </summary>
    Friend ReadOnly Property IsRightToLeft() As Boolean
        Get
            Return (Me.IsArabic Or Me.IsOldHebrew Or Me.IsModernHebrew)
        End Get
    End Property

    ''' <summary>
    ''' Maps a display-language choice to a shared instance. Current returns vDefaultISOLang
    ''' unchanged, and any unlisted value goes through UnexpectedCase and also falls back to the
    ''' default.
    ''' </summary>
    Friend Shared Function FromDisplayLang(ByVal veintDisplayLang As clsLangInfo.menuDisplayLang, _
                                           ByVal vDefaultISOLang As clsISOLang) _
                                           As clsISOLang
        Dim ISOLang As clsISOLang = Nothing

        Select Case veintDisplayLang
            Case clsLangInfo.menuDisplayLang.Current
                Return vDefaultISOLang
            Case clsLangInfo.menuDisplayLang.English
                Return English()
            Case clsLangInfo.menuDisplayLang.German
                Return German()
            Case clsLangInfo.menuDisplayLang.French
                Return French()
            Case clsLangInfo.menuDisplayLang.Italian
                Return Italian()
            Case clsLangInfo.menuDisplayLang.Spanish
                Return Spanish()
            Case Else
                UnexpectedCase("")
                Return vDefaultISOLang
        End Select
    End Function

    ''' <summary>
    ''' Instance form that passes itself to the shared overload.
    ''' </summary>
    Friend Function ToDisplayLang(ByVal veintDefaultDisplayLang As clsLangInfo.menuDisplayLang) _
                                  As clsLangInfo.menuDisplayLang
        Return clsISOLang.ToDisplayLang(Me, veintDefaultDisplayLang)
    End Function

    ''' <summary>
    ''' Each test is an exact match, so only the five plain codes map to a display language. For
    ''' example, "deu-FORMAL" fails IsGerman, goes through UnexpectedCase and returns
    ''' veintDefaultDisplayLang. vISOLang must not be Nothing.
    ''' </summary>
    Friend Shared Function ToDisplayLang(ByVal vISOLang As clsISOLang, _
                                         ByVal veintDefaultDisplayLang As clsLangInfo.menuDisplayLang) _
                                         As clsLangInfo.menuDisplayLang
        Dim ISOLang As clsISOLang = Nothing

        If vISOLang.IsEnglish Then
            Return clsLangInfo.menuDisplayLang.English
        ElseIf vISOLang.IsFrench Then
            Return clsLangInfo.menuDisplayLang.French
        ElseIf vISOLang.IsItalian Then
            Return clsLangInfo.menuDisplayLang.Italian
        ElseIf vISOLang.IsSpanish Then
            Return clsLangInfo.menuDisplayLang.Spanish
        ElseIf vISOLang.IsGerman Then
            Return clsLangInfo.menuDisplayLang.German
        Else
            UnexpectedCase("")
            Return veintDefaultDisplayLang
        End If
    End Function

End Class
