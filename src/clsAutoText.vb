' Holds one set of rules for deriving text from an entry: deleting listed prefixes, suffixes,
' bracketed parts and runs in chosen styles, then optionally replacing substrings. The rules
' arrive through the Set methods, a form, CopyFrom or Load, and Save writes them to clsVF under
' keys built from the type name, Phr or Wrd, and the language. Every change only sets
' mblnUpdateExtract, and UpdateExtract parses the comma lists into arrays the next time Result or
' PrefixesForStyBoldKeywords needs them. Result turns the text into the shared clsRTF buffer and
' collects deletable spans in the shared mBits. It then builds one candidate string per
' combination state that mBits enumerates.
Option Strict Off
Option Explicit On
Friend Class clsAutoText
    'Syntax: Prefix, Suffix, Brackets, ->Replace
    Friend Const mstrSEP_PREFIX As String = ","
    Friend Const mstrSEP_SUFFIX As String = ","
    Friend Const mstrSEP_BRACKS As String = ","
    Friend Const mstrSEP_REPLACE As String = ","
    ''' <summary>
    ''' UpdateExtract searches an entry for "-&gt;" first and falls back to a single "-" only when
    ''' the arrow is absent, so both "colour-&gt;color" and "x-y" split into a source and a
    ''' replacement.
    ''' </summary>
    Friend Const mstrREPLACE_ARROW_1 As String = "->"
    Friend Const mstrREPLACE_ARROW_2 As String = "-"
    ''' <summary>
    ''' Result stops collecting candidates for the Rig type once this many non-empty strings have
    ''' been gathered.
    ''' </summary>
    Friend Const mintMAX_COMBINATION_RIG = 16

    ''' <summary>
    ''' Read only by ISOLang; it may be Nothing, and then Nothing is passed on as the language.
    ''' </summary>
    Private mParentAutoTexts As clsAutoTexts

    Private meintAutoType As menuAutoType
    ''' <summary>
    ''' Chooses "Phr" or "Wrd" in every property key used by Save and Load, so word and phrase
    ''' settings are stored separately.
    ''' </summary>
    Private mblnForPhr As Boolean

    ''' <summary>
    ''' Each rule has an on/off flag and a raw comma-separated text; the text is kept while its flag
    ''' is off.
    ''' </summary>
    Private mblnDelPrefix As Boolean
    Private mblnDelSuffix As Boolean
    Private mblnDelBracks As Boolean
    Private mblnDelStyles As Boolean
    Private mblnReplace As Boolean
    Private mstrDelPrefix As String
    Private mstrDelSuffix As String
    Private mstrDelBracks As String
    Private mstrReplace As String
    ''' <summary>
    ''' Passed to IsWholeWord for style runs and to CounterToRTF. Save does not store it; Load takes
    ''' it from vVF.AutoTextDelStylesInBracksSuggest.
    ''' </summary>
    Private mblnDelStylesInBracks As Boolean = True

    ''' <summary>
    ''' Set by every method that changes a rule and cleared only at the end of UpdateExtract, so the
    ''' parsed arrays below are rebuilt lazily before use.
    ''' </summary>
    Private mblnUpdateExtract As Boolean

    ''' <summary>
    ''' Parsed, trimmed and non-empty items with their counts. Each array is Nothing and its count 0
    ''' when the rule is off or yields no items; the Replace1 and Replace2 arrays are parallel.
    ''' </summary>
    Private mstrPrefix() As String
    Private mintNPrefix As Integer
    Private mstrSuffix() As String
    Private mintNSuffix As Integer
    Private mstrBrack1() As String
    Private mstrBrack2() As String
    Private mintNBracks As Integer
    Private mstrReplace1() As String
    Private mstrReplace2() As String
    Private mintNReplace As Integer

    ''' <summary>
    ''' Shared by all instances as working buffers; Result clears mRTF and mBits before each use.
    ''' </summary>
    Private Shared mRTF As New clsRTF
    Private Shared mRTFNew As New clsRTF
    Private Shared mBits As New clsAutoTextBits

    ''' <summary>
    ''' Being Private, this keeps outside code from creating an instance without a parent, a type
    ''' and the word/phrase choice.
    ''' </summary>
    Private Sub New()
    End Sub

    ''' <summary>
    ''' Rule settings start empty and off until SetPrefs, Load, CopyFrom or a setter fills them; the
    ''' dirty flag makes the first Result parse them.
    ''' </summary>
    Friend Sub New(ByVal vParentAutoTexts As clsAutoTexts, ByVal veintAutoType As menuAutoType, ByVal vblnForPhr As Boolean)
        mParentAutoTexts = vParentAutoTexts
        meintAutoType = veintAutoType
        mblnForPhr = vblnForPhr
        mblnUpdateExtract = True
    End Sub

    ''' <summary>
    ''' Rig and Puz have no media type, so they are reported through UnexpectedCase and mapped to
    ''' Unknown, as is any other unlisted value.
    ''' </summary>
    Friend Shared Function MedTypeOfAutoType(ByVal veintAutoType As menuAutoType) As genuMT
        Select Case veintAutoType
            Case menuAutoType.Rig, menuAutoType.Puz
                UnexpectedCase("")
                MedTypeOfAutoType = genuMT.Unknown
            Case menuAutoType.Aud
                MedTypeOfAutoType = genuMT.Aud
            Case menuAutoType.Pic
                MedTypeOfAutoType = genuMT.Pic
            Case menuAutoType.Vid
                MedTypeOfAutoType = genuMT.Vid
            Case menuAutoType.Txt
                MedTypeOfAutoType = genuMT.Txt
            Case menuAutoType.Pho
                MedTypeOfAutoType = genuMT.Pho
            Case Else
                UnexpectedCase("")
                MedTypeOfAutoType = genuMT.Unknown
        End Select
    End Function

    ''' <summary>
    ''' Any media type without its own auto type is reported and falls back to Aud.
    ''' </summary>
    Friend Shared Function AutoTypeOfMedType(ByVal veintMedType As genuMT) As menuAutoType
        Select Case veintMedType
            Case genuMT.Aud
                AutoTypeOfMedType = menuAutoType.Aud
            Case genuMT.Pic
                AutoTypeOfMedType = menuAutoType.Pic
            Case genuMT.Vid
                AutoTypeOfMedType = menuAutoType.Vid
            Case genuMT.Txt
                AutoTypeOfMedType = menuAutoType.Txt
            Case genuMT.Pho
                AutoTypeOfMedType = menuAutoType.Pho
            Case Else
                UnexpectedCase("")
                AutoTypeOfMedType = menuAutoType.Aud
        End Select
    End Function

