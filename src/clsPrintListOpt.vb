' Holds print-list layout settings and the elements that make up one printed row, each element
' carrying a content placeholder, an alignment, a tab position given as a fraction of the column
' width, and its own nested output options. Both classes copy their fields to and from the base
' class's indexed arrays in ReadFromArrays and WriteToArrays, and the base ToStringV, FromStringV,
' Load and Save work on those arrays. The option class packs every element's string into one
' length-prefixed array slot. SetPrefs supplies defaults, GetFromFrm and SetToFrm exchange values
' with a form, and LoadVT2 reads an older sequential file format. RefreshRow turns tab fractions
' into pixel bounds that PaintRow then draws as an editable row bar, while PaintDraft draws a
' scaled page preview once mblnInitialized has been set by a load or by GetFromFrm.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Text
''' <summary>
''' One element (column slot) of a printed row; the option class below holds these in an array and
''' drives their serialization through ToStringV and FromStringV.
''' </summary>
Friend Class clsPrintListElement
    Inherits clsOpt
    '---------------------------------------------------------------
    ' class clsPrintListElement
    '
    ' Description:
    '   - manipulations of a single printlist element
    ' Changes:
    '   - 08-04-02  new
    '   - 11-04-02  read/write added
    '   - 05-01-04  PrintPreview revised
    '
    ' Unreported Changes:
    '   - none
    '
    ' Functional Groups and Responsibilities:
    '   - Initializiation:
    '     - see Clear
    '   - Read/Write:
    '     - see APIRefs
    '     - FromStringV
    '     - ToStringV
    '     - CopyFrom
    '---------------------------------------------------------------

    ' elem content
    Friend mstrContent As String

    ' elem pos
    Friend mshoAlignment As Short
    ''' <summary>
    ''' Fraction of the column width where this element ends, with 1 meaning the full width; the
    ''' defaults are 0.1, 0.55 and 1. The element's left edge is the previous element's tab
    ''' position.
    ''' </summary>
    Friend msngTabPos As Single

    ' convenience variables for outputting
    Friend mintPicXMin As Integer
    ''' <summary>
    ''' Pixel bounds of this element in the row picture, written by RefreshRow and read by PaintRow
    ''' to fill the element's bar; a min greater than max means the element has no room.
    ''' </summary>
    Friend mintPicXMax As Integer
    ''' <summary>
    ''' Pixel x of the divider drawn after this element; RefreshRow sets it only for elements 1 to
    ''' mintNElem-1.
    ''' </summary>
    Friend mintPicXTab As Integer

    ''' <summary>
    ''' Nested output options, stored as a single string in mstr(2) and parsed with the PrintList
    ''' type.
    ''' </summary>
    Friend mOutSimple As New clsOutSimpleOpt

    Dim mblnDummy As Boolean


    '---------------------------------------------------------------
    ' constructor
    '---------------------------------------------------------------
    Friend Sub New()
        MyBase.New(2, 0, 0, 1, 3, 0, 0, 1, 0, 0, 0, 0, 2, 0)
    End Sub


    '--------------------------------------------------------------------------------
    ' APIRefs
    '--------------------------------------------------------------------------------
    Protected Overrides Sub ReadFromArrays(ByVal veintVersion As genuVersion)

        ' Slots are 1-based and must match WriteToArrays exactly, because the base arrays are
        ' addressed only by index.
        mshoAlignment = msho(1)
        mintPicXMin = mint(1)
        mintPicXMax = mint(2)
        mintPicXTab = mint(3)
        msngTabPos = msng(1)
        mstrContent = mstr(1)
        Dim lstrOutSimple As String = mstr(2)

        ' The nested options are parsed from their own string, so an element round-trips with its
        ' output settings.
        mOutSimple.FromStringV(veintVersion, lstrOutSimple, clsOutSimpleOpt.menuType.PrintList)

    End Sub

    Protected Overrides Sub WriteToArrays()

        Dim lstrOutSimple As String
        ' The nested string is built before ClearArrays so all slots can then be refilled in the
        ' layout that ReadFromArrays reads back.
        lstrOutSimple = mOutSimple.ToStringV()
        ClearArrays()

        msho(1) = mshoAlignment
        mint(1) = mintPicXMin
        mint(2) = mintPicXMax
        mint(3) = mintPicXTab
        msng(1) = msngTabPos
        mstr(1) = mstrContent
        mstr(2) = lstrOutSimple

    End Sub

    '---------------------------------------------------------------
    ' initialize
    '---------------------------------------------------------------
    Friend Overloads Sub Clear()

        ' Delegates entirely to the base Clear; the element adds no reset of its own here.
        MyBase.Clear()

    End Sub

    '--------------------------------------------------------------------------------
    ' read/write
    '--------------------------------------------------------------------------------
    ' wrapper for MyBase.ToStringV
    Friend Function ToStringV() As String
        ToStringV = MyBase.ToStringV
    End Function

    ' wrapper for MyBase.FromStringV
    Friend Function FromStringV(ByVal veintVersion As genuVersion, ByVal vstrGS As String) As Integer
        Select Case veintVersion
            ' The V1 and V2 formats are not parsed through this path; they are reported through
            ' UnexpectedCase.
            Case genuVersion.V1, genuVersion.V2
                UnexpectedCase("")
            Case Else
                ' A non-negative base result counts as success; on failure the element is cleared
                ' so no partly parsed values remain.
                If MyBase.FromStringV(veintVersion, vstrGS, True) >= 0 Then
                    Return 0
                Else
                    Clear()
                    Return -1
                End If
        End Select
    End Function

    Friend Sub CopyFrom(ByVal vSource As clsPrintListElement)

        ' Copies every field by value, so the two elements stay independent afterwards.
        mstrContent = vSource.mstrContent

        mshoAlignment = vSource.mshoAlignment
        msngTabPos = vSource.msngTabPos

        mintPicXMin = vSource.mintPicXMin
        mintPicXMax = vSource.mintPicXMax
        mintPicXTab = vSource.mintPicXTab

        ' The nested options are copied into this element's existing object rather than sharing
        ' the source's reference, so later edits to one element don't reach the other.
        mOutSimple.CopyFrom(vSource.mOutSimple)

    End Sub

    '--------------------------------------------------------------------------------
    ' cleanup
    '--------------------------------------------------------------------------------
    Friend Overrides Sub Dispose()

        MyBase.Dispose()

        ' class level
        mOutSimple.Dispose()
        ' Dropping the reference after Dispose prevents the disposed nested object from being
        ' reused through this element.
        mOutSimple = Nothing

    End Sub

End Class
''' <summary>
''' Print-list options with an element array. Indices 1 to mintNElem are the visible elements, and
''' index 0 serves as the left anchor whose tab position RefreshRow forces to 0.
''' </summary>
Friend Class clsPrintListOpt
    Inherits clsOpt
    '--------------------------------------------------------------------------------
    ' class clsPrintListOpt
    '
    ' Description:
    '   - Options of printlist
    ' Changes:
    '   - 08-04-02  new
    '   - 08-11-04  read/write added
    '   - 05-01-04  PrintPreview revised
    '   - 23.12.04  Aenderungen versioniert; alte Dateien loeschen
    '
    ' Unreported Changes:
    '   - none
    '
    ' Functional Groups and Responsibilities:
    '   - Initializiation:
    '     - see SetPrefs
    '   - User actions:
    '     - see GetFromFrm
    '     - see SetToFrm
    '   - Paint:
    '     - see PaintDraft
    '     - see PaintRow
    '--------------------------------------------------------------------------------

    ' elements of printlist

    Friend Const mstrELEM_CONT_1 As String = "[1]"
    ''' <summary>
    ''' Placeholder tokens in element content; PaintRow maps them to real field names, or to the two
    ''' language names when no clsVF is passed.
    ''' </summary>
    Friend Const mstrELEM_CONT_2 As String = "[2]"
    Friend Const mstrELEM_CONT_NUM As String = "[Num]"

    ''' <summary>
    ''' Left and right pixel margins of the row picture; the usable element width is the client
    ''' width minus both.
    ''' </summary>
    Friend Const mintPIC_ROW_BRD_L_PX As Integer = 0
    Friend Const mintPIC_ROW_BRD_R_PX As Integer = 1

    Friend mintCols As Integer
    Friend mblnLine As Boolean

    Friend msngElemGapWidth_cm As Single
    Friend msngColGapWidth_cm As Single
    Friend msngFontSize As Single
    Friend msngBrdLeft_cm As Single
    Friend msngBrdRight_cm As Single
    Friend msngBrdTop_cm As Single
    Friend msngBrdBottom_cm As Single
    Friend msngRowDist_cm As Single

    ''' <summary>
    ''' Taken from the style settings of the supplied clsVF for PrintList, or 1 when none is given.
    ''' </summary>
    Friend msngParaFact As Single

    Friend mintFirstNum As Integer

    Friend mstrFileDescription As String
    Friend mblnAdjustPhrYPos As Boolean


    ''' <summary>
    ''' Highest used element index. It can be lower than mintMElem, because ReDimElem never shrinks
    ''' the array.
    ''' </summary>
    Friend mintNElem As Integer         ' number of elements
    ''' <summary>
    ''' Highest allocated index; -1 means nothing is allocated yet, so the first ReDimElem creates
    ''' every slot from 0.
    ''' </summary>
    Private mintMElem As Integer = -1   ' size of elem array
    ''' <summary>
    ''' Element drawn with the selection colors in PaintRow.
    ''' </summary>
    Friend mintElemSel As Integer       ' element selector
    Friend mElem() As clsPrintListElement           ' printlist elements


    ''' <summary>
    ''' Usable column width in the units CinOfCm returns, rounded to an integer by RefreshRow.
    ''' </summary>
    Friend mintPicRowWidth_cin As Integer
    ''' <summary>
    ''' Element gap in row-picture pixels, computed by RefreshRow.
    ''' </summary>
    Friend mintPicGapWidth_Px As Integer

    ''' <summary>
    ''' PaintDraft does nothing until this is True; successful loads and GetFromFrm set it, and
    ''' Dispose clears it.
    ''' </summary>
    Friend mblnInitialized As Boolean

    '---------------------------------------------------------------
    ' constructor
    '---------------------------------------------------------------
    Public Sub New()
        MyBase.New(1, 2, 0, 0, 4, 0, 0, 9, 0, 0, 0, 0, 2, 0)
    End Sub

    '--------------------------------------------------------------------------------
    ' APIRefs
    '--------------------------------------------------------------------------------
    Protected Overrides Sub ReadFromArrays(ByVal veintVersion As genuVersion)

        mblnLine = mbln(1)
        mblnAdjustPhrYPos = mbln(2)

        mintCols = mint(1)
        mintFirstNum = mint(2)
        mintNElem = mint(3)
        mintElemSel = mint(4)

        msngElemGapWidth_cm = msng(1)
        msngColGapWidth_cm = msng(2)
        msngFontSize = msng(3)
        msngBrdLeft_cm = msng(4)
        msngBrdRight_cm = msng(5)
        msngBrdTop_cm = msng(6)
        msngBrdBottom_cm = msng(7)
        msngRowDist_cm = msng(8)

        msngParaFact = msng(9)

        Dim lstrAllElem As String
        Dim lintLenElem As Integer
        Dim lintEle As Integer
        lstrAllElem = mstr(1)
        mstrFileDescription = mstr(2)

        ' Makes sure slots 0 to mintNElem exist before parsing, since the loop fills index 0 as
        ' well.
        ReDimElem(mintNElem)
        For lintEle = 0 To mintNElem
            ' Each element is stored as "<length>/<text>/". With the length prefix already taken,
            ' Left takes exactly the element text, so the text may itself contain "/". For
            ' "3/abc/" the text is "abc", and Mid then starts at position 3+1+1=5, which skips
            ' "abc/".
            lintLenElem = DataInt(NextStr(lstrAllElem, "/"), 0)
            mElem(lintEle).FromStringV(veintVersion, VB.Left(lstrAllElem, lintLenElem))
            lstrAllElem = VB.Mid(lstrAllElem, lintLenElem + "/".Length + 1)
        Next lintEle

    End Sub

    Protected Overrides Sub WriteToArrays()

        Dim lintEle As Integer
        Dim lstrAllElem As String
        Dim lstrElem As String
        lstrAllElem = ""
        ' Writes elements 0 to mintNElem in the same length-prefixed form that ReadFromArrays
        ' parses.
        For lintEle = 0 To mintNElem
            lstrElem = mElem(lintEle).ToStringV()
            lstrAllElem = lstrAllElem & DataStr(lstrElem.Length) & "/" & lstrElem & "/"
        Next lintEle

        ' Cleared only after every element string has been built, then refilled in the slot order
        ' ReadFromArrays reads back.
        ClearArrays()

        mbln(1) = mblnLine
        mbln(2) = mblnAdjustPhrYPos

        mint(1) = mintCols
        mint(2) = mintFirstNum
        mint(3) = mintNElem
        mint(4) = mintElemSel

        msng(1) = msngElemGapWidth_cm
        msng(2) = msngColGapWidth_cm
        msng(3) = msngFontSize
        msng(4) = msngBrdLeft_cm
        msng(5) = msngBrdRight_cm
        msng(6) = msngBrdTop_cm
        msng(7) = msngBrdBottom_cm
        msng(8) = msngRowDist_cm
        msng(9) = msngParaFact

        mstr(1) = lstrAllElem
        mstr(2) = mstrFileDescription

    End Sub

    '--------------------------------------------------------------------------------
    ' cleanup
    '--------------------------------------------------------------------------------
    Friend Overrides Sub Dispose()

        MyBase.Dispose()

        ' class level
        Dim lintEle As Integer
        ' Walks up to mintMElem rather than mintNElem, so elements allocated beyond the current
        ' count are disposed too.
        For lintEle = 0 To mintMElem
            mElem(lintEle).Dispose()
            mElem(lintEle) = Nothing
        Next lintEle

        mblnInitialized = False

    End Sub

    ''' <summary>
    ''' Grows only. Preserve keeps existing elements, and each new slot gets a fresh element, so
    ''' every index up to mintMElem is non-Nothing. For example, with mintMElem=-1, ReDimElem(3)
    ''' creates indices 0 to 3, and a later ReDimElem(2) changes nothing.
    ''' </summary>
    Friend Sub ReDimElem(ByVal vintNewDim As Integer)
        Dim lintEle As Integer
        If vintNewDim > mintMElem Then
            ReDim Preserve mElem(vintNewDim)
            For lintEle = mintMElem + 1 To vintNewDim
                mElem(lintEle) = New clsPrintListElement
            Next lintEle
            mintMElem = vintNewDim
        End If
    End Sub

    ''' <summary>
    ''' Resets the layout to the built-in defaults. Passing a clsVF takes the paragraph factor from
    ''' its styles.
    ''' </summary>
    Friend Sub SetPrefs(Optional ByVal vVF As clsVF = Nothing)

        mintCols = 1
        mblnLine = False
        msngColGapWidth_cm = 1
        msngElemGapWidth_cm = 0.5
        msngFontSize = 12
        msngBrdLeft_cm = 3
        msngBrdRight_cm = 2
        msngBrdTop_cm = 2
        msngBrdBottom_cm = 2
        msngRowDist_cm = 0.2
        If vVF Is Nothing Then
            msngParaFact = 1
        Else
            msngParaFact = vVF.Stys(clsStys.menuParaFactType.PrintList)
        End If
        mintFirstNum = 1
        mblnAdjustPhrYPos = True

        Dim lintEle As Integer
        ' The defaults give three elements: a right-aligned number ending at 10% of the column,
        ' then the two placeholders ending at 55% and 100%. Element 0 is not set here.
        mintNElem = 3
        ReDimElem(mintNElem)
        With mElem(1)
            .msngTabPos = 0.1
            .mstrContent = mstrELEM_CONT_NUM
            .mshoAlignment = eshoXAlign.Right
            ' Only element 1 gets PrintList preferences directly; the loop below copies them into
            ' the others.
            .mOutSimple.SetPrefs(clsOutSimpleOpt.menuType.PrintList)
        End With
        With mElem(2)
            .msngTabPos = 0.55
            .mstrContent = mstrELEM_CONT_1
            .mshoAlignment = eshoXAlign.Left
        End With
        With mElem(3)
            .msngTabPos = 1
            .mstrContent = mstrELEM_CONT_2
            .mshoAlignment = eshoXAlign.Left
        End With
        mintElemSel = 1
        ' Copies rather than shares, so elements 2 and 3 start equal to element 1 but can be
        ' edited separately.
        For lintEle = 2 To mintNElem
            mElem(lintEle).mOutSimple.CopyFrom(mElem(1).mOutSimple)
        Next lintEle

        mstrFileDescription = ""

    End Sub

    ''' <summary>
    ''' Reads the form's controls into the fields. The column count and the element list are not
    ''' read here, and the file description comes from the global output frame's file list.
    ''' </summary>
    Friend Sub GetFromFrm(ByVal frm As uctPrintList)

        mblnLine = BlnOfChk(frm.chkLine)
        msngElemGapWidth_cm = frm.mTxtElemGapWidth.ToSng
        msngColGapWidth_cm = frm.mTxtColGapWidth.ToSng()
        msngFontSize = frm.mDudFontSize.ToSng()
        msngBrdLeft_cm = frm.mTxtBrdLeft.ToSng()
        msngBrdRight_cm = frm.mTxtBrdRight.ToSng()
        msngBrdTop_cm = frm.mTxtBrdTop.ToSng()
        msngBrdBottom_cm = frm.mTxtBrdBottom.ToSng()
        msngRowDist_cm = frm.mTxtRowDist.ToSng()

        msngParaFact = frm.mTxtParaFact.ToSng()

        mintFirstNum = frm.mTxtFirstNum.ToInt()
        mblnAdjustPhrYPos = BlnOfChk(frm.chkAdjustPhrYPos)

        ' Reading from the form counts as initialization, which enables PaintDraft.
        mstrFileDescription = gfrmOutputFrame.mFileList.Description
        mblnInitialized = True
    End Sub

    Friend Sub SetToFrm(ByVal frm As uctPrintList)

        ' The form's block flag is raised for the whole batch of control updates and lowered only
        ' after the last one.
        frm.mblnBlockEvents = True

        SetChk(frm.chkLine, mblnLine)
        frm.mTxtElemGapWidth.FromSng(msngElemGapWidth_cm, False)
        frm.mTxtColGapWidth.FromSng(msngColGapWidth_cm, False)
        frm.mDudFontSize.FromSng(msngFontSize, True)
        frm.mTxtBrdLeft.FromSng(msngBrdLeft_cm, True)
        frm.mTxtBrdRight.FromSng(msngBrdRight_cm, True)
        frm.mTxtBrdTop.FromSng(msngBrdTop_cm, True)
        frm.mTxtBrdBottom.FromSng(msngBrdBottom_cm, True)
        frm.mTxtRowDist.FromSng(msngRowDist_cm, True)

        frm.mTxtParaFact.FromSng(msngParaFact, True)

        frm.mTxtFirstNum.FromInt(mintFirstNum, True)
        SetChk(frm.chkAdjustPhrYPos, mblnAdjustPhrYPos)

        frm.mblnBlockEvents = False

    End Sub

    ''' <summary>
    ''' Reads the older sequential format field by field, so the Input order must match the file
    ''' exactly. Returns 0 on success and -1 when the file is missing, too old, or fails partway.
    ''' </summary>
    Friend Function LoadVT2(ByVal vstrPathFile As String) As Integer
        Dim lintDummy As Integer
        Dim lintFN As Integer
        Dim lintVersion As Integer
        Dim shoTemp As Short
        Dim lintEle As Integer
        Dim lstrGS As String = ""

        Try
            If Not FileExists(vstrPathFile) Then
                Return -1
            End If
            lintFN = FreeFile()
            FileOpen(lintFN, vstrPathFile, OpenMode.Input, , OpenShare.LockWrite)
            Input(lintFN, lintVersion)
            Input(lintFN, lintDummy)
            ' Files whose version number is below 44 are refused with a message, and the file is
            ' closed before returning.
            If lintVersion < 44 Then
                MsgBoxWithProgramTitle(Ty("Diese Einstellungen wurden in einem alten Dateiformat gespeichert und können leider nicht geladen werden!§05464§"), MsgBoxStyle.OkOnly)
                FileClose(lintFN)
                Return -1
            End If
            Input(lintFN, lstrGS)
            mstrFileDescription = IOTextVT2Restore(lstrGS)
            Input(lintFN, mintCols)
            Input(lintFN, shoTemp)
            mblnLine = BlnOfShoVT2(shoTemp)
            Input(lintFN, lstrGS)
            ' Each numeric text is restored and then parsed, with the second argument used as the
            ' fallback when parsing fails.
            msngColGapWidth_cm = ValSngVT2(IOTextVT2Restore(lstrGS), 1)
            Input(lintFN, lstrGS)
            msngFontSize = ValSngVT2(IOTextVT2Restore(lstrGS), 12)
            Input(lintFN, lstrGS)
            msngElemGapWidth_cm = ValSngVT2(IOTextVT2Restore(lstrGS), 0.5)
            Input(lintFN, lstrGS)
            msngBrdLeft_cm = ValSngVT2(IOTextVT2Restore(lstrGS), 3)
            Input(lintFN, lstrGS)
            msngBrdRight_cm = ValSngVT2(IOTextVT2Restore(lstrGS), 3)
            Input(lintFN, lstrGS)
            msngBrdTop_cm = ValSngVT2(IOTextVT2Restore(lstrGS), 3)
            Input(lintFN, lstrGS)
            msngBrdBottom_cm = ValSngVT2(IOTextVT2Restore(lstrGS), 3)
            Input(lintFN, lstrGS)
            msngRowDist_cm = ValSngVT2(IOTextVT2Restore(lstrGS), 0)
            Input(lintFN, lstrGS)
            mintFirstNum = ValIntVT2(IOTextVT2Restore(lstrGS), 1)
            Input(lintFN, lstrGS)
            msngParaFact = ValSngVT2(IOTextVT2Restore(lstrGS), 1)
            Input(lintFN, mintNElem)
            Input(lintFN, mintElemSel)
            ' Elements are read into indices 1 to mintNElem only, and element 0 is not read from
            ' the file.
            If mintNElem > 0 Then
                ReDimElem(mintNElem)
                For lintEle = 1 To mintNElem
                    ' Each element is cleared first so that fields absent from this format (such
                    ' as its array data) don't keep stale values.
                    mElem(lintEle).Clear()
                    Input(lintFN, mElem(lintEle).msngTabPos)
                    Input(lintFN, mElem(lintEle).mintPicXTab)
                    Input(lintFN, lstrGS)
                    mElem(lintEle).mstrContent = IOTextVT2Restore(lstrGS)
                    Input(lintFN, mElem(lintEle).mshoAlignment)
                    Input(lintFN, mElem(lintEle).mintPicXMin)
                    Input(lintFN, mElem(lintEle).mintPicXMax)

                    ' The nested options keep reading from the same open file number, continuing
                    ' the stream right after the element's own fields.
                    mElem(lintEle).mOutSimple.LoadVT2(lintFN, clsOutSimpleOpt.menuType.PrintList)
                Next lintEle
            End If
            FileClose(lintFN)

            mblnInitialized = True
            Return 0

        Catch ex As Exception
            ' On any exception the file is closed, the error is reported, and the defaults are
            ' restored so no partly read settings remain.
            FileClose(lintFN)
            ErrorMsg(genuErrorLevel.High, ex, vstrPathFile, "")

            SetPrefs(Nothing)
            Return -1

        End Try

    End Function

    ''' <summary>
    ''' A failed save keeps the settings and returns -1.
    ''' </summary>
    Friend Function Save(ByVal vstrPathFile As String) As Integer
        ' Collapses every non-zero base result to -1.
        If MyBase.Save(vstrPathFile) = 0 Then
            Return 0
        Else
            Return -1
        End If
    End Function

    Friend Function Load(ByVal veintVersion As genuVersion, ByVal vstrPathFile As String) As Integer

        Select Case veintVersion
            Case genuVersion.V1, genuVersion.V2
                UnexpectedCase("")
            Case Else

                ' Starts from cleared default settings before loading, so the load only has to
                ' overwrite what the file contains.
                Clear()
                SetPrefs(Nothing)

                Dim lintRet As Integer
                lintRet = MyBase.Load(veintVersion, vstrPathFile, False)

                If lintRet >= 0 Then
                    mblnInitialized = True
                    Return 0
                Else
                    ' On a failed load the defaults are applied again, and mblnInitialized is left
                    ' unchanged.
                    SetPrefs(Nothing)
                    Return -1
                End If
        End Select

    End Function

    ''' <summary>
    ''' Draws a scaled page preview in which cm values become pixels through the ratio of client
    ''' size to page size. For example, a 400 px wide client, a 20 cm page and a 3 cm left border
    ''' give a paper left edge of CInt(400*0.15)-Pix(1) = 60-Pix(1).
    ''' </summary>
    Friend Sub PaintDraft( _
              ByVal g As System.Drawing.Graphics, _
              ByVal vStys As clsStys, _
              ByVal vintClientWidth As Integer, ByVal vintClientHeight As Integer, _
              ByVal vsngPageWidth_cm As Single, ByVal vsngPageHeight_cm As Single, _
              ByVal vstrElemTooSmall As String)

        ' The static flag persists across calls and stops a nested call from painting while a
        ' paint is already running.
        Static blnAlreadyRunning As Boolean
        If blnAlreadyRunning Or Not mblnInitialized Then Exit Sub
        blnAlreadyRunning = True

        Dim lbrsBorder As New SolidBrush(gColors(clsColors.menuType.PrintListDraftBorder))
        Dim lbseColor As SolidBrush
        Dim lbrsPaper As New SolidBrush(gColors(clsColors.menuType.PrintListDraftPaper))
        Dim lbrsText As New SolidBrush(gColors(clsColors.menuType.PrintListDraftText))
        Dim lbrsTextTooSmall As New SolidBrush(gColors(clsColors.menuType.PrintListDraftTextTooSmall))
        Dim lfntText As Font
        Dim lintClientHeight, lintCol, lintElem, lintLastElem, lintSpacingElem, lintHeightElem, lintGapElem As Integer
        Dim lintOffsElemElem() As Integer
        Dim lintWidthElemElem() As Integer
        Dim lintClientWidth, lintOffsColEnd, lintOffsCol, lintLinePos As Integer
        Dim lintPaperRight, lintPaperLeft, lintPaperBottom, lintPaperTop, lintOffsElemRow As Integer
        Dim lpenLines As New System.Drawing.Pen(gColors(clsColors.menuType.PrintListDraftLines))

        lintClientWidth = vintClientWidth
        lintClientHeight = vintClientHeight

        g.FillRectangle(lbrsBorder, Pix(0), Pix(0), lintClientWidth - Pix(1), lintClientHeight - Pix(1))

        lintPaperLeft = CInt(lintClientWidth * (msngBrdLeft_cm / vsngPageWidth_cm)) - Pix(1)
        lintPaperRight = lintClientWidth - CInt(lintClientWidth * (msngBrdRight_cm / vsngPageWidth_cm)) - Pix(1)
        lintPaperTop = CInt(lintClientHeight * (msngBrdTop_cm / vsngPageHeight_cm)) - Pix(1)
        lintPaperBottom = lintClientHeight - CInt(lintClientHeight * (msngBrdBottom_cm / vsngPageHeight_cm)) - Pix(1)

        Dim lsngCols As Single = mintCols
        Dim lsngWidthCol As Single
        ' The column gap is at least 2 px, so columns stay visibly apart on small previews.
        Dim lsngGapCol As Single = MaxSng(lintClientWidth * (msngColGapWidth_cm / vsngPageWidth_cm), 2)
        ' With 2 columns, a 300 px paper span and a 20 px gap, each column is (300-20)/2 = 140 px
        ' wide.
        lsngWidthCol = ((lintPaperRight - lintPaperLeft) - (lsngCols - 1) * lsngGapCol) / lsngCols

        ' The offset and width arrays start with 11 slots and grow when there are more elements.
        ReDim lintOffsElemElem(10)
        ReDim lintWidthElemElem(10)
        lintGapElem = MaxInt(CInt(lintClientWidth * (msngElemGapWidth_cm / vsngPageWidth_cm) - 1), 2)
        lintLastElem = mintNElem
        If lintLastElem > UBound(lintOffsElemElem) Then
            ReDim Preserve lintOffsElemElem(lintLastElem)
            ReDim Preserve lintWidthElemElem(lintLastElem)
        End If

        Dim lsngHeightText As Single
        If lintLastElem > 0 Then
            For lintElem = 0 To lintLastElem - 1
                ' Bar k starts at element k's tab fraction times the column width, and every bar
                ' after the first is shifted right by half a gap.
                lintOffsElemElem(lintElem) = CInt(mElem(lintElem).msngTabPos * lsngWidthCol)
                If lintElem > 0 Then
                    lintOffsElemElem(lintElem) += CInt(lintGapElem / 2)
                End If
            Next lintElem
        End If
        ' The end offset is set one gap past the column width so the last bar, after the gap is
        ' subtracted, ends exactly at the column edge. For example, with width 140, gap 10 and
        ' tabs 0, 0.1, 0.55, the offsets are 0, 19, 82 and 150, giving widths 9, 53 and 58.
        lintOffsElemElem(lintLastElem) = CInt(lsngWidthCol) + lintGapElem
        For lintElem = 0 To lintLastElem - 1
            ' Widths are clamped at 0, so overlapping tab positions draw nothing instead of a
            ' negative rectangle.
            lintWidthElemElem(lintElem) = MaxInt(lintOffsElemElem(lintElem + 1) - lintOffsElemElem(lintElem) - lintGapElem, 0)
        Next lintElem

        lfntText = vStys.mSty(0).ToFont(msngFontSize)
        ' The font height is divided by the page height converted through CinOfCm and then scaled
        ' to the client height, giving the text height in preview pixels.
        lsngHeightText = lfntText.Height / CinOfCm(vsngPageHeight_cm) * lintClientHeight
        ' Each bar takes 70% of the text height, and the spacing is the row distance plus the
        ' remaining 30%; both are at least 1 px so the row loop always advances.
        lintSpacingElem = MaxInt(CInt(msngRowDist_cm / vsngPageHeight_cm * lintClientHeight + lsngHeightText * 0.3), 1)
        lintHeightElem = MaxInt(CInt(lsngHeightText * 0.7), 1)

        For lintCol = 1 To mintCols
            lintOffsCol = lintPaperLeft + CInt((lintCol - 1) * (lsngGapCol + lsngWidthCol))
            lintOffsColEnd = lintOffsCol + CInt(lsngWidthCol)
            g.FillRectangle(lbrsPaper, lintOffsCol, lintPaperTop, lintOffsColEnd - lintOffsCol + 1, lintPaperBottom - lintPaperTop + 1)
            ' The separator is drawn only for the second and later columns, centered in the gap
            ' before the column, when lines are enabled.
            If lsngCols > 1 And mblnLine And lintCol > 1 Then
                lintLinePos = lintOffsCol - CInt(lsngGapCol / 2)
                g.DrawLine(lpenLines, lintLinePos, lintPaperTop, lintLinePos, lintPaperBottom)
            End If

            lintOffsElemRow = lintPaperTop
            ' The Do loop draws at least one row even when the paper height is zero or negative.
            Do
                For lintElem = 0 To lintLastElem - 1
                    lbseColor = lbrsText
                    ' vstrElemTooSmall flags elements by position: an "x" at position lintElem+1
                    ' selects the too-small color, which matches the 1-based element numbers.
                    If StrContainsAt(vstrElemTooSmall, lintElem + 1, "x", True, 0) Then
                        lbseColor = lbrsTextTooSmall
                    End If
                    g.FillRectangle(lbseColor, lintOffsCol + lintOffsElemElem(lintElem), lintOffsElemRow, lintWidthElemElem(lintElem), lintHeightElem)
                Next lintElem
                lintOffsElemRow = lintOffsElemRow + (lintHeightElem + lintSpacingElem)
            Loop While lintOffsElemRow <= lintPaperBottom
        Next lintCol

        ' lbseColor only points at one of these brushes, so it needs no Dispose of its own.
        lbrsBorder.Dispose()
        lbrsPaper.Dispose()
        lbrsText.Dispose()
        lbrsTextTooSmall.Dispose()
        lpenLines.Dispose()
        lfntText.Dispose()
        ' The guard is released only when the method reaches this line.
        blnAlreadyRunning = False

    End Sub

    ''' <summary>
    ''' Converts each element's tab fraction into pixel bounds. With a 301 px picture the usable
    ''' width is 300. With a 10 px gap and tabs 0, 0.1, 0.55 and 1, element 1 spans 0 to 25, element
    ''' 2 spans 35 to 160, element 3 spans 170 to 300, and the dividers fall at 30 and 165.
    ''' </summary>
    Friend Sub RefreshRow(ByVal vintPicClientWidth As Integer, ByVal vsngPageWidth_cm As Single)

        Dim lintGapWidth_Px As Integer
        Dim lintEle As Integer
        Dim lintEleWidth As Integer
        Dim llngClearWidthCol As Integer
        Dim lintTabPosMax As Integer
        Dim lintTabPosMin As Integer

        lintEleWidth = vintPicClientWidth - mintPIC_ROW_BRD_L_PX - mintPIC_ROW_BRD_R_PX

        ' The column width in cm is the page width minus both borders and all column gaps, divided
        ' by the column count.
        Dim llngWidthCol As Single = (vsngPageWidth_cm - msngBrdLeft_cm - msngBrdRight_cm - (mintCols - 1) * msngColGapWidth_cm) / mintCols
        llngClearWidthCol = CInt(CinOfCm(llngWidthCol))

        mintPicRowWidth_cin = llngClearWidthCol
        ' The gap in pixels is the gap's share of the rounded column width, applied to the usable
        ' pixel width.
        lintGapWidth_Px = CInt(CinOfCm(msngElemGapWidth_cm) / llngClearWidthCol * lintEleWidth)
        mintPicGapWidth_Px = lintGapWidth_Px

        ' Element 0 acts as the left anchor, so element 1 always starts at the left margin.
        mElem(0).msngTabPos = 0

        For lintEle = 1 To mintNElem

            lintTabPosMin = mintPIC_ROW_BRD_L_PX + CInt(mElem(lintEle - 1).msngTabPos * lintEleWidth)
            ' Half the gap is kept on each inner side of an element; the first element's left edge
            ' and the last element's right edge are not cut.
            If lintEle > 1 Then lintTabPosMin = lintTabPosMin + lintGapWidth_Px \ 2

            lintTabPosMax = mintPIC_ROW_BRD_L_PX + CInt(mElem(lintEle).msngTabPos * lintEleWidth)
            If lintEle < mintNElem Then lintTabPosMax = lintTabPosMax - lintGapWidth_Px \ 2

            mElem(lintEle).mintPicXMin = lintTabPosMin
            mElem(lintEle).mintPicXMax = lintTabPosMax

        Next lintEle

        ' Dividers sit exactly at the tab positions of the inner elements, between the half-gaps.
        If mintNElem > 1 Then
            For lintEle = 1 To mintNElem - 1
                lintTabPosMin = mintPIC_ROW_BRD_L_PX + CInt(mElem(lintEle).msngTabPos * lintEleWidth)
                mElem(lintEle).mintPicXTab = lintTabPosMin
            Next lintEle
        End If

    End Sub

    ''' <summary>
    ''' Paints the editable row bar and returns True when any element has no room, meaning its min
    ''' bound exceeds its max. RefreshRow runs first so the bounds match the current width and
    ''' settings.
    ''' </summary>
    Friend Function PaintRow(ByVal vintPicClientWidth As Integer, ByVal vintPicClientHeight As Integer, _
                      ByVal g As System.Drawing.Graphics, _
                      ByVal lblRowWidth As Label, _
                      ByVal vsngPageWidth_cm As Single, _
                      ByVal vVF As clsVF, _
                      Optional ByVal vstrLang1 As String = "", _
                      Optional ByVal vstrLang2 As String = "", _
                             Optional ByVal vblnAllowClear As Boolean = True) As Boolean

        RefreshRow(vintPicClientWidth, vsngPageWidth_cm)

        Dim lblnWidthErr As Boolean
        Dim lbrsFrontGround As SolidBrush
        Dim lbrsFrontGroundSel As SolidBrush
        Dim lfntText As Font = NewSecureFont("Arial", 8)
        Dim lintLeftJustifyLeft As Integer
        Dim lintTabPos As Integer
        Dim lintGACol2Text As Integer
        Dim lintMidText As Integer
        Dim lintGACol1Text As Integer
        Dim lintElem As Integer
        Dim lintEleWidth As Integer
        Dim lintGACol2 As Integer
        Dim lintGACol1 As Integer
        Dim lintWidthCaption As Integer
        Dim llngOffsElemRow As Integer, llngClearHeightElem As Integer
        Dim lintDrawingWidth As Integer
        Dim tr_Text As New clsTextRenderer(1, 1)

        tr_Text.Font = lfntText

        lbrsFrontGround = New SolidBrush(gColors(clsColors.menuType.PrintListRowElem))
        lbrsFrontGroundSel = New SolidBrush(gColors(clsColors.menuType.PrintListRowSelElem))

        lintEleWidth = vintPicClientWidth - mintPIC_ROW_BRD_L_PX - mintPIC_ROW_BRD_R_PX
        ' The vertical band of every bar runs from Pix(0) to the client height minus Pix(1).
        llngClearHeightElem = Pix(0)
        llngOffsElemRow = vintPicClientHeight - Pix(1)
        lintDrawingWidth = llngOffsElemRow - llngClearHeightElem

        Dim lsngRowWidth_cm As Single

        lsngRowWidth_cm = (vsngPageWidth_cm - msngBrdLeft_cm - msngBrdRight_cm - (mintCols - 1) * msngColGapWidth_cm) / mintCols

        Dim lstrCols1 As String = Ty("Breite: ~1 cm§05465§")

        Dim lstrCaption As String
        Dim lstrCols2 As String
        Dim lpenLine As Pen

        ' The caption shows the usable column width, with 2 decimals below 1 cm and 1 decimal
        ' otherwise.
        lstrCaption = Tx(lstrCols1, CultStr(lsngRowWidth_cm, IIfInt(lsngRowWidth_cm < 1, 2, 1), False))

        If Not lblRowWidth Is Nothing Then

            ' The label is written only when its text changes.
            If lblRowWidth.Text <> lstrCaption Then lblRowWidth.Text = lstrCaption

        End If

        lblnWidthErr = False
        ' With clearing disallowed, the background is filled with a rectangle in the same color
        ' instead of calling Clear.
        If vblnAllowClear Then
            g.Clear(gColors(clsColors.menuType.PrintListRow))
        Else
            Using lbrsRow As New SolidBrush(gColors(clsColors.menuType.PrintListRow))
                g.FillRectangle(lbrsRow, 0, 0, vintPicClientWidth - 1, vintPicClientHeight - 1)
            End Using
        End If


        mElem(0).msngTabPos = 0
        For lintElem = 1 To mintNElem
            lintGACol1 = mElem(lintElem).mintPicXMin
            lintGACol2 = mElem(lintElem).mintPicXMax
            ' An element with no room gets no bar but sets the error flag; its caption step below
            ' is skipped because its width is not positive.
            If lintGACol1 <= lintGACol2 Then
                If lintElem = mintElemSel Then
                    g.FillRectangle(lbrsFrontGroundSel, lintGACol1, llngClearHeightElem, lintGACol2 - lintGACol1 + 1, llngOffsElemRow - llngClearHeightElem + 1)
                Else
                    g.FillRectangle(lbrsFrontGround, lintGACol1, llngClearHeightElem, lintGACol2 - lintGACol1 + 1, llngOffsElemRow - llngClearHeightElem + 1)

                End If
            Else
                lblnWidthErr = True
            End If


            lstrCols2 = mElem(lintElem).mstrContent
            ' Placeholders are mapped to real field names through the clsVF when one is given;
            ' otherwise [1] and [2] become the bracketed language names.
            If Not vVF Is Nothing Then
                lstrCols2 = vVF.FieldNameReal(lstrCols2)
            Else
                lstrCols2 = SReplace(lstrCols2, mstrELEM_CONT_1, "[" & vstrLang1 & "]", False)
                lstrCols2 = SReplace(lstrCols2, mstrELEM_CONT_2, "[" & vstrLang2 & "]", False)
            End If

            ' The text area is inset 1 px on each side of the bar.
            lintGACol1 = lintGACol1 + Pix(1)
            lintGACol2 = lintGACol2 - Pix(1)
            lintWidthCaption = lintGACol2 - lintGACol1

            If lintWidthCaption > 0 Then

                ' A binary search finds the longest prefix that fits, and lintGACol1Text always
                ' holds a fitting length, except the starting value 1, which is kept even if it
                ' doesn't fit. For a 10-character text where 6 characters fit, the midpoints are 6
                ' (fits), 8 (doesn't) and 7 (doesn't), and the search stops with 6.
                If tr_Text.Width(lstrCols2) > lintWidthCaption Then
                    lintGACol1Text = 1
                    lintGACol2Text = Len(lstrCols2)
                    Do
                        lintMidText = CInt((lintGACol1Text + lintGACol2Text) / 2)
                        If tr_Text.Width(VB.Left(lstrCols2, lintMidText)) <= lintWidthCaption Then
                            lintGACol1Text = lintMidText
                        Else
                            lintGACol2Text = lintMidText
                        End If
                    Loop Until lintGACol1Text + 1 >= lintGACol2Text

                    lstrCols2 = VB.Left(lstrCols2, lintGACol1Text)

                End If

                ' left pos of text depends on textalignment
                Select Case mElem(lintElem).mshoAlignment
                    Case eshoXAlign.Left
                        lintLeftJustifyLeft = lintGACol1
                    Case eshoXAlign.Right
                        ' Right alignment places the text so it ends at the right inset; center
                        ' splits the spare width in half with integer division.
                        lintLeftJustifyLeft = lintGACol1 + (lintWidthCaption - tr_Text.Width(lstrCols2))
                    Case eshoXAlign.Center
                        lintLeftJustifyLeft = lintGACol1 + (lintWidthCaption - tr_Text.Width(lstrCols2)) \ 2
                End Select
                ' center text vertical
                lintTabPos = (vintPicClientHeight - tr_Text.Height(lstrCols2)) \ 2
                ' The text is drawn in the selection color only for the selected element.
                tr_Text.DrawText(g, lstrCols2, lintLeftJustifyLeft, lintTabPos, IIfCol((lintElem = mintElemSel), gColors(clsColors.menuType.PrintListRowSelElemText), gColors(clsColors.menuType.PrintListRowElemText)))
            End If
        Next lintElem

        If mintNElem > 1 Then
            lpenLine = New System.Drawing.Pen(gColors(clsColors.menuType.PrintListRowLine))
            ' Divider lines for the inner elements span the full bar height at the positions
            ' RefreshRow stored in mintPicXTab.
            For lintElem = 1 To mintNElem - 1
                lintGACol1 = mElem(lintElem).mintPicXTab
                g.DrawLine(lpenLine, lintGACol1, llngClearHeightElem, lintGACol1, llngClearHeightElem + lintDrawingWidth)
            Next lintElem
            lpenLine.Dispose()
        End If


        lbrsFrontGroundSel.Dispose()
        lbrsFrontGround.Dispose()
        tr_Text.Dispose()
        lfntText.Dispose()
        ' True if any element lacked room, so the caller can flag the layout.
        PaintRow = lblnWidthErr
    End Function
End Class
