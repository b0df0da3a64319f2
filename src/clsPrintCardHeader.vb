''' <summary>
''' Holds one header or footer slot of a printed card: which card side and position it is on, an
''' ordered list of content elements, and its font, colour, minimum width and multi-line choice. The
''' element list is rebuilt from either the displayed caption text (ElementsCaption) or the stored
''' data string (ElementsDataStr). Both setters split the text into plain runs and bracketed
''' segments and append each piece in order through AddElement. PossibleElements builds the bracket
''' elements the caption parser can recognise; FillCboElements shows the same list in a combo box.
''' SetToFrm pushes the state into either form, and GetFromFrm reads it back from the edit form.
''' </summary>
Friend Class clsPrintCardHeader

  Friend mParentHeaders As clsPrintCardHeaders
  Friend meintSide As menuSide
  Friend Enum menuSide As Integer
    Front
    Reverse
  End Enum

  Friend meintPosition As menuPosition
  Friend Enum menuPosition As Integer
    TopLeft
    TopCentre
    TopRight
    BottomLeft
    BottomCentre
    BottomRight
  End Enum

  ''' <summary>
  ''' Only the first mintNElement entries of mElement are valid, and mElement can be Nothing while
  ''' the count is zero; AddElement resizes the array to exactly count plus one on every append.
  ''' </summary>
  Friend mElement() As clsPrintCardHeaderElement
  Friend mintNElement As Integer
  ''' <summary>
  ''' Stored as the SelectedIndex of the form's multi-line combo box, not as a line count.
  ''' </summary>
  Friend mintMultiLine As Integer
  Friend mintMinWidth As Integer
  Friend mfntFont As System.Drawing.Font
  Friend mcolColor As System.Drawing.Color
  ''' <summary>
  ''' Shared row of 40 hyphens that FillCboElements inserts between groups of elements.
  ''' </summary>
  Friend Shared mstrCBO_SEP As String = New String("-"c, 40)

  Friend Sub New(ByVal vParentHeaders As clsPrintCardHeaders,
                 ByVal veintSide As menuSide,
                 ByVal veintPosition As menuPosition)
    mParentHeaders = vParentHeaders
    meintSide = veintSide
    meintPosition = veintPosition
    ' Every new header starts from the defaults, with no elements.
    SetPrefs()
  End Sub

  ''' <summary>
  ''' Each element is rebuilt through the element's copy constructor, so the two headers do not
  ''' share element objects. The Font reference itself is shared. When the source is empty, the old
  ''' array is kept but ignored, because the count is zero.
  ''' </summary>
  Friend Sub CopyFrom(ByVal vSource As clsPrintCardHeader)
    Dim i As Integer
    mintNElement = vSource.mintNElement
    If mintNElement > 0 Then
      ReDim mElement(mintNElement - 1)
      For i = 0 To mintNElement - 1
        mElement(i) = New clsPrintCardHeaderElement(vSource.mElement(i))
      Next
    End If

    mintMultiLine = vSource.mintMultiLine
    mintMinWidth = vSource.mintMinWidth
    mfntFont = vSource.mfntFont
    mcolColor = vSource.mcolColor
  End Sub

  ''' <summary>
  ''' Only the count is reset and the element array is left alone, so IsEmpty becomes true without
  ''' freeing anything.
  ''' </summary>
  Friend Sub SetPrefs()
    mintNElement = 0
    mintMultiLine = 0
    mintMinWidth = 20
    mfntFont = NewSecureFont("Arial", 8)
    mcolColor = System.Drawing.Color.Black
  End Sub

  ''' <summary>
  ''' Built from two independent choices: the first Select picks the top or bottom word, and the
  ''' second picks the alignment word. For example, BottomCentre takes the second branch of the
  ''' first Select and the middle branch of the second.
  ''' </summary>
  Friend ReadOnly Property Title() As String
    Get
      Dim strSide As String = ""
      Select Case meintPosition
        Case menuPosition.TopLeft, menuPosition.TopCentre, menuPosition.TopRight
          strSide = Ty("Kopfzeile§09596§")
        Case menuPosition.BottomLeft, menuPosition.BottomCentre, menuPosition.BottomRight
          strSide = Ty("Fußzeile§09597§")
        Case Else : UnexpectedCase("")
      End Select

      Dim strPosi As String = ""
      Select Case meintPosition
        Case menuPosition.TopLeft, menuPosition.BottomLeft
          strPosi = Ty("linksbündig§09598§")
        Case menuPosition.TopCentre, menuPosition.BottomCentre
          strPosi = Ty("zentriert§09599§")
        Case menuPosition.TopRight, menuPosition.BottomRight
          strPosi = Ty("rechtsbündig§09600§")
        Case Else : UnexpectedCase("")
      End Select

      Return Tx("~1 - ~2", strSide, strPosi)
    End Get
  End Property

  Friend Sub SetToFrm(ByVal frm As uctPrintCard, ByVal vVF As clsVF)
    ' The card form has one text box per side and position pair, and this header fills the one at
    ' its own index pair.
    With frm.txtHeader(meintSide, meintPosition)
      .Text = ""
      .Font = mfntFont
      .Text = ElementsCaption(vVF)
      .ForeColor = mcolColor
    End With
  End Sub

  Friend Sub SetToFrm(ByVal frm As frmPrintCardHeader, ByVal vVF As clsVF)

    frm.lblTitle.Text = Title()
    frm.txtText.Text = ElementsCaption(vVF)

    frm.mfntFont = mfntFont
    frm.lblColor.BackColor = mcolColor

    frm.lblFont.Text = FontCaption()
    ' The minimum width goes through the form's numeric text helper, and the multi-line index is
    ' selected in the combo box.
    frm.mTxtMinWidth.FromInt(mintMinWidth, True)
    SetCbo(frm.cboMultiLine, mintMultiLine)
  End Sub

  Friend Sub GetFromFrm(ByVal frm As frmPrintCardHeader, ByVal vVF As clsVF)
    ' Assigning through the setter re-parses the edited text into elements, matching bracketed
    ' names against the current candidates.
    ElementsCaption(vVF) = frm.txtText.Text
    mfntFont = frm.mfntFont
    mcolColor = frm.lblColor.BackColor
    mintMinWidth = frm.mTxtMinWidth.ToInt
    mintMultiLine = frm.cboMultiLine.SelectedIndex
  End Sub

  ''' <summary>
  ''' The getter concatenates each element's caption. The setter splits Value with 1-based InStr/Mid
  ''' positions. For example, "ab[X]cd" finds "[" at 3 and "]" at 5, and the end becomes 6. It then
  ''' adds "ab" as text and "[X]" as a candidate match, and on the next pass, finding no "[", it
  ''' adds "cd".
  ''' </summary>
  Default Friend Property ElementsCaption(ByVal vVF As clsVF) As String
    Get
      Dim intVoc As Integer
      Dim strEle As New System.Text.StringBuilder
      For intVoc = 0 To mintNElement - 1
        strEle.Append(mElement(intVoc).Caption(vVF))
      Next
      Return strEle.ToString
    End Get
    Set(ByVal Value As String)
      Dim intFrom As Integer
      ' The candidates are computed once here because each call recalculates the category list.
      Dim aCaptionPossibleElement() As clsPrintCardHeaderElement = PossibleElements(vVF)

      ' Separate element specifiers from text
      mintNElement = 0
      intFrom = 1 ' We will next look for the start point from here
      Do
        Dim intElementStart As Integer = InStr(intFrom, Value, "[")
        ' With no further bracket, the remainder is one piece; AddElementFromCaption ignores it
        ' when it is empty.
        If intElementStart = 0 Then
          AddElementFromCaption(Mid$(Value, intFrom), vVF)
          Exit Do
        End If

        ' The search starts at the "[", so "[a[b]" is taken as a single bracketed piece.
        Dim intElementEnd As Integer = InStr(intElementStart, Value, "]")
        ' An unclosed "[" leaves the whole remainder, bracket included, as one plain text element.
        If intElementEnd = 0 Then
          AddElementFromCaption(Mid$(Value, intFrom), vVF)
          Exit Do
        Else
          ' Makes intElementEnd point just past "]" so that the difference from the start is the
          ' piece length including both brackets.
          intElementEnd += "]".Length
        End If

        If intElementStart > intFrom Then
          AddElementFromCaption(Mid$(Value, intFrom, intElementStart - intFrom), vVF)
          intFrom = intElementStart
        End If
        ' Only bracketed pieces get the candidate list; a bracket whose text matches no candidate
        ' caption becomes plain text.
        AddElementFromCaption(Mid$(Value, intElementStart, intElementEnd - intElementStart), vVF, aCaptionPossibleElement)
        intFrom = intElementEnd
      Loop
    End Set
  End Property

  ''' <summary>
  ''' The same splitting as the caption setter, but each piece goes to the element's data-string
  ''' constructor and no candidate matching happens.
  ''' </summary>
  Friend Property ElementsDataStr() As String
    Get
      Dim intVoc As Integer
      Dim strEle As New System.Text.StringBuilder
      For intVoc = 0 To mintNElement - 1
        strEle.Append(mElement(intVoc).ToDataStr)
      Next intVoc
      Return strEle.ToString
    End Get
    Set(ByVal value As String)
      Dim intFrom As Integer

      ' Separate element specifiers from text
      mintNElement = 0
      intFrom = 1 ' We will next look for the start point from here
      Do
        Dim intElementStart As Integer = InStr(intFrom, value, "[")
        If intElementStart = 0 Then
          AddElementFromData(Mid$(value, intFrom))
          Exit Do
        End If

        Dim intElementEnd As Integer = InStr(intElementStart, value, "]")
        If intElementEnd = 0 Then
          AddElementFromData(Mid$(value, intFrom))
          Exit Do
        Else
          intElementEnd += "]".Length
        End If

        If intElementStart > intFrom Then
          AddElementFromData(Mid$(value, intFrom, intElementStart - intFrom))
          intFrom = intElementStart
        End If
        AddElementFromData(Mid$(value, intElementStart, intElementEnd - intElementStart))
        intFrom = intElementEnd
      Loop
    End Set
  End Property

  Private Sub AddElementFromData(ByVal vstrDataStr As String)
    ' Skips the empty remainder produced when the string ends exactly at a "]".
    If String.IsNullOrEmpty(vstrDataStr) Then
      Return
    End If

    AddElement(New clsPrintCardHeaderElement(vstrDataStr))
  End Sub

  Private Sub AddElementFromCaption(ByVal vstrCaption As String, ByVal vVF As clsVF, Optional ByVal vPossibleElements() As clsPrintCardHeaderElement = Nothing)

    If String.IsNullOrEmpty(vstrCaption) Then
      Return
    End If

    ' Without candidates, any non-empty piece becomes a Text element.
    If vPossibleElements Is Nothing OrElse vPossibleElements.Length = 0 Then
      AddElement(New clsPrintCardHeaderElement(clsPrintCardHeaderElement.menuType.Text, vstrCaption))
      Return
    End If

    Dim intElement As Integer
    For intElement = 0 To vPossibleElements.Length - 1
      ' The piece must equal a candidate's rendered caption exactly. The first match wins, and a
      ' copy of that candidate is stored.
      If vstrCaption = vPossibleElements(intElement).Caption(vVF) Then
        AddElement(New clsPrintCardHeaderElement(vPossibleElements(intElement)))
        Return
      End If
    Next

    AddElement(New clsPrintCardHeaderElement(clsPrintCardHeaderElement.menuType.Text, vstrCaption))
  End Sub

  Private Sub AddElement(ByVal vNewElement As clsPrintCardHeaderElement)
    ' Grows the array by one and keeps existing entries; the new slot is at index mintNElement.
    ReDim Preserve mElement(mintNElement)
    mElement(mintNElement) = vNewElement
    mintNElement += 1
  End Sub

  Friend Shared Sub FillCboElements(ByVal vcbo As ComboBox, ByVal vVF As clsVF)
    Dim intVoc As Integer
    Dim aPossibleElement() As clsPrintCardHeaderElement = PossibleElements(vVF)

    With vcbo
      .Items.Clear()

      For intVoc = 0 To aPossibleElement.Length - 1
        ' Separators go before candidates 5, 13 and 15, so combo positions are shifted from
        ' candidate indices. Candidate 15 exists only if at least one category was found;
        ' otherwise no third separator appears.
        Select Case intVoc
          Case 5, 13, 15 : vcbo.Items.Add(mstrCBO_SEP)
        End Select
        vcbo.Items.Add(aPossibleElement(intVoc).Caption(vVF))
      Next intVoc
    End With
  End Sub

  Private Shared Function PossibleElements(ByVal vVF As clsVF) As clsPrintCardHeaderElement()
    Dim intVoc As Integer
    Dim intResult As Integer
    Dim colCats As clsCats
    Dim cCat As clsCat
    ' Indices 0 to 14 hold the fixed elements, and intResult is the next free slot.
    Dim aPossibleElements(14) As clsPrintCardHeaderElement

    aPossibleElements(0) = New clsPrintCardHeaderElement(clsPrintCardHeaderElement.menuType.VocID)
    aPossibleElements(1) = New clsPrintCardHeaderElement(clsPrintCardHeaderElement.menuType.DateCreated)
    aPossibleElements(2) = New clsPrintCardHeaderElement(clsPrintCardHeaderElement.menuType.DateChanged)
    aPossibleElements(3) = New clsPrintCardHeaderElement(clsPrintCardHeaderElement.menuType.Num)
    aPossibleElements(4) = New clsPrintCardHeaderElement(clsPrintCardHeaderElement.menuType.Today)
    aPossibleElements(5) = New clsPrintCardHeaderElement(clsPrintCardHeaderElement.menuType.Value)
    aPossibleElements(6) = New clsPrintCardHeaderElement(clsPrintCardHeaderElement.menuType.Age)
    aPossibleElements(7) = New clsPrintCardHeaderElement(clsPrintCardHeaderElement.menuType.Units)
    aPossibleElements(8) = New clsPrintCardHeaderElement(clsPrintCardHeaderElement.menuType.FirstLearned)
    aPossibleElements(9) = New clsPrintCardHeaderElement(clsPrintCardHeaderElement.menuType.LastLearned)
    aPossibleElements(10) = New clsPrintCardHeaderElement(clsPrintCardHeaderElement.menuType.TutNextDate)
    aPossibleElements(11) = New clsPrintCardHeaderElement(clsPrintCardHeaderElement.menuType.TutBox)
    aPossibleElements(12) = New clsPrintCardHeaderElement(clsPrintCardHeaderElement.menuType.Book)
    aPossibleElements(13) = New clsPrintCardHeaderElement(clsPrintCardHeaderElement.menuType.VocCapt, 1)
    aPossibleElements(14) = New clsPrintCardHeaderElement(clsPrintCardHeaderElement.menuType.VocCapt, 2)
    intResult = 15

    colCats = New clsCats
    colCats.Calc(vVF)
    ' Categories are read from index 1 to Count. A SelRef category contributes an extra RefCont
    ' entry before its table-type entry, so the list can be longer than 15 plus the category
    ' count.
    For intVoc = 1 To colCats.Count
      cCat = colCats.mCat(intVoc)
      If cCat.meintTableType = genuFT.SelRef Then
        ReDim Preserve aPossibleElements(intResult)
        aPossibleElements(intResult) = New clsPrintCardHeaderElement(clsPrintCardHeaderElement.menuType.RefCont, cCat.mstrTableName)
        intResult += 1
      End If
      ReDim Preserve aPossibleElements(intResult)
      aPossibleElements(intResult) = New clsPrintCardHeaderElement(clsPrintCardHeaderElement.TypeOfTableType(cCat.meintTableType), cCat.mstrTableName)
      intResult += 1
    Next
    ' Assigning to the function name sets the return value.
    PossibleElements = aPossibleElements
  End Function

  Friend Function FontCaption() As String
    Return FontCaption(mfntFont)
  End Function

  ''' <summary>
  ''' Produces the font name and size followed by one word per set style flag, always in the order
  ''' bold, italic, underline, strikeout.
  ''' </summary>
  Friend Shared Function FontCaption(ByVal vfntFont As System.Drawing.Font) As String
    Dim strResult As New System.Text.StringBuilder

    strResult.Append(vfntFont.Name)
    strResult.Append(" " & Tx(Ty("~1 pt§09601§"), CultStr(vfntFont.Size, 1, False)))
    If vfntFont.Bold Then : strResult.Append(" " & Ty("fett§09602§")) : End If
    If vfntFont.Italic Then : strResult.Append(" " & Ty("kursiv§09603§")) : End If
    If vfntFont.Underline Then : strResult.Append(" " & Ty("unterstrichen§09604§")) : End If
    If vfntFont.Strikeout Then : strResult.Append(" " & Ty("durchgestrichen§09605§")) : End If
    Return strResult.ToString
  End Function

  ''' <summary>
  ''' Looks only at the element count; font, colour and width do not affect it.
  ''' </summary>
  Friend ReadOnly Property IsEmpty() As Boolean
    Get
      Return mintNElement = 0
    End Get
  End Property
End Class