#Region "Change"

    ''' <summary>
    ''' Turns every rule off and empties its text, and restores DelStylesInBracks to its default
    ''' True; the type, ForPhr and parent are left alone.
    ''' </summary>
    Friend Sub Clear()
        mblnDelPrefix = False : mstrDelPrefix = ""
        mblnDelSuffix = False : mstrDelSuffix = ""
        mblnDelBracks = False : mstrDelBracks = ""
        mblnDelStyles = False
        mstrReplace = ""
        mblnReplace = False
        mblnDelStylesInBracks = True
        mblnUpdateExtract = True
    End Sub

    ''' <summary>
    ''' Copies only the rule settings, plus the type when vblnCopyType is set; the parent and ForPhr
    ''' stay as they were. The parsed arrays are not copied but rebuilt from the copied texts,
    ''' because the dirty flag is set.
    ''' </summary>
    Friend Sub CopyFrom(ByVal vSource As clsAutoText, Optional ByVal vblnCopyType As Boolean = False)
        If vblnCopyType Then meintAutoType = vSource.meintAutoType
        mblnDelPrefix = vSource.mblnDelPrefix
        mstrDelPrefix = vSource.mstrDelPrefix
        mblnDelSuffix = vSource.mblnDelSuffix
        mstrDelSuffix = vSource.mstrDelSuffix
        mblnDelBracks = vSource.mblnDelBracks
        mstrDelBracks = vSource.mstrDelBracks
        mblnDelStyles = vSource.mblnDelStyles
        mstrReplace = vSource.mstrReplace
        mblnReplace = vSource.mblnReplace
        mblnDelStylesInBracks = vSource.mblnDelStylesInBracks
        mblnUpdateExtract = True
    End Sub

#End Region 'Change

#Region "Present"

    Friend ReadOnly Property Type() As menuAutoType
        Get
            Type = meintAutoType
        End Get
    End Property

    Friend ReadOnly Property ForPhr() As Boolean
        Get
            ForPhr = mblnForPhr
        End Get
    End Property

    ''' <summary>
    ''' This setter and the ones below store their flag and raw text unchanged and defer all parsing
    ''' to UpdateExtract.
    ''' </summary>
    Friend Sub SetPrefix(ByVal vblnDelPrefix As Boolean, ByVal vstrDelPrefix As String)
        mblnDelPrefix = vblnDelPrefix
        mstrDelPrefix = vstrDelPrefix
        mblnUpdateExtract = True
    End Sub

    Friend Sub SetSuffix(ByVal vblnDelSuffix As Boolean, ByVal vstrDelSuffix As String)
        mblnDelSuffix = vblnDelSuffix
        mstrDelSuffix = vstrDelSuffix
        mblnUpdateExtract = True
    End Sub

    Friend Sub SetBracks(ByVal vblnDelBracks As Boolean, ByVal vstrDelBracks As String)
        mblnDelBracks = vblnDelBracks
        mstrDelBracks = vstrDelBracks
        mblnUpdateExtract = True
    End Sub

    ''' <summary>
    ''' Style deletion has no text; the second flag decides how IsWholeWord and CounterToRTF treat
    ''' styled runs inside brackets.
    ''' </summary>
    Friend Sub SetStyles(ByVal vblnDelStyles As Boolean, ByVal vblnDelStylesInBracks As Boolean)
        mblnDelStyles = vblnDelStyles
        mblnDelStylesInBracks = vblnDelStylesInBracks
        mblnUpdateExtract = True
    End Sub


    Friend Sub SetReplace(ByVal vblnReplace As Boolean, ByVal vstrReplace As String)
        mblnReplace = vblnReplace
        mstrReplace = vstrReplace
        mblnUpdateExtract = True
    End Sub

    ''' <summary>
    ''' Supplies the key prefix for Save and Load; renaming any of these strings means values stored
    ''' under the old names are no longer found.
    ''' </summary>
    Private Function NameOfType() As String
        Select Case meintAutoType
            Case menuAutoType.Rig : NameOfType = "AutoRig"
            Case menuAutoType.Puz : NameOfType = "AutoPuz"
            Case menuAutoType.Aud : NameOfType = "AutoAud"
            Case menuAutoType.Pho : NameOfType = "AutoPho"
            Case menuAutoType.Pic : NameOfType = "AutoPic"
            Case menuAutoType.Vid : NameOfType = "AutoVid"
            Case menuAutoType.Txt : NameOfType = "AutoTxt"
            Case Else
                UnexpectedCase("")
                NameOfType = ""
        End Select
    End Function

    ''' <summary>
    ''' Defaults: style deletion on and replacement off. All three bracket pairs are always filled
    ''' in, but bracket deletion is enabled for every type except Aud and Pho, where the pairs are
    ''' only offered with the box unchecked.
    ''' </summary>
    Friend Sub SetPrefs()
        Clear()
        mblnDelStyles = True ' always true
        mblnDelStylesInBracks = True
        Select Case meintAutoType
            Case menuAutoType.Rig, menuAutoType.Puz
                mstrDelBracks = "()[]{}" : mblnDelBracks = True
            Case menuAutoType.Aud, menuAutoType.Pho
                mstrDelBracks = "()[]{}" : mblnDelBracks = False
            Case menuAutoType.Pic, menuAutoType.Vid, menuAutoType.Txt
                mstrDelBracks = "()[]{}" : mblnDelBracks = True
            Case Else
                UnexpectedCase("")
        End Select
        SetPrefsReplace()
        mblnUpdateExtract = True
    End Sub

    ''' <summary>
    ''' Kept separate so Load can default the replace rule on its own when only its keys are
    ''' missing.
    ''' </summary>
    Private Sub SetPrefsReplace()
        mblnReplace = False
        mstrReplace = ""
    End Sub

    Friend Sub Save(ByVal vVF As clsVF, ByVal vintLang As Integer)
        Dim strNameOfType As String
        Dim strP As String

        strNameOfType = NameOfType()

        ' Key suffix, e.g. "Phr_" followed by the language text, so a key reads like AutoAud +
        ' DelPrefix + Phr_ + language.
        strP = IIfStr(mblnForPhr, "Phr", "Wrd") & "_" & DataStr(vintLang)

        vVF.SetProp(strNameOfType & "DelPrefix" & strP, DataStr(mblnDelPrefix))
        vVF.SetProp(strNameOfType & "DelPrefixText" & strP, mstrDelPrefix)

        vVF.SetProp(strNameOfType & "DelSuffix" & strP, DataStr(mblnDelSuffix))
        vVF.SetProp(strNameOfType & "DelSuffixText" & strP, mstrDelSuffix)

        vVF.SetProp(strNameOfType & "DelBracks" & strP, DataStr(mblnDelBracks))
        vVF.SetProp(strNameOfType & "DelBracksText" & strP, mstrDelBracks)

        vVF.SetProp(strNameOfType & "DelStyles" & strP, DataStr(mblnDelStyles))

        vVF.SetProp(strNameOfType & "Replace" & strP, DataStr(mblnReplace))
        vVF.SetProp(strNameOfType & "ReplaceText" & strP, mstrReplace)
    End Sub

    ''' <summary>
    ''' Versions V1 and V2 are only reported and leave the settings unchanged.
    ''' </summary>
    Friend Sub Load(ByVal veintVersion As genuVersion, ByVal vVF As clsVF, ByVal vintLang As Integer)
        Dim strNameOfType As String
        Dim strP As String

        Select Case veintVersion
            Case genuVersion.V1, genuVersion.V2 : UnexpectedCase("")
            Case Else
                strNameOfType = NameOfType()
                strP = IIfStr(mblnForPhr, "Phr", "Wrd") & "_" & DataStr(vintLang)

                ' The DelPrefix key alone decides whether the prefix, suffix, bracket and style
                ' rules are read or defaulted through SetPrefs. SetPrefs also resets the replace
                ' rule, but the check below reloads that rule when it is stored.
                If vVF.GetProp(strNameOfType & "DelPrefix" & strP) Is Nothing Then
                    SetPrefs()
                Else
                    mblnDelPrefix = DataBln(vVF.GetProp(strNameOfType & "DelPrefix" & strP))
                    mstrDelPrefix = vVF.GetProp(strNameOfType & "DelPrefixText" & strP)

                    mblnDelSuffix = DataBln(vVF.GetProp(strNameOfType & "DelSuffix" & strP))
                    mstrDelSuffix = vVF.GetProp(strNameOfType & "DelSuffixText" & strP)

                    mblnDelBracks = DataBln(vVF.GetProp(strNameOfType & "DelBracks" & strP))
                    mstrDelBracks = vVF.GetProp(strNameOfType & "DelBracksText" & strP)

                    mblnDelStyles = DataBln(vVF.GetProp(strNameOfType & "DelStyles" & strP))
                    mblnDelStylesInBracks = vVF.AutoTextDelStylesInBracksSuggest
                End If

                If vVF.GetProp(strNameOfType & "Replace" & strP) Is Nothing Then
                    SetPrefsReplace()
                Else
                    mblnReplace = DataBln(vVF.GetProp(strNameOfType & "Replace" & strP))
                    mstrReplace = vVF.GetProp(strNameOfType & "ReplaceText" & strP)
                End If
                mblnUpdateExtract = True
        End Select
    End Sub

    ''' <summary>
    ''' The styles text box has no setting behind it, so it gets a fixed translated hint instead of
    ''' a value.
    ''' </summary>
    Friend Sub SetToFrm(ByVal chkDelPrefix As System.Windows.Forms.CheckBox, ByVal txtDelPrefix As System.Windows.Forms.TextBox _
                    , ByVal chkDelSuffix As System.Windows.Forms.CheckBox, ByVal txtDelSuffix As System.Windows.Forms.TextBox _
                    , ByVal chkDelBracks As System.Windows.Forms.CheckBox, ByVal txtDelBracks As System.Windows.Forms.TextBox _
                    , ByVal chkDelStyles As System.Windows.Forms.CheckBox, ByVal txtDelStyles As System.Windows.Forms.TextBox _
                    , ByVal chkReplace As System.Windows.Forms.CheckBox, ByVal txtReplace As System.Windows.Forms.TextBox)
        SetChk(chkDelPrefix, mblnDelPrefix)
        txtDelPrefix.Text = mstrDelPrefix
        SetChk(chkDelSuffix, mblnDelSuffix)
        txtDelSuffix.Text = mstrDelSuffix
        SetChk(chkDelBracks, mblnDelBracks)
        txtDelBracks.Text = mstrDelBracks
        SetChk(chkDelStyles, mblnDelStyles)
        txtDelStyles.Text = Ty("(Siehe Schriftstil-Menü)§04245§")
        SetChk(chkReplace, mblnReplace)
        txtReplace.Text = mstrReplace
    End Sub

    ''' <summary>
    ''' DelStylesInBracks has no control here and keeps its current value; the styles text box is
    ''' reset to the hint rather than read.
    ''' </summary>
    Friend Sub GetFromFrm(ByVal chkDelPrefix As System.Windows.Forms.CheckBox, ByVal txtDelPrefix As System.Windows.Forms.TextBox _
                    , ByVal chkDelSuffix As System.Windows.Forms.CheckBox, ByVal txtDelSuffix As System.Windows.Forms.TextBox _
                    , ByVal chkDelBracks As System.Windows.Forms.CheckBox, ByVal txtDelBracks As System.Windows.Forms.TextBox _
                    , ByVal chkDelStyles As System.Windows.Forms.CheckBox, ByVal txtDelStyles As System.Windows.Forms.TextBox _
                    , ByVal chkReplace As System.Windows.Forms.CheckBox, ByVal txtReplace As System.Windows.Forms.TextBox)
        mblnDelPrefix = BlnOfChk(chkDelPrefix)
        mstrDelPrefix = txtDelPrefix.Text
        mblnDelSuffix = BlnOfChk(chkDelSuffix)
        mstrDelSuffix = txtDelSuffix.Text
        mblnDelBracks = BlnOfChk(chkDelBracks)
        mstrDelBracks = txtDelBracks.Text
        mblnDelStyles = BlnOfChk(chkDelStyles)
        txtDelStyles.Text = Ty("(Siehe Schriftstil-Menü)§04246§")
        mblnReplace = BlnOfChk(chkReplace)
        mstrReplace = txtReplace.Text
        mblnUpdateExtract = True
    End Sub

    ''' <summary>
    ''' Rebuilds every parsed array from the raw texts. Prefix and suffix lists are trimmed and
    ''' compacted in place, with intDest tracking the last kept slot; e.g. " the, a ,,an" becomes
    ''' "the", "a", "an" with a count of 3.
    ''' </summary>
    Private Sub UpdateExtract()
        Dim I As Integer
        Dim intDest As Integer
        Dim strText As String
        Dim strHlp() As String
        Dim strHlp2 As String
        Dim intPos1 As Integer
        Dim strPos As String
        Dim strCut1 As String
        Dim strCut2 As String

        intDest = -1

        If mblnDelPrefix Then
            mstrPrefix = Split(mstrDelPrefix, mstrSEP_PREFIX)
            If mstrPrefix IsNot Nothing AndAlso mstrPrefix.Length > 0 Then
                For I = 0 To mstrPrefix.Length - 1
                    mstrPrefix(I) = Trim(mstrPrefix(I))
                    If Not String.IsNullOrEmpty(mstrPrefix(I)) Then
                        intDest = intDest + 1
                        mstrPrefix(intDest) = mstrPrefix(I)
                    End If
                Next
            End If
        End If
        ' Runs when the rule is off or all items are blank, so Result can rely on the count being
        ' 0 and skip the rule.
        If intDest < 0 Then
            mstrPrefix = Nothing
        Else
            ReDim Preserve mstrPrefix(intDest)
        End If
        mintNPrefix = intDest + 1

        intDest = -1

        If mblnDelSuffix Then
            mstrSuffix = Split(mstrDelSuffix, mstrSEP_SUFFIX)
            If mstrSuffix IsNot Nothing AndAlso mstrSuffix.Length > 0 Then
                For I = 0 To mstrSuffix.Length - 1
                    mstrSuffix(I) = Trim(mstrSuffix(I))
                    If Not String.IsNullOrEmpty(mstrSuffix(I)) Then
                        intDest = intDest + 1
                        mstrSuffix(intDest) = mstrSuffix(I)
                    End If
                Next
            End If
        End If

        If intDest < 0 Then
            mstrSuffix = Nothing
        Else
            ReDim Preserve mstrSuffix(intDest)
        End If
        mintNSuffix = intDest + 1

        ' Bracket pairs are collected from scratch on each parse by appending through
        ' UpdateExtractAddBrack.
        mstrBrack1 = Nothing
        mstrBrack2 = Nothing
        mintNBracks = 0

        If mblnDelBracks Then

            strText = mstrDelBracks

            ' The three standard pairs are recognised anywhere in the text, even without commas,
            ' and removed before the split so they are not added a second time. E.g. "()[]<>" adds
            ' () and [] here, and the rest "<>" later yields < and >.
            If InStr(strText, "()") > 0 Then
                strText = SReplace(strText, "()", "", False)
                UpdateExtractAddBrack("(", ")")
            End If

            If InStr(strText, "[]") > 0 Then
                strText = SReplace(strText, "[]", "", False)
                UpdateExtractAddBrack("[", "]")
            End If

            If InStr(strText, "{}") > 0 Then
                strText = SReplace(strText, "{}", "", False)
                UpdateExtractAddBrack("{", "}")
            End If

            If Not String.IsNullOrEmpty(strText) Then
                strHlp = Split(strText, mstrSEP_BRACKS)
                If strHlp IsNot Nothing AndAlso strHlp.Length > 0 Then
                    For I = 0 To strHlp.Length - 1
                        If Not String.IsNullOrEmpty(strHlp(I)) Then
                            strHlp2 = Trim(strHlp(I))
                            ' Items shorter than two characters are ignored, and longer ones use
                            ' only their first and last character; e.g. "<-->" gives the pair <
                            ' and >.
                            If Len(strHlp2) >= 2 Then UpdateExtractAddBrack(Left(strHlp2, 1), Right(strHlp2, 1))
                        End If
                    Next
                End If
            End If
        End If

        intDest = -1

        ' Each entry becomes a source and a replacement; e.g. "colour->color, x-y, ab" gives
        ' colour/color, x/y and a/b. Entries whose source ends up empty are dropped, and the
        ' parallel arrays are compacted together.
        If mblnReplace Then
            mstrReplace1 = Split(mstrReplace, mstrSEP_REPLACE)
            If mstrReplace1 IsNot Nothing AndAlso mstrReplace1.Length > 0 Then
                ReDim mstrReplace2(mstrReplace1.Length - 1)

                For I = 0 To mstrReplace1.Length - 1

                    strHlp2 = Trim(mstrReplace1(I))

                    strPos = mstrREPLACE_ARROW_1
                    intPos1 = InStr(strHlp2, strPos)
                    If intPos1 = 0 Then
                        strPos = mstrREPLACE_ARROW_2
                        intPos1 = InStr(strHlp2, strPos)
                    End If
                    If intPos1 > 0 Then

                        strCut1 = Trim(Left(strHlp2, intPos1 - 1))
                        ' The replacement starts right after whichever separator was found, so
                        ' "a-b-c" maps "a" to "b-c".
                        strCut2 = Trim(Mid(strHlp2, intPos1 + strPos.Length))

                    Else

                        ' Without a separator the first character is the source and the rest the
                        ' replacement; a single character gives an empty source and is dropped.
                        If strHlp2.Length < 2 Then
                            strCut1 = ""
                            strCut2 = ""
                        Else
                            strCut1 = Trim(Left(strHlp2, 1))
                            strCut2 = Trim(Mid(strHlp2, 2))
                        End If

                    End If
                    If Not String.IsNullOrEmpty(strCut1) Then
                        intDest = intDest + 1
                        mstrReplace1(intDest) = strCut1
                        mstrReplace2(intDest) = strCut2
                    End If

                Next
            End If
        End If

        If intDest < 0 Then
            mstrReplace1 = Nothing
            mstrReplace2 = Nothing
        Else
            ReDim Preserve mstrReplace1(intDest)
            ReDim Preserve mstrReplace2(intDest)
        End If
        mintNReplace = intDest + 1

        mblnUpdateExtract = False

    End Sub

    ''' <summary>
    ''' Appends one pair and grows both arrays by one. Duplicates are not filtered, so "(x)" after
    ''' "()" adds ( and ) twice.
    ''' </summary>
    Friend Sub UpdateExtractAddBrack(ByVal vstrBrack1 As String, ByVal vstrBrack2 As String)
        Dim intDest As Integer

        If mstrBrack1 Is Nothing Then
            intDest = 0
            ReDim mstrBrack1(0)
            ReDim mstrBrack2(0)
        Else
            intDest = mstrBrack1.Length
            ReDim Preserve mstrBrack1(intDest)
            ReDim Preserve mstrBrack2(intDest)
        End If

        mstrBrack1(intDest) = vstrBrack1
        mstrBrack2(intDest) = vstrBrack2

        mintNBracks = mintNBracks + 1

    End Sub

    ''' <summary>
    ''' Returns the first candidate, or "" when Result gives Nothing (Rig or Puz with nothing to
    ''' delete).
    ''' </summary>
    Friend Function ResultSingleString(ByVal vstrText As String, ByVal vStys As clsStys) As String
        Dim strResults() As String

        strResults = Result(vstrText, vStys)
        If strResults Is Nothing OrElse strResults.Length = 0 Then
            ResultSingleString = ""
        Else
            ResultSingleString = strResults(0)
        End If
    End Function

    ''' <summary>
    ''' Gathers deletable spans as 1-based start and length bits over the trimmed text, keeping only
    ''' those IsWholeWord accepts. It then walks mBits' counter states, each turned into a derived
    ''' text by CounterToRTF. Candidates are collected in strHlp, converted to Unicode for every
    ''' type except Rig and Puz.
    ''' </summary>
    Friend Function Result(ByVal vstrText As String, ByVal vStys As clsStys) As String()
        Dim strHlp() As String = Nothing
        Dim intHlp As Integer
        Dim I As Integer
        Dim intPos As Integer
        Dim intDest As Integer
        Dim bitAutoAdd As clsAutoTextBit
        Dim strResultAdd As String
        Dim intPos1 As Integer
        Dim intPos2 As Integer
        Dim strResults() As String
        Dim eblnDel As Boolean

        ' Empty input returns one empty string without parsing or touching the shared buffers.
        If String.IsNullOrEmpty(vstrText) Then
            ReDim strHlp(0)
            strHlp(0) = ""
            Result = strHlp
            GoTo Fin
        End If

        If mblnUpdateExtract Then UpdateExtract()

        mRTF.Clear()
        mBits.Clear()

        mRTF.FromVocFormat(vstrText, "", False, True, vStys)
        mRTF.Trim()

        ' Every listed prefix that begins the text adds its own bit at position 1, so overlapping
        ' prefixes such as "a" and "an" can both be offered.
        If mblnDelPrefix And mintNPrefix > 0 Then
            For I = 0 To mintNPrefix - 1
                If StrBeginsWith(mRTF.mstrText, mstrPrefix(I), True) Then
                    intDest = 1
                    bitAutoAdd = New clsAutoTextBit(mRTF, intDest, mstrPrefix(I).Length)
                    If bitAutoAdd.IsWholeWord(False) Then
                        mBits.AddBit(bitAutoAdd)
                    End If
                End If
            Next
        End If

        If mblnDelSuffix And mintNSuffix > 0 Then
            For I = 0 To mintNSuffix - 1
                If StrEndsWith(mRTF.mstrText, mstrSuffix(I), True) Then
                    ' 1-based start of the suffix; e.g. a text of length 10 and the suffix "ly"
                    ' give a start of 9.
                    intDest = mRTF.mstrText.Length - mstrSuffix(I).Length + 1
                    bitAutoAdd = New clsAutoTextBit(mRTF, intDest, mstrSuffix(I).Length)
                    If bitAutoAdd.IsWholeWord(False) Then
                        mBits.AddBit(bitAutoAdd)
                    End If
                End If
            Next
        End If

        ' Finds each outermost bracket span by counting nesting depth in intHlp. E.g. in "a (b (c)
        ' d) e" the opening at 3 is followed by an opening at 6 (depth 2), then closings at 8 and
        ' 11, so the bit starts at 3 with length 12 - 3 = 9.
        If mblnDelBracks And mintNBracks > 0 Then
            For I = 0 To mintNBracks - 1
                intDest = 0
                Do
                    intDest = InStr(intDest + 1, mRTF.mstrText, mstrBrack1(I))
                    If intDest = 0 Then Exit Do

                    intHlp = 1
                    intPos1 = intDest + mstrBrack1(I).Length
                    Do
                        intPos2 = InStr(intPos1, mRTF.mstrText, mstrBrack1(I))
                        intPos = InStr(intPos1, mRTF.mstrText, mstrBrack2(I))
                        If intPos2 > 0 And intPos > 0 Then
                            If intPos2 < intPos Then
                                intHlp = intHlp + 1
                                intPos1 = intPos2 + mstrBrack1(I).Length
                            ElseIf intPos < intPos2 Then
                                intHlp = intHlp - 1
                                intPos1 = intPos + mstrBrack2(I).Length
                            Else
                                intHlp = intHlp - 1
                                intPos1 = intPos + mstrBrack2(I).Length
                                Exit Do
                            End If
                        ElseIf intPos2 > 0 Then
                            intHlp = intHlp + 1
                            intPos1 = intPos2 + mstrBrack1(I).Length
                        ElseIf intPos > 0 Then
                            intHlp = intHlp - 1
                            intPos1 = intPos + mstrBrack2(I).Length
                        Else
                            Exit Do
                        End If
                    Loop While intHlp <> 0

                    ' An opening with no matching closing ends the scan for this pair, so later
                    ' openings of it are not examined.
                    If intHlp <> 0 Then Exit Do
                    bitAutoAdd = New clsAutoTextBit(mRTF, intDest, intPos1 - intDest)
                    If bitAutoAdd.IsWholeWord(False) Then
                        mBits.AddBit(bitAutoAdd)
                    End If
                    ' The next search starts just after the closing bracket, so brackets nested
                    ' inside an added span are not added again.
                    intDest = intPos1 - 1
                Loop While True
            Next
        End If

        ' Finds runs of consecutive positions whose style is marked for deletion for this type,
        ' with Pic, Vid and Txt using the Aud flag. Positions with an invalid style index neither
        ' start nor end a run.
        If mblnDelStyles Then

            intDest = -1

            For I = 0 To mRTF.mstrSty.Length - 1

                ' Each character of mstrSty is read by its code as a style index.
                intHlp = AscW(mRTF.mstrSty(I))

                If vStys.IsValidStyInd(intHlp) Then

                    Select Case meintAutoType
                        Case menuAutoType.Rig : eblnDel = vStys.mSty(intHlp).mblnAutoRigDel
                        Case menuAutoType.Puz : eblnDel = vStys.mSty(intHlp).mblnAutoPuzDel
                        Case menuAutoType.Aud : eblnDel = vStys.mSty(intHlp).mblnAutoAudDel
                        Case menuAutoType.Pho : eblnDel = vStys.mSty(intHlp).mblnAutoPhoDel
                        Case menuAutoType.Pic, menuAutoType.Vid, menuAutoType.Txt : eblnDel = vStys.mSty(intHlp).mblnAutoAudDel
                        Case Else : UnexpectedCase("")
                    End Select

                    If intDest = -1 And eblnDel Then intDest = I

                    If intDest >= 0 And Not eblnDel Then
                        ' Converts the 0-based run to 1-based; a run starting at 0 that ends
                        ' before I = 2 gives start 1 and length 2.
                        bitAutoAdd = New clsAutoTextBit(mRTF, intDest + 1, I - intDest)
                        If bitAutoAdd.IsWholeWord(mblnDelStylesInBracks) Then
                            mBits.AddBit(bitAutoAdd)
                        End If
                        intDest = -1
                    End If

                End If
            Next

            ' Closes a run that reaches the end of the text.
            If intDest >= 0 Then
                bitAutoAdd = New clsAutoTextBit(mRTF, intDest + 1, mRTF.mstrSty.Length - intDest)
                If bitAutoAdd.IsWholeWord(mblnDelStylesInBracks) Then
                    mBits.AddBit(bitAutoAdd)
                End If
                intDest = -1
            End If

        End If

        intDest = 0
        mBits.CounterReset()

        Do

            ' Re-created on each pass so a replaced text from the previous state cannot carry over
            ' when Replace returns False.
            ReDim strResults(2)
            mBits.CounterToRTF(mRTF, mRTFNew, mblnDelStylesInBracks)
            strResults(2) = mRTFNew.ToVocFormat(vStys, False, False, False)
            If mblnReplace And mintNReplace > 0 Then
                If mRTFNew.Replace(mstrReplace1, mstrReplace2) Then
                    strResults(1) = mRTFNew.ToVocFormat(vStys, False, False, False)
                End If
            End If

            ' The replaced text (index 1) is tried before the plain one (index 2).
            For I = 1 To 2
                If Not String.IsNullOrEmpty(strResults(I)) Then
                    strResultAdd = NoSort(strResults(I))
                    Select Case meintAutoType
                        Case menuAutoType.Rig, menuAutoType.Puz
                            ' For Rig and Puz, on the state for which CounterLast reports True,
                            ' the plain text is not added and the enumeration ends.
                            If mBits.CounterLast() And I = 2 Then Exit Do
                        Case Else
                            strResultAdd = vStys.UnicodeOfVLin(ISOLang(), strResultAdd, TriState.False)
                    End Select
                    If Not String.IsNullOrEmpty(strResultAdd) Then
                        intDest = intDest + 1
                        ReDim Preserve strHlp(intDest - 1)
                        strHlp(intDest - 1) = strResultAdd
                        ' Rig keeps up to mintMAX_COMBINATION_RIG candidates; every other type
                        ' stops at its first non-empty result.
                        Select Case meintAutoType
                            Case menuAutoType.Rig
                                If intDest >= mintMAX_COMBINATION_RIG Then Exit Do
                            Case menuAutoType.Puz, menuAutoType.Aud, menuAutoType.Pho
                                Exit Do
                            Case menuAutoType.Pic, menuAutoType.Vid, menuAutoType.Txt
                                Exit Do
                            Case Else
                                UnexpectedCase("")
                                Exit Do
                        End Select
                    End If
                End If
            Next

        Loop Until mBits.CounterIncrement(False)


        ' With no candidate, Rig and Puz return Nothing, while the other types fall back to the
        ' whole trimmed input converted to Unicode.
        If intDest = 0 Then

            Select Case meintAutoType
                Case menuAutoType.Rig, menuAutoType.Puz
                    strHlp = Nothing : GoTo Fin
            End Select

            ReDim strHlp(0)
            strHlp(0) = mRTF.ToVocFormat(vStys, False, False, False)
            strHlp(0) = vStys.UnicodeOfVLin(ISOLang(), strHlp(0), TriState.False)

        End If

Fin:
        Result = strHlp

    End Function

    ''' <summary>
    ''' Nothing when the instance has no parent collection.
    ''' </summary>
    Private Function ISOLang() As clsISOLang
        If mParentAutoTexts Is Nothing Then
            ISOLang = Nothing
        Else
            ISOLang = mParentAutoTexts.ISOLang()
        End If
    End Function

    ''' <summary>
    ''' Gives the raw, unparsed prefix text, or "" when prefix deletion is off.
    ''' </summary>
    Friend ReadOnly Property PrefixesForExcelOrXML() As String
        Get
            If mblnDelPrefix Then
                PrefixesForExcelOrXML = mstrDelPrefix
            Else
                PrefixesForExcelOrXML = ""
            End If
        End Get
    End Property

    ''' <summary>
    ''' Gives the parsed, trimmed prefix list after refreshing the parse; it is Nothing when prefix
    ''' deletion is off or the list has no items.
    ''' </summary>
    Friend ReadOnly Property PrefixesForStyBoldKeywords() As String()
        Get
            If mblnUpdateExtract Then UpdateExtract()
            If mblnDelPrefix Then
                PrefixesForStyBoldKeywords = mstrPrefix
            Else
                PrefixesForStyBoldKeywords = Nothing
            End If
        End Get
    End Property

#End Region 'Present

    ''' <summary>
    ''' In Result, Pic, Vid and Txt have no style flag of their own and use the Aud one.
    ''' </summary>
    Friend Enum menuAutoType As Integer
        Rig = 1
        Puz = 2
        Aud = 3
        Pho = 4
        Pic = 5
        Vid = 6
        Txt = 7
    End Enum

End Class
