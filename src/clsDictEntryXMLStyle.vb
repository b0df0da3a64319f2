''' <summary>
''' Manages the styles of the dictionary entries. A DictEntryXMLStyle can be
''' initialized with a XMLTag Object (XMLTag). It interprets the DictEntry XML
''' tag into Style characteristics that can be used for displaying the
''' dictionary entry or working with it.
''' </summary>
''' <remarks>
''' Necessary, because pronunciation, lemma form and other parts of the dictword
''' must have special styles.
''' </remarks>
Friend Class clsDictEntryXMLStyle

    ''' <summary>
    ''' Font maps Times to "Times New Roman", Helvetica to "Helvetica" and Phonetic to "Arial"; any
    ''' other value falls back to "Times New Roman".
    ''' </summary>
    Friend Enum menuFont
        Helvetica
        Times
        Phonetic
    End Enum

    ''' <summary>
    ''' SmallCaps is not drawn as real small capitals: Text upper-cases the string and Font shrinks
    ''' it to two thirds, the same as Subscript and Superscript.
    ''' </summary>
    Friend Enum menuSize
        Normal
        Subscript
        Superscript
        SmallCaps
    End Enum

    ''' <summary>
    ''' The style flags start False, and Initialize only ever sets them to True, apart from
    ''' lem.formnorm clearing blue.
    ''' </summary>
    Friend meintFont As menuFont
    Friend mblnItalic As Boolean
    Friend mblnBold As Boolean
    Friend mblnUnderlined As Boolean
    Friend meintSize As menuSize = menuSize.Normal
    Friend mblnBlue As Boolean

    ''' <summary>
    ''' Every field is derived from the tag at construction, and nothing changes the style
    ''' afterwards.
    ''' </summary>
    Friend Sub New(ByVal vXMLTag As clsDictEntryXMLTag)
        Call Initialize(vXMLTag)
    End Sub

    ''' <summary>
    ''' Returns the style shortcut that is used to mark Strings in the
    ''' RTFParseTable with the Style. Farther it can transform a Style into
    ''' a valid RTF style code for editing (translation)
    ''' </summary>
    Default Friend ReadOnly Property StyleShortcut(ByVal vblnForTranslation As Boolean) As String
        Get
            ' Helvetica gives "f", or "g" when the shortcut is for translation; Phonetic always
            ' gives "0". Times checks italic first, so an italic small-caps run takes the italic
            ' branch, and bold alone gives "f". For example, a Times run that is italic and bold
            ' gives "g", which is the same code as Helvetica for translation.
            Select Case meintFont
                Case menuFont.Helvetica
                    If vblnForTranslation Then
                        Return "g"
                    Else
                        Return "f"
                    End If
                Case menuFont.Phonetic
                    Return "0"
                Case Else
                    If mblnItalic Then
                        If mblnBold Then
                            Return "g"
                        ElseIf mblnUnderlined Then
                            Return "v"
                        Else
                            Return "k"
                        End If
                    ElseIf meintSize = menuSize.SmallCaps Then
                        Return "k"
                    ElseIf mblnBold Then
                        Return "f"
                    ElseIf mblnUnderlined Then
                        Return "u"
                    Else
                        Return "0"
                    End If
            End Select
        End Get
    End Property

    ''' <summary>
    ''' A text tag takes the style of its enclosing element. Modifier tags (sub, sup, emph, i, u, b)
    ''' first recurse into their parent to inherit its whole style and then apply their own change,
    ''' so nested modifiers build up on the nearest structural ancestor. Each recursive call resets
    ''' the font to Times before that ancestor's case runs.
    ''' </summary>
    Private Sub Initialize(ByVal vXMLTag As clsDictEntryXMLTag)
        Dim strMedType As String

        meintFont = menuFont.Times

        If vXMLTag.IsTextTag And vXMLTag.HasParent Then
            vXMLTag = vXMLTag.ParentTag
        End If

        With vXMLTag
            strMedType = .mstrName
            Select Case strMedType
                Case "entry"

                Case "lemma"
                    meintFont = menuFont.Helvetica
                    mblnBold = True
                    mblnBlue = True

                ' These lemma parts look like the lemma, bold Helvetica, but they are not blue.
                Case "lem.var", "lem.add", "lem.conj", "lem.form"
                    meintFont = menuFont.Helvetica
                    mblnBold = True

                Case "lem.formnorm"
                    meintFont = menuFont.Times
                    mblnBlue = False

                Case "phon"
                    meintFont = menuFont.Phonetic

                Case "usage"
                    meintFont = menuFont.Times
                    mblnItalic = True

                Case "subjarea"
                    meintFont = menuFont.Times
                    meintSize = menuSize.SmallCaps

                ' "sep.space" is also listed in the italic case below. Select Case takes the first
                ' matching case, so sep.space always ends up plain Times.
                Case "normal", "normal.br", "sep", "bracket", "sep.space"
                    meintFont = menuFont.Times

                Case "italic", "sep.colon", "sep.space"
                    meintFont = menuFont.Times
                    mblnItalic = True

                Case "example", "example.br", "ref"
                    meintFont = menuFont.Helvetica
                    mblnBold = True
                    mblnItalic = True

                Case "num.i"
                    meintFont = menuFont.Times
                    mblnBold = True

                Case "num.1"
                    meintFont = menuFont.Helvetica
                    mblnBold = True

                Case "num.a", "num"
                    meintFont = menuFont.Times

                Case "hom.num"
                    meintFont = menuFont.Helvetica
                    mblnBold = True
                    meintSize = menuSize.Superscript
                    mblnBlue = True

                Case "ref.hom.num", "hom.num.ref"
                    meintFont = menuFont.Helvetica
                    mblnBold = True
                    meintSize = menuSize.Superscript

                Case "sub"
                    ' The parent's style is copied first, so a subscript inside a lemma stays
                    ' bold, blue Helvetica and only its size changes.
                    If .HasParent Then Call Initialize(.ParentTag)
                    meintSize = menuSize.Subscript

                Case "sup"
                    If .HasParent Then Call Initialize(.ParentTag)
                    meintSize = menuSize.Superscript

                Case "meta"
                    meintFont = menuFont.Times
                    mblnItalic = True

                ' Emphasis inside a run that is already bold underlines it instead. For example,
                ' emph under lemma gives bold, underlined, blue Helvetica, while emph under normal
                ' gives bold Times.
                Case "emph"
                    If .HasParent Then Call Initialize(.ParentTag)
                    If mblnBold Then
                        mblnUnderlined = True
                    Else
                        mblnBold = True
                    End If

                Case "i"
                    If .HasParent Then Call Initialize(.ParentTag)
                    mblnItalic = True

                Case "u"
                    If .HasParent Then Call Initialize(.ParentTag)
                    mblnUnderlined = True

                Case "b"
                    If .HasParent Then Call Initialize(.ParentTag)
                    mblnBold = True
                ' For an unknown tag name, the style keeps the values set so far, which is plain
                ' Times unless an earlier call set more.
                Case Else
                    Call UnexpectedCase("")
            End Select
        End With
    End Sub


    ''' <summary>
    ''' Small caps are shown as upper case. Phonetic text is always returned unchanged.
    ''' </summary>
    Friend Function Text(ByVal vstrText As String) As String
        If meintFont = menuFont.Phonetic Then
            Return vstrText
        Else
            If meintSize = menuSize.SmallCaps Then
                Return UCase(vstrText)
            Else
                Return vstrText
            End If
        End If
    End Function
    Friend Function Font(ByVal vsngFontSize As Single) As System.Drawing.Font
        Dim strFontName As String
        Dim sngSize As Single
        Dim eFontStyle As System.Drawing.FontStyle

        Select Case meintFont
            Case menuFont.Times
                strFontName = "Times New Roman"
            Case menuFont.Helvetica
                strFontName = "Helvetica"
            Case menuFont.Phonetic
                strFontName = "Arial"
            Case Else
                Call UnexpectedCase("")
                strFontName = "Times New Roman"
        End Select
        ' Any size other than Normal uses two thirds of the base size: 12 pt becomes 8 pt.
        Select Case meintSize
            Case menuSize.Normal
                sngSize = vsngFontSize
            Case menuSize.Superscript, menuSize.Subscript
                sngSize = vsngFontSize * 2 / 3
            Case menuSize.SmallCaps
                sngSize = vsngFontSize * 2 / 3
            Case Else
                Call UnexpectedCase("")
                sngSize = vsngFontSize
        End Select ' the Font is smaller when it is Superscript

        ' The bold, italic and underline flags are combined into one FontStyle value.
        eFontStyle = FontStyleOfBln(mblnBold, mblnItalic, mblnUnderlined, False)

        Font = NewSecureFont(strFontName, sngSize, eFontStyle)
    End Function
    Friend Function ForeColor() As System.Drawing.Color
        If mblnBlue Then
            Return Color.FromArgb(0, 0, 255)
        Else
            Return Color.Black
        End If
    End Function
    ''' <summary>
    ''' The baseline shift is proportional to the font size. At 12 pt, a superscript gives
    ''' CInt(5/15*12) = 4 and a subscript gives CInt(-2/15*12) = CInt(-1.6) = -2. Normal and
    ''' SmallCaps give 0.
    ''' </summary>
    Friend Function CharOffset(ByVal vsngFontSize As Single) As Integer
        Const cintCharOffsetDivisor As Double = 15
        Const cintCharOffsetSub As Double = -2
        Const cintCharOffsetSup As Double = 5

        Select Case meintSize
            Case menuSize.Normal
                Return 0
            Case menuSize.Subscript
                Return CInt(cintCharOffsetSub / cintCharOffsetDivisor * vsngFontSize)
            Case menuSize.Superscript
                Return CInt(cintCharOffsetSup / cintCharOffsetDivisor * vsngFontSize)
            Case menuSize.SmallCaps
                'obsolete: just transforms into upper case
                Return 0
            Case Else
                Call UnexpectedCase("")
                Return 0
        End Select
    End Function


End Class
