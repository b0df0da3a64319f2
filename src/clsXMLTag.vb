''' <summary>
''' Parses XML-like text into a tree of tag objects and lets callers walk and query that tree. Each
''' public constructor reads lines from a file or from a string split on CRLF, passes every line
''' through the overridable PreProcess, and joins the lines with no separators. It then hands the
''' result to Init, which scans for "&lt;" … "&gt;" spans and builds element nodes, comment nodes
''' named "!" and nameless text nodes through the overridable NewTag factories. Every node keeps its
''' parent, depth, child array, its neighbours in document order and sibling links, which are set
''' only when a closing tag is met. The instance itself is the root, with an empty name and depth 0.
''' Save writes the tree back out, and the query members search children, siblings and ancestors by
''' name.
''' </summary>
Friend Class clsXMLTag
    ''' <summary>
    ''' Name given to comment nodes; Save checks for this name to write the stored text back between
    ''' "&lt;!--" and "--&gt;".
    ''' </summary>
    Friend Const mstrTAG_NAME_REMARK As String = "!"
    Private Const mstrXML_PROCESSING_INSTRUCTION As String = "?"
    Private Const mstrXML_TAG_LCASE As String = "?xml"
    ''' <summary>
    ''' Used twice: at scan time to find doctype declarations, whose "[" and "]" must balance before
    ''' a "&gt;" ends them, and afterwards to skip them so they never become nodes.
    ''' </summary>
    Private Const mstrDOCTYPE_TAG_LCASE As String = "!doctype"
    ''' <summary>
    ''' The root has depth 0, and each node created under a parent gets the parent's depth plus one.
    ''' </summary>
    Friend mintDepth As Integer
    Friend mstrName As String
    Friend mAttribute() As clsXMLAttribute 'Teil der selben Zeile
    ''' <summary>
    ''' Nothing until the first child is added; Add then grows the array by one per child, so the
    ''' index is the order of appearance in the source.
    ''' </summary>
    Friend mChildTag() As clsXMLTag 'Untergeordnete Ebene
    Friend mblnSingle As Boolean 'Tag hat kein schliessendes Pendant
    ''' <summary>
    ''' For text nodes this is the raw text between tags, and for comment nodes it is the body
    ''' between the delimiters; UnicodeText converts it, while Save and TextSum use it as stored.
    ''' </summary>
    Private mstrISOText As String
    Private mParentTag As clsXMLTag
    ''' <summary>
    ''' Previous and next links form one chain over all nodes in document order, regardless of
    ''' nesting, starting at the root.
    ''' </summary>
    Private mPrevTag As clsXMLTag
    Private mNextTag As clsXMLTag
    ''' <summary>
    ''' Sibling links; Init fills them for all children of an element when that element's closing
    ''' tag is read.
    ''' </summary>
    Private mPrevBrotherTag As clsXMLTag
    Private mNextBrotherTag As clsXMLTag

    Friend Enum menuType
        Dict
        VF
        WikiApiSiteInfo
        WikiApiLogin
        WikiApiUserInfo
        WikiApiPageInfos
        WikiApiEditResult
    End Enum

    ''' <summary>
    ''' The file is opened with FileShare.ReadWrite, so it can be read while another process holds
    ''' it open for writing; its lines are decoded as UTF-8.
    ''' </summary>
    Friend Sub New(veintType As menuType, vstrSourcePathFile As String, ByVal vErrorLog As clsXMLErrorLog, _
                   Optional ByVal vEDict As clsEDict = Nothing, Optional ByVal vDict As clsDict = Nothing)
        'Liest die Datei in einen Tag-Baum ein
        Dim fs As New System.IO.FileStream(vstrSourcePathFile, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.ReadWrite)
        Dim sr As New System.IO.StreamReader(fs, System.Text.Encoding.UTF8)
        Dim stbFile As New System.Text.StringBuilder
        Dim strLine As String

        While sr.EndOfStream = False
            ' The error log's line counter is advanced before PreProcess, so messages written
            ' while preprocessing or parsing carry the current source line number.
            If vErrorLog IsNot Nothing Then vErrorLog.CurLine += 1
            strLine = sr.ReadLine
            strLine = PreProcess(strLine, vErrorLog, vEDict, vDict)
            ' Lines are appended without line breaks, so text on consecutive lines is joined
            ' directly, and a tag split across lines is still found because the scan runs on the
            ' joined string.
            stbFile.Append(strLine)
        End While
        SecureClose(sr, fs)
        Init(veintType, stbFile, vErrorLog)
    End Sub

    ''' <summary>
    ''' Builds the tree from text already in memory. Only CRLF separates lines, and a lone LF stays
    ''' inside a line.
    ''' </summary>
    Friend Sub New(vstrText As String, veintType As menuType, vErrorLog As clsXMLErrorLog, _
                   Optional ByVal vEDict As clsEDict = Nothing, Optional ByVal vDict As clsDict = Nothing)
        Dim stbFile As New System.Text.StringBuilder
        Dim strText() As String
        Dim strLine As String

        ' For Nothing or empty text the builder stays empty, so Init finds no "<" and no trailing
        ' text, and the root ends up with no children.
        If Not String.IsNullOrEmpty(vstrText) Then
            strText = Split(vstrText, ChrW(13) & ChrW(10))
            For Each strLine In strText
                If vErrorLog IsNot Nothing Then vErrorLog.CurLine += 1
                strLine = PreProcess(strLine, vErrorLog, vEDict, vDict)
                stbFile.Append(strLine)
            Next
        End If
        Init(veintType, stbFile, vErrorLog)
    End Sub

    ''' <summary>
    ''' Scans the joined text once from left to right. tagCurrent is the open element that receives
    ''' new nodes, and tagPrev is the last node created, used to extend the document-order chain.
    ''' intSearchFromPos is the first position after the previous tag, using the 1-based positions
    ''' of InStr and Mid.
    ''' </summary>
    Friend Sub Init(veintType As menuType, ByVal vstbFile As System.Text.StringBuilder, ByVal vErrorLog As clsXMLErrorLog)
        Dim strNextTag As String
        Dim intStartPos As Integer
        Dim intPos As Integer
        Dim blnIsARemark As Boolean

        ' Resets the root to depth 0 and the empty name; Save and the ParentTag search rely on
        ' this empty name to recognise the root.
        mintDepth = 0
        mstrName = ""
        Dim ZZZStart As Date = Now

        Dim tagCurrent As clsXMLTag
        Dim tagPrev As clsXMLTag
        Dim intSearchFromPos As Integer
        Dim strText As String 'Text ohne Leerzeichen
        Dim strTagName As String
        Dim blnIsTagStart As Boolean 'True, wenn es sich nicht um einen schliessenden Tag handelt
        Dim strTagAttributes As String
        Dim blnSingleTag As Boolean
        Dim tagChild As clsXMLTag
        Dim intNameStartPos As Integer
        Dim intNameEndPos As Integer
        Dim intAttrStartPos As Integer
        Dim strAttr As String
        Dim strEndBedingung As String
        Dim blnNoQuotation As Boolean

        tagCurrent = Me
        tagPrev = Me
        intSearchFromPos = 1
        With vstbFile.ToString
            While True
                ' InStr returns 0 when no further "<" exists, and that ends the loop once any
                ' trailing text is stored.
                intStartPos = InStr(intSearchFromPos, .ToString, "<", CompareMethod.Binary) 'Sucht das Vorkommen des nächsten Tags
                'abschliessenden Text in den Tag aufnehmen
                strNextTag = ""
                ' Picks the text before the next tag. For example, in "<a>hi<b/>", after "<a>" the
                ' search resumes at 4 and finds "<" at 6, so the text is Mid(4, 2) = "hi". With no
                ' "<" left, everything from the resume point onward is taken.
                If intStartPos = 0 And intSearchFromPos <= Len(.ToString) Then
                    strNextTag = Mid(.ToString, intSearchFromPos)
                ElseIf intStartPos > intSearchFromPos Then
                    strNextTag = Mid(.ToString, intSearchFromPos, intStartPos - intSearchFromPos)
                End If
                ' Text is dropped when the current element is dict, entry or br, or when the
                ' current node is a text node. Whitespace between tags inside any other element
                ' becomes a text node of its own.
                If strNextTag <> "" AndAlso tagCurrent.MayContainText Then
                    tagChild = tagCurrent.NewTag(tagCurrent, tagPrev, strNextTag, vErrorLog)
                    If tagPrev IsNot Nothing Then tagPrev.mNextTag = tagChild
                    tagPrev = tagChild
                    tagCurrent.Add(tagChild)
                End If
                If intStartPos = 0 Then Exit While

                'Sucht das Ende des Tag: Das nächste ">"
                strTagAttributes = ""
                intPos = intStartPos
                ' At this point the flag marks a doctype declaration; it is recomputed for
                ' comments further down once the tag's full text is known.
                blnIsARemark = StrContainsAt(.ToString, intStartPos + 1, mstrDOCTYPE_TAG_LCASE, False)
                ' Comments must end at "-->", so a ">" inside a comment body does not close it;
                ' for comments the quote counting below is also skipped.
                strEndBedingung = IIfStr(StrContainsAt(.ToString, intStartPos, "<!--", True), "-->", ">")
                blnNoQuotation = (strEndBedingung = "-->")
                Do
                    intPos = InStr(intPos + 1, .ToString, strEndBedingung, CompareMethod.Binary)
                    If intPos = 0 Then Exit Do
                    ' Moves intPos onto the last character of the terminator. For "<!--x-->"
                    ' starting at 1, "-->" is found at 6 and intPos becomes 8.
                    intPos += strEndBedingung.Length - 1
                    ' For "<!DOCTYPE a [<!ENTITY e 'v'>]>", the ">" of the ENTITY line follows one
                    ' "[" and no "]", so the search continues to the final ">", where the brackets
                    ' balance.
                    If blnIsARemark AndAlso InstrCount(.ToString, "[", intStartPos, intPos, False) _
                                         <> InstrCount(.ToString, "]", intStartPos, intPos, False) Then
                        Continue Do 'Bei einer DOCTYPE-Deklaration (ein Tag, das nicht XML ist) das nächste ">" nehmen, falls dieses in einem geschachtelten Block steht
                    End If
                    ' Outside a comment, a ">" ends the tag only when the double quotes seen since "<" are even in
                    ' number, so a ">" inside a quoted value, as in title="a>b", is read as part
                    ' of the tag.
                    If blnNoQuotation OrElse InstrCount(.ToString, """", intStartPos, intPos, False) Mod 2 = 0 Then _
                                         Exit Do 'Bei einer Quotation das nächste ">" nehmen, falls dieses ein Teil von HTML ist
                Loop
                ' With no terminator the scan stops here, and all text from this "<" onward is
                ' left out of the tree.
                If intPos = 0 Then
                    UnexpectedCase("")
                    Exit While
                End If
                ' Holds the whole tag text, from "<" through the closing ">".
                strTagAttributes = Mid(.ToString, intStartPos, intPos - intStartPos + 1)

                ' A "/" right after "<" marks a closing tag, and a "/" right before ">" marks a
                ' self-closing tag.
                blnIsTagStart = (Mid(strTagAttributes, 2, 1) <> "/")
                blnSingleTag = (Mid(strTagAttributes, strTagAttributes.Length - 1, 1) = "/")
                ' The flag is reused and now means an HTML-style comment; comments become leaf
                ' nodes carrying their body as text.
                blnIsARemark = StrBeginsWith(strTagAttributes, "<!--", True) And StrEndsWith(strTagAttributes, "-->", True)
                If blnIsARemark Then
                    strTagName = mstrTAG_NAME_REMARK
                    strAttr = ""
                    ' For "<!--x-->", the length is 8, so the body is Mid(5, 8 - 4 - 3) = "x".
                    strText = Mid(strTagAttributes, "<!--".Length + 1, strTagAttributes.Length - "<!--".Length - "-->".Length)
                    blnSingleTag = True
                Else
                    ' The name starts after "<" or "</". It ends at the first space, or else at
                    ' the "/" of "/>" or at ">". For "<br/>" (length 5) the end is 4 and the name
                    ' is Mid(2, 2) = "br". For "<a href=x>" the space is at 3, so the name is "a"
                    ' and the attributes are Trim(Mid(3, 7)) = "href=x".
                    intNameStartPos = IIfInt(blnIsTagStart, 2, 3)
                    intNameEndPos = IIfInt(blnSingleTag, strTagAttributes.Length - 1, strTagAttributes.Length)
                    intAttrStartPos = InStr(strTagAttributes, " ", CompareMethod.Binary)
                    If intAttrStartPos = 0 Then intAttrStartPos = intNameEndPos
                    ' Names are lowercased, so every lookup by name through ChildTag, ParentTag or
                    ' the sibling searches must pass lowercase names.
                    strTagName = LCase(Mid(strTagAttributes, intNameStartPos, intAttrStartPos - intNameStartPos))
                    strAttr = Trim(Mid(strTagAttributes, intAttrStartPos, intNameEndPos - intAttrStartPos))
                    strText = "" 'Tag entspricht keiner Textzeile
                End If

                ' Any tag whose name begins with "?", such as the "<?xml …?>" declaration, is
                ' stepped over without creating a node, so Save never writes it back.
                If StrBeginsWith(strTagName, mstrXML_PROCESSING_INSTRUCTION, True) Then
                    intSearchFromPos = intPos + 1 'XML-Processing instruction zu Beginn der Datei vom weiteren Verarbeiten ausnehmen
                Else
                    Select Case strTagName
                        Case mstrXML_TAG_LCASE
                            intSearchFromPos = intPos + 1 'XML-Processing instruction zu Beginn der Datei vom weiteren Verarbeiten ausnehmen
                        Case mstrDOCTYPE_TAG_LCASE
                            intSearchFromPos = intPos + 1 'Doctype-Deklaration von weiterem Verarbeiten ausnehmen
                        Case Else
                            ' Comments arrive here with blnSingleTag already set, so like
                            ' self-closing tags they are added as leaves and never become the
                            ' current element.
                            If blnSingleTag Or blnIsTagStart Or blnIsARemark Then 'Tag beginnt
                                tagChild = tagCurrent.NewTag(tagCurrent, tagPrev, strTagName, strAttr, blnSingleTag, vErrorLog)
                                If Not String.IsNullOrEmpty(strText) Then tagChild.mstrISOText = strText
                                If tagPrev IsNot Nothing Then tagPrev.mNextTag = tagChild
                                tagPrev = tagChild
                                tagCurrent.Add(tagChild)
                                ' Only an opening tag with content becomes the new current
                                ' element, so every node read until its closing tag is nested
                                ' under it.
                                If blnSingleTag = False Then
                                    tagCurrent = tagChild
                                End If
                            Else 'Plausibilitätsprüfung
                                ' A mismatched closing tag is logged but still closes the current
                                ' element whatever its name. In "<a><b></a>", the "</a>" closes b,
                                ' a stays open and is reported after the scan.
                                If tagCurrent.mstrName <> strTagName Then
                                    UnexpectedCase("")
                                    If vErrorLog IsNot Nothing Then _
                                        vErrorLog.AppendWithLinNum(0, Tx(Ty("~1 erwartet statt ~2§07340§"), _
                                                                        {Tx("</~1>", {tagCurrent.mstrName}), _
                                                                         Tx("</~1>", {strTagName})}))
                                End If
                                ' Brother links are set only when a closing tag is met, so
                                ' children of tags never closed have no previous or next brother,
                                ' nor do children of the root unless a stray closing tag is met there.
                                If tagCurrent.mChildTag IsNot Nothing Then
                                    ' Each closing tag relinks the whole child array of the
                                    ' element being closed, so every child gets links to its
                                    ' neighbours on both sides.
                                    For Ziffer As Integer = 0 To tagCurrent.mChildTag.Length - 1
                                        If Ziffer > 0 Then
                                            tagCurrent.mChildTag(Ziffer).mPrevBrotherTag = tagCurrent.mChildTag(Ziffer - 1)
                                        End If
                                        If Ziffer < tagCurrent.mChildTag.Length - 1 Then
                                            tagCurrent.mChildTag(Ziffer).mNextBrotherTag = tagCurrent.mChildTag(Ziffer + 1)
                                        End If
                                    Next
                                End If
                                ' At the root there is no parent, so a stray closing tag leaves
                                ' the root current and parsing goes on.
                                If tagCurrent.mParentTag IsNot Nothing Then tagCurrent = tagCurrent.mParentTag
                            End If
                            intSearchFromPos = intPos + 1

                    End Select
                End If
            End While
            ' Only the innermost element still open at the end is reported, with the closing tag
            ' that was expected for it.
            If tagCurrent IsNot Nothing And tagCurrent IsNot Me Then
                If vErrorLog IsNot Nothing Then vErrorLog.AppendWithLinNum(0, Tx(Ty("~1 erwartet§07341§"), {Tx("</~1>", {tagCurrent.mstrName})}))
            End If
        End With

    End Sub

    ''' <summary>
    ''' Hook applied to each source line before it is joined; the base version returns the line
    ''' unchanged, and derived classes may rewrite lines using the given dictionaries.
    ''' </summary>
    Protected Overridable Function PreProcess(vstrLine As String, vErrorLog As clsXMLErrorLog, _
                             Optional ByVal vEDict As clsEDict = Nothing, Optional ByVal vDict As clsDict = Nothing) As String
        'Liest die Zeile der XML-Datei ein
        Return vstrLine
    End Function

    ''' <summary>
    ''' Init calls these factories on the current element, so the class of the parent node decides
    ''' which class its children are built as; derived classes override them to keep the whole tree
    ''' in their own type.
    ''' </summary>
    Protected Overridable Function NewTag(ByVal vParentTag As clsXMLTag, _
                                          ByVal vPrevTag As clsXMLTag, _
                                          ByVal vstrText As String, _
                                          ByVal vErrorLog As clsXMLErrorLog) As clsXMLTag
        Return New clsXMLTag(vParentTag, vPrevTag, vstrText, vErrorLog)
    End Function

    Protected Overridable Function NewTag(ByVal vParentTag As clsXMLTag, _
                                          ByVal vPrevTag As clsXMLTag, _
                                          ByVal vstrName As String, _
                                          ByVal vstrAttributes As String, _
                                          ByVal vblnSingle As Boolean, _
                                          ByVal vErrorLog As clsXMLErrorLog) As clsXMLTag
        Return New clsXMLTag(vParentTag, vPrevTag, vstrName, vstrAttributes, vblnSingle, vErrorLog)
    End Function

    ''' <summary>
    ''' Builds a text node. Leaving the name Nothing is what marks it as text for IsTextTag,
    ''' MayContainText and Save.
    ''' </summary>
    Protected Sub New(ByVal vParentTag As clsXMLTag, _
                      ByVal vPrevTag As clsXMLTag, _
                      ByVal vstrText As String, _
                      ByVal vErrorLog As clsXMLErrorLog)

        'Wird für Text aufgerufen, der innerhalb eines Tags steht und enthält keine Tags
        mintDepth = vParentTag.mintDepth + 1
        mParentTag = vParentTag
        mPrevTag = vPrevTag
        mstrName = Nothing
        mstrISOText = vstrText
    End Sub

    ''' <summary>
    ''' Builds an element and parses its attribute text. For 'id="a b" x=1', the first "=" at 3
    ''' gives the name "id" and a quoted value "a b" ending at 8. The next "=" at 11 gives " x",
    ''' trimmed to "x", and an unquoted value "1" that runs to the end. Only double quotes delimit
    ''' values; any other value runs to the next space.
    ''' </summary>
    Protected Sub New(ByVal vParentTag As clsXMLTag, _
                      ByVal vPrevTag As clsXMLTag, _
                      ByVal vstrName As String, _
                      ByVal vstrAttributes As String, _
                      ByVal vblnSingle As Boolean, _
                      ByVal vErrorLog As clsXMLErrorLog)
        Dim intCurPos As Integer
        Dim intAttrNameEndPos As Integer
        Dim intAttrValueStartPos As Integer
        Dim intAttrValueEndPos As Integer
        Dim strAttrName As String
        Dim strAttrValue As String

        mintDepth = vParentTag.mintDepth + 1
        mParentTag = vParentTag
        mPrevTag = vPrevTag
        mstrName = vstrName
        mblnSingle = vblnSingle
        If String.IsNullOrEmpty(vstrAttributes) Then Exit Sub
        intCurPos = 1
        Do
            intAttrNameEndPos = InStr(intCurPos, vstrAttributes, "=", Microsoft.VisualBasic.CompareMethod.Binary)
            If intAttrNameEndPos = 0 Then Exit Do
            strAttrName = Trim(Mid(vstrAttributes, intCurPos, intAttrNameEndPos - intCurPos))
            intAttrValueStartPos = intAttrNameEndPos + 1
            If StrContainsAt(vstrAttributes, intAttrValueStartPos, """", True) Then
                intAttrValueStartPos = intAttrValueStartPos + 1
                intAttrValueEndPos = InStr(intAttrValueStartPos, vstrAttributes, """", CompareMethod.Binary)
                ' An unclosed quote ends parsing, so that attribute and everything after it is
                ' left out.
                If intAttrValueEndPos = 0 Then Exit Do
                strAttrValue = Mid(vstrAttributes, intAttrValueStartPos, intAttrValueEndPos - intAttrValueStartPos)
                intCurPos = intAttrValueEndPos + 1
            Else 'Ohne Anführungszeichen
                intAttrValueEndPos = InStr(intAttrValueStartPos, vstrAttributes, " ", CompareMethod.Binary)
                If intAttrValueEndPos = 0 Then intAttrValueEndPos = Len(vstrAttributes) + 1
                strAttrValue = Mid(vstrAttributes, intAttrValueStartPos, intAttrValueEndPos - intAttrValueStartPos)
                intCurPos = intAttrValueEndPos + 1
            End If
            ' Attributes with empty names are dropped; clsXMLAttribute lowercases the name and
            ' keeps the value as written.
            If Not String.IsNullOrEmpty(strAttrName) Then AddAttribute(New clsXMLAttribute(strAttrName, strAttrValue))
        Loop Until intCurPos > vstrAttributes.Length
    End Sub

    Friend ReadOnly Property IsTextTag As Boolean
        Get
            Return (mstrName Is Nothing)
        End Get
    End Property

    ''' <summary>
    ''' Grows the array by one on each call. A duplicate name is stored again, but Attribute returns
    ''' only the first match.
    ''' </summary>
    Friend Sub AddAttribute(vAttribute As clsXMLAttribute)
        If mAttribute Is Nothing Then
            ReDim mAttribute(0)
        Else
            ReDim Preserve mAttribute(mAttribute.Length)
        End If
        mAttribute(mAttribute.Length - 1) = vAttribute
    End Sub

    ''' <summary>
    ''' Looks only at direct children and compares names exactly.
    ''' </summary>
    Friend Function HasTag(vstrName As String) As Boolean
        Return (ChildTag(vstrName, Nothing) IsNot Nothing)
    End Function

    ''' <summary>
    ''' True when at least one direct child is a text node, even if element children sit beside it.
    ''' </summary>
    Friend ReadOnly Property HasTextTag As Boolean
        Get
            Dim intAscending As Integer
            Dim blnHasTextTag As Boolean

            If mChildTag Is Nothing Then Return False
            blnHasTextTag = False
            For intAscending = 0 To mChildTag.Length - 1
                If mChildTag(intAscending).IsTextTag Then
                    blnHasTextTag = True
                    Exit For
                End If
            Next
            Return blnHasTextTag
        End Get
    End Property

    Friend ReadOnly Property ChildTagCount As Integer
        Get
            If mChildTag Is Nothing Then Return 0
            Return mChildTag.Length
        End Get
    End Property

    ''' <summary>
    ''' An index out of range, or a tag with no children, gives Nothing instead of an exception.
    ''' </summary>
    Friend Function ChildTag(vintIndex As Integer) _
                      As clsXMLTag
        If mChildTag Is Nothing Then Return Nothing
        If vintIndex < 0 Or vintIndex >= mChildTag.Length Then Return Nothing
        Return mChildTag(vintIndex)
    End Function

    ''' <summary>
    ''' Returns the first direct child whose name matches exactly. The error log is written only
    ''' when the tag has no children at all; a search among existing children that finds nothing
    ''' returns Nothing without a log entry.
    ''' </summary>
    Friend Function ChildTag(vstrName As String, Optional ByVal vErrorLog As clsXMLErrorLog = Nothing) As clsXMLTag
        'Gibt Tag innerhalb von einem anderen Tag zurück
        Dim intAscending As Integer
        Dim tagReturn As clsXMLTag

        If mChildTag Is Nothing Then
            If vErrorLog IsNot Nothing Then
                vErrorLog.AppendError("", Tx(Ty("Tag <~1> nicht gefunden: ~2§08559§"), vstrName, DebugInfo))
            End If
            Return Nothing
        End If
        tagReturn = Nothing
        For intAscending = 0 To mChildTag.Length - 1
            If mChildTag(intAscending).mstrName = vstrName Then
                tagReturn = mChildTag(intAscending)
                Exit For
            End If
        Next
        Return tagReturn
    End Function

    ''' <summary>
    ''' Returns text only when the named child holds exactly one child and that child is a text
    ''' node; see TextTag.
    ''' </summary>
    Friend Function ChildTagUnicodeText(vstrChildTagName As String, ByVal vErrorLog As clsXMLErrorLog) As String
        Dim tagChild As clsXMLTag

        tagChild = ChildTag(vstrChildTagName, vErrorLog)
        If tagChild Is Nothing Then Return Nothing
        If tagChild.TextTag Is Nothing Then Return Nothing
        Return tagChild.TextTag.UnicodeText(False)
    End Function

    Friend Function ChildTagISOText(vstrChildTagName As String, ByVal vErrorLog As clsXMLErrorLog) As String
        Dim tagChild As clsXMLTag

        tagChild = ChildTag(vstrChildTagName, vErrorLog)
        If tagChild Is Nothing Then Return Nothing
        If tagChild.TextTag Is Nothing Then Return Nothing
        Return tagChild.TextTag.ISOText
    End Function

    ''' <summary>
    ''' Mixed content, several children or a lone element child all give Nothing, so "&lt;a&gt;
    ''' &lt;b/&gt;&lt;/a&gt;" has no text tag.
    ''' </summary>
    Friend Function TextTag() As clsXMLTag
        If mChildTag Is Nothing Then Return Nothing
        If mChildTag.Length <> 1 Then Return Nothing
        If mChildTag(0).IsTextTag = False Then Return Nothing
        Return mChildTag(0)
    End Function

    ''' <summary>
    ''' Children are scanned in document order and every name is tried on each child, so the first
    ''' child matching any of the names wins, not the first name in the list.
    ''' </summary>
    Friend Function ChildTag(vstrPossibleName() As String, _
                             Optional ByVal vErrorLog As clsXMLErrorLog = Nothing) As clsXMLTag
        Dim intAscending As Integer
        Dim strRequestedName As String
        Dim strFoundName As String

        If vstrPossibleName Is Nothing Then Return Nothing
        If mChildTag IsNot Nothing Then
            For intAscending = 0 To mChildTag.Length - 1
                strFoundName = mChildTag(intAscending).mstrName
                For Each strRequestedName In vstrPossibleName
                    If strRequestedName = strFoundName Then
                        Return mChildTag(intAscending)
                    End If
                Next
            Next
        End If
        If vErrorLog IsNot Nothing Then
            vErrorLog.AppendError("", Tx(Ty("Tags <~1> nicht gefunden: ~2§08560§"), Join(vstrPossibleName, "/"), DebugInfo))
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Follows the path one level at a time, always taking the first child of each name. For {"a",
    ''' "b"}, only the first "a" is searched for a "b", even if a later "a" holds one.
    ''' </summary>
    Friend Function ChildChildTag(vstrNameTree() As String, _
                                  Optional ByVal vErrorLog As clsXMLErrorLog = Nothing) As clsXMLTag
        'Gibt einen Tag durch die Angabe der Tag-Pfade zurück
        If vstrNameTree Is Nothing Then Return Nothing
        ChildChildTag = Me
        For Each strName In vstrNameTree
            ChildChildTag = ChildChildTag.ChildTag(strName, vErrorLog)
            If ChildChildTag Is Nothing Then Exit For
        Next
        If ChildChildTag Is Nothing And vErrorLog IsNot Nothing Then
            vErrorLog.Append(0, "", Tx(Ty("Tag <~1> nicht gefunden: ~2§09095§"), Join(vstrNameTree, "\"), DebugInfo))
        End If
    End Function

    Friend Function HasParent() As Boolean
        HasParent = (mParentTag IsNot Nothing)
    End Function

    ''' <summary>
    ''' Looks at all ancestors up to the root, not just the direct parent.
    ''' </summary>
    Friend Function HasParent(vstrName As String) As Boolean
        HasParent = (ParentTag(vstrName) IsNot Nothing)
    End Function

    Friend ReadOnly Property HasPrevTag As Boolean
        Get
            Return (mPrevTag IsNot Nothing)
        End Get
    End Property

    Friend ReadOnly Property HasNextTag As Boolean
        Get
            Return (mNextTag IsNot Nothing)
        End Get
    End Property

    Friend Function HasPrevBrotherTag() As Boolean
        Return (mPrevBrotherTag IsNot Nothing)
    End Function

    Friend Function HasPrevBrotherTag(vstrName As String) As Boolean
        Return (PrevBrotherTag(vstrName) IsNot Nothing)
    End Function

    Friend Function HasNextBrotherTag() As Boolean
        Return (mNextBrotherTag IsNot Nothing)
    End Function

    Friend Function HasNextBrotherTag(vstrName As String) As Boolean
        Return (NextBrotherTag(vstrName) IsNot Nothing)
    End Function

    Friend Function PrevBrotherTag() As clsXMLTag
        Return mPrevBrotherTag
    End Function

    ''' <summary>
    ''' Walks backwards along sibling links and returns the nearest earlier sibling with the name.
    ''' Nodes without sibling links yield Nothing at once.
    ''' </summary>
    Friend Function PrevBrotherTag(vstrName As String) As clsXMLTag
        Dim tagReturn As clsXMLTag
        Dim tagSeek As clsXMLTag

        tagSeek = Me
        tagReturn = Nothing
        While tagSeek.HasPrevBrotherTag
            tagSeek = tagSeek.PrevBrotherTag
            If tagSeek.mstrName = vstrName Then
                tagReturn = tagSeek
                Exit While
            End If
        End While
        Return tagReturn
    End Function

    Friend Function NextBrotherTag() As clsXMLTag
        Return mNextBrotherTag
    End Function

    ''' <summary>
    ''' Walks forward along sibling links and returns the nearest later sibling with the given name.
    ''' </summary>
    Friend Function NextBrotherTag(vstrName As String) As clsXMLTag
        Dim tagReturn As clsXMLTag
        Dim tagSeek As clsXMLTag

        tagSeek = Me
        tagReturn = Nothing
        While tagSeek.HasNextBrotherTag
            tagSeek = tagSeek.NextBrotherTag
            If tagSeek.mstrName = vstrName Then
                tagReturn = tagSeek
                Exit While
            End If
        End While
        Return tagReturn
    End Function

    ''' <summary>
    ''' Returns the nearest later sibling whose name equals any of the given names.
    ''' </summary>
    Friend Function NextBrotherTag(vstrName() As String) As clsXMLTag
        Dim tagReturn As clsXMLTag
        Dim tagSeek As clsXMLTag
        Dim str As String

        tagSeek = Me
        tagReturn = Nothing
        While tagSeek.HasNextBrotherTag
            tagSeek = tagSeek.NextBrotherTag
            For Each str In vstrName
                If tagSeek.mstrName = str Then
                    tagReturn = tagSeek
                    Exit For
                End If
            Next
            If tagReturn IsNot Nothing Then Exit While
        End While
        Return tagReturn
    End Function

    Friend Function ParentTag() As clsXMLTag
        Return mParentTag
    End Function

    ''' <summary>
    ''' Returns the nearest ancestor with the name. Because the root's name is empty, asking for ""
    ''' reaches the root when no nearer ancestor has an empty name.
    ''' </summary>
    Friend Function ParentTag(vstrName As String) As clsXMLTag
        'Gibt einen bestimmten Parent-Tag zurück
        Dim tagReturn As clsXMLTag
        Dim tagSeek As clsXMLTag

        tagSeek = Me
        tagReturn = Nothing
        While tagSeek.HasParent
            tagSeek = tagSeek.ParentTag
            If tagSeek.mstrName = vstrName Then
                tagReturn = tagSeek
                Exit While
            End If
        End While
        Return tagReturn
    End Function

    Friend ReadOnly Property PrevTag As clsXMLTag
        Get
            Return mPrevTag
        End Get
    End Property

    Friend ReadOnly Property NextTag As clsXMLTag
        Get
            Return mNextTag
        End Get
    End Property

    ''' <summary>
    ''' Returns the node that follows this subtree: the next sibling if there is one, otherwise the
    ''' next sibling of the nearest ancestor that has one. Returns Nothing when the walk climbs past
    ''' the root.
    ''' </summary>
    Friend ReadOnly Property SkipTag() As clsXMLTag
        Get
            Dim tagReturn As clsXMLTag

            tagReturn = Me
            Do
                If tagReturn.HasNextBrotherTag Then
                    tagReturn = tagReturn.NextBrotherTag
                    Exit Do
                Else
                    tagReturn = tagReturn.mParentTag
                End If
            Loop While tagReturn IsNot Nothing
            Return tagReturn
        End Get
    End Property

    ''' <summary>
    ''' Compares names exactly; stored names are lowercase, so the argument must be lowercase to
    ''' match.
    ''' </summary>
    Friend Function Attribute(vstrAttrName As String) As clsXMLAttribute
        Dim intSeek As Integer
        Dim attrReturn As clsXMLAttribute

        If mAttribute Is Nothing Then Return Nothing
        attrReturn = Nothing
        For intSeek = 0 To mAttribute.Length - 1
            If mAttribute(intSeek).mstrName = vstrAttrName Then
                attrReturn = mAttribute(intSeek)
                Exit For
            End If
        Next
        Return attrReturn
    End Function

    Friend Function HasAttr(vstrAttrName As String) As Boolean
        HasAttr = (Attribute(vstrAttrName) IsNot Nothing)
    End Function

    ''' <summary>
    ''' A missing attribute and an empty value both give "", so HasAttr is needed to tell them
    ''' apart.
    ''' </summary>
    Friend Function AttrValue(vstrAttrName As String) As String
        Dim attrLocal As clsXMLAttribute

        attrLocal = Attribute(vstrAttrName)
        If attrLocal Is Nothing Then
            Return ""
        End If
        Return attrLocal.mstrValue
    End Function

    Friend Property ISOText As String
        Get
            Return mstrISOText
        End Get
        Set(value As String)
            mstrISOText = value
        End Set
    End Property

    ''' <summary>
    ''' Default property: converts the raw stored text through clsISO.SReplace with the XML data
    ''' type, the accent flag and the optional dictionaries. Called on a non-text node, it reports
    ''' an unexpected case and returns "".
    ''' </summary>
    Default Friend ReadOnly Property UnicodeText(ByVal vblnRemoveAccents As Boolean, _
                                         Optional ByVal vEDict As clsEDict = Nothing, _
                                         Optional ByVal vDict As clsDict = Nothing) As String
        Get
            If IsTextTag Then
                Return clsISO.SReplace(mstrISOText, False, clsDicts.menuDataType.XML, False, True, vblnRemoveAccents, vEDict, vDict)
            Else
                UnexpectedCase("")
                Return ""
            End If
        End Get
    End Property

    ''' <summary>
    ''' Each addition copies the array into one a slot longer, keeping the existing order.
    ''' </summary>
    Private Sub Add(vTag As clsXMLTag)
        If mChildTag Is Nothing Then
            ReDim mChildTag(0)
        Else
            ReDim Preserve mChildTag(mChildTag.Length)
        End If
        mChildTag(mChildTag.Length - 1) = vTag
    End Sub

    ''' <summary>
    ''' Decides whether Init keeps text read while this node is the current element: text nodes and
    ''' the dict, entry and br elements get no text children.
    ''' </summary>
    Friend ReadOnly Property MayContainText() As Boolean
        Get
            If mstrName Is Nothing Then Return False 'Text-Tags enthalten keinen Text
            Select Case mstrName
                Case "dict", "entry" : Return False
                Case "br" : Return False
                Case Else : Return True
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Compares by reference against every ancestor; the node itself does not count as its own
    ''' parent.
    ''' </summary>
    Friend Function HasParent(vTag As clsXMLTag) As Boolean
        Dim tagActually As clsXMLTag
        Dim blnHasParent As Boolean

        blnHasParent = False
        tagActually = Me
        Do While tagActually.mParentTag IsNot Nothing
            If tagActually.mParentTag Is vTag Then
                blnHasParent = True
                Exit Do
            End If
            tagActually = tagActually.mParentTag
        Loop
        Return blnHasParent
    End Function

    ''' <summary>
    ''' Writes the subtree back in source order. Text and attribute values are written exactly as
    ''' stored, and comments are written between their delimiters. The root, named "", writes only
    ''' its children, so the skipped declaration and doctype do not appear.
    ''' </summary>
    Friend Overridable Sub Save(ByVal vswrNN As System.IO.StreamWriter)
        Dim intAscending As Integer

        If IsTextTag Then
            vswrNN.Write(mstrISOText)
            Exit Sub
        Else
            If mstrName = "!" Then
                vswrNN.Write("<!--" & mstrISOText & "-->")
                Exit Sub
            Else
                If mstrName = "" Then
                    '<?xml version="1.0" encoding="utf-8" ?>
                ElseIf mAttribute Is Nothing Then
                    vswrNN.Write("<" & mstrName & IIfStr(mblnSingle, " /", "") & ">")
                Else
                    vswrNN.Write("<" & mstrName)
                    For intAscending = 0 To mAttribute.Length - 1
                        mAttribute(intAscending).Save(vswrNN)
                    Next
                    vswrNN.Write(IIfStr(mblnSingle, " /", "") & ">")
                End If
            End If
        End If
        ' Self-closing tags were written with " />" above and have no children or closing tag.
        If mblnSingle Then Exit Sub
        For intAscending = 0 To ChildTagCount - 1
            mChildTag(intAscending).Save(vswrNN)
        Next
        If mstrName = "" Then
        Else
            vswrNN.Write("</" & mstrName & ">")
        End If
    End Sub

    ''' <summary>
    ''' Concatenates all descendant text nodes depth-first. Comment nodes are neither text nodes nor
    ''' parents, so their bodies are left out.
    ''' </summary>
    Friend Function TextSum() As String
        'Gibt den Klartext aller untergeordneten Text-Tags zurück
        Dim intCurChildTag As Integer
        Dim stbText As System.Text.StringBuilder

        If IsTextTag Then Return mstrISOText
        If ChildTagCount > 0 Then
            stbText = New System.Text.StringBuilder
            For intCurChildTag = 0 To ChildTagCount - 1
                stbText.Append(mChildTag(intCurChildTag).TextSum())
            Next
            Return stbText.ToString
        Else
            Return ""
        End If

    End Function

    ''' <summary>
    ''' Finds the child by reference, not by name, and gives -1 when it is absent or the tag has no
    ''' children.
    ''' </summary>
    Friend Function IndexOf(vChildTag As clsXMLTag) As Integer
        'Gibt den Index einer Unter-Tag zurück
        Dim intAscending As Integer
        Dim intReturn As Integer

        If mChildTag Is Nothing Then Return -1
        intReturn = -1
        For intAscending = 0 To mChildTag.Length - 1
            If mChildTag(intAscending) Is vChildTag Then
                intReturn = intAscending
                Exit For
            End If
        Next
        Return intReturn
    End Function

    ''' <summary>
    ''' Builds a location string for error messages: the ancestor path from ParentsToString, then
    ''' either this node's text or its opening tag with its attributes.
    ''' </summary>
    Friend ReadOnly Property DebugInfo As String
        Get
            Dim stbReturn As New System.Text.StringBuilder
            Dim intAscending As Integer

            If IsTextTag Then
                Return ParentsToString() & mstrISOText
            Else
                stbReturn.Append("<")
                stbReturn.Append(mstrName)
                If mAttribute IsNot Nothing Then
                    For intAscending = 0 To mAttribute.Length - 1
                        stbReturn.Append(" ")
                        stbReturn.Append(mAttribute(intAscending).ToString)
                    Next
                End If
                stbReturn.Append(">")
                Return ParentsToString() & stbReturn.ToString
            End If

        End Get
    End Property

    ''' <summary>
    ''' Recurses up to the root and builds the path top-down; each level adds the parent's name and
    ''' this node's index among the parent's children, and the root shows up with its empty name.
    ''' </summary>
    Friend Function ParentsToString() As String
        If mParentTag Is Nothing Then Return ""
        Return mParentTag.ParentsToString() & Tx("<~1> ~2. ", mParentTag.mstrName, DataStr(mParentTag.IndexOf(Me)))
    End Function

End Class
