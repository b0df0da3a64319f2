' Keeps per-control settings keyed by enum values and models one training word placed in a
' crossword or word-search grid. clsControlTag stores Int32 and Color values in parallel key/value
' arrays that grow by one entry for each new key. clsCrossAbf holds a word's text, reversed text,
' style, question and score, plus two placements: the word's own start and step (Pos, Dx, Dy, Len)
' and a second, entered placement (CPos, Cdx, Cdy, CLen). Instances come from explicit values,
' from an older file read with Input, or from a StreamReader holding one field per line. Save and
' Load must keep the same field order. WordIsCorrect compares the two placements or checks the
' grid cells along the word.
Option Explicit On
Option Strict On

Imports System.Drawing
Imports System.Drawing.Text
Imports System.Windows.Forms
Imports System.IO
Imports Vokabeltrainer.clsCrossAbf.menuDirec
Imports Vokabeltrainer.clsControlTag.menuKeyInt
Imports Vokabeltrainer.clsControlTag.menuKeyCol

''' <summary>
''' Small map from enum keys to values, kept as two pairs of parallel arrays rather than a
''' dictionary.
''' </summary>
Friend Class clsControlTag
    Friend Const mstrKEY_TEXT As String = "Text"
    Friend Const mstrKEY_TOOL_TIP_TEXT As String = "ToolTipText"
    '
    Friend Enum menuKeyInt
        Text
        ToolTipText
    End Enum
    Friend Enum menuKeyCol
        BackColor
        DgvBackgroundColor
        ForeColor
        CmdMouseDownBackColor
        CmdMouseOverBackColor
    End Enum
    ''' <summary>
    ''' Entry i of a key array pairs with entry i of the value array of the same type. Keys stay
    ''' unique because both setters overwrite an existing key instead of appending.
    ''' </summary>
    Friend meintKeyInt() As menuKeyInt
    Friend meintKeyCol() As menuKeyCol
    Friend mintValueInt() As Int32
    Friend mcolValueCol() As Color
    ''' <summary>
    ''' Reads by linear search. A missing key, or no arrays at all, returns 0, so an absent key
    ''' cannot be told apart from a stored 0.
    ''' </summary>
    Friend Default Property ValueInt(ByVal veintKeyInt As menuKeyInt) As Int32
        Get
            If meintKeyInt Is Nothing Then Return Nothing
            If meintKeyInt.Length = 0 Then Return Nothing
            '
            Dim i As Int32
            For i = 0 To meintKeyInt.Length - 1
                If meintKeyInt(i) = veintKeyInt Then
                    Return mintValueInt(i)
                End If
            Next
        End Get
        Set(ByVal Value As Int32)
            ' L is the current entry count. A found key is overwritten in place; otherwise both
            ' arrays grow to L+1 and the pair is appended at index L. Example: with only Text
            ' stored, setting ToolTipText gives L=1, both arrays get two elements, and the new
            ' pair sits at index 1.
            Dim L As Int32 = 0
            If meintKeyInt Is Nothing = False Then
                L = meintKeyInt.Length
                Dim i As Int32
                For i = 0 To L - 1
                    If meintKeyInt(i) = veintKeyInt Then
                        mintValueInt(i) = Value
                        Exit Property
                    End If
                Next
            End If
            '
            ReDim Preserve meintKeyInt(L)
            ReDim Preserve mintValueInt(L)
            meintKeyInt(L) = veintKeyInt
            mintValueInt(L) = Value
        End Set
    End Property
    ''' <summary>
    ''' Same scheme as ValueInt for colours. A missing key returns the default Color, which is
    ''' Color.Empty.
    ''' </summary>
    Friend Property ValueCol(ByVal veintKeyCol As menuKeyCol) As Color
        Get
            If meintKeyCol Is Nothing Then Return Nothing
            If meintKeyCol.Length = 0 Then Return Nothing
            '
            Dim i As Int32
            For i = 0 To meintKeyCol.Length - 1
                If meintKeyCol(i) = veintKeyCol Then
                    Return mcolValueCol(i)
                End If
            Next
        End Get
        Set(ByVal Value As Color)
            Dim L As Int32 = 0
            If meintKeyCol Is Nothing = False Then
                L = meintKeyCol.Length
                Dim i As Int32
                For i = 0 To L - 1
                    If meintKeyCol(i) = veintKeyCol Then
                        mcolValueCol(i) = Value
                        Exit Property
                    End If
                Next
            End If
            '
            ReDim Preserve meintKeyCol(L)
            ReDim Preserve mcolValueCol(L)
            meintKeyCol(L) = veintKeyCol
            mcolValueCol(L) = Value
        End Set
    End Property
End Class

''' <summary>
''' One word in a crossword or search training, with its placement in the field and its persistence.
''' </summary>
Friend Class clsCrossAbf
    Friend mintVocID As Int32 '   Zuordnung zur Voc(0 to mL)
    Friend mintHash As Int32
    Friend mintMis As Int32 '   Anzahl Miszahlen
    Friend mstrText As String '   Traininsgstext
    Friend mstrTextR As String '   Traininsgstext umgekehrt
    Friend mstrStyle As String '   Trainingsstil
    Friend mstrStyleR As String '   Trainingsstil umgekehrt
    Friend mintLen As Int32 '   = Len(.Text)
    Friend mstrQuestion As String '   Fragetext
    Friend mintScore As Int32 '   aktuelle Punktzahl
    Friend mblnWritten As Boolean '   wurde probeweise in Kreuzwort eingetragen
    Friend mintIAbf As Int32 '   laufende Abfrageidentifikation
    Friend mintSystem As Int32 '   intern verwendet für zweites Kreuzwort mit Nummern
    Friend mintSysX As Int32 '   intern verwendet für x-Position der Zahl
    Friend mintSysY As Int32 '   intern verwendet für y-Position der Zahl
    Friend mblnRev As Boolean '   Wort wurde gedreht
    Friend mintPosX As Int32 '   x-Position des ersten Buchstabens
    Friend mintPosY As Int32 '   y-Position des ersten Buchstabens
    ''' <summary>
    ''' Step per letter from the first letter. GetLastPos, TurnPos and CalcDirection all derive from
    ''' these two values.
    ''' </summary>
    Friend mintDx As Int32
    Friend mintDy As Int32
    Friend Enum menuDirec
        Right
        Down
        RightDown
        RightUp
    End Enum
    Friend meintDirec As menuDirec = menuDirec.Right
    Friend mintCPosX As Int32 '   x-Position des ersten Buchstabens im Kreuzwortfeld
    Friend mintCPosY As Int32 '   y-Position des ersten Buchstabens im Kreuzwortfeld
    ''' <summary>
    ''' Step and length of the entered placement. They are compared against Dx, Dy and Len by
    ''' PosEqualsCPos.
    ''' </summary>
    Friend mintCdx As Int32
    Friend mintCdy As Int32
    Friend mintCLen As Int32 '   intern verwendet für eingetragene Trainingstext
    Friend mstrTransQMx As String '   Fragetext für alle ausgewählten Sprachen
    '
    Friend Sub New(ByVal vintVocID As Int32, ByVal vintHash As Int32, ByVal vstrText As String, ByVal vstrStyle As String, ByVal vstrQuestion As String, ByVal vintIAbf As Int32, ByVal vstrTransQMx As String)
        mintVocID = vintVocID
        mintHash = vintHash
        mstrText = vstrText
        mstrTextR = StrReverse(vstrText)
        mstrStyle = vstrStyle
        mstrStyleR = StrReverse(vstrStyle)
        mintLen = Len(vstrText)
        mstrQuestion = vstrQuestion
        mintIAbf = vintIAbf
        mstrTransQMx = vstrTransQMx
        mblnWritten = False
        mintPosX = 0
        mintPosY = 0
    End Sub
    Friend Sub Dispose()
    End Sub
    ''' <summary>
    ''' Reads one word from an open legacy file number in the older field order.
    ''' </summary>
    Friend Sub New(ByVal vintNFile As Int32)
        LoadVT2(vintNFile)
    End Sub
    ''' <summary>
    ''' Reads one word from a line-per-field stream written by Save.
    ''' </summary>
    Friend Sub New(ByVal veintVersion As genuVersion, ByVal srd As StreamReader, ByVal vintFileVersion As Int32)
        Load(veintVersion, srd, vintFileVersion)
    End Sub
    ''' <summary>
    ''' Copies every field one by one. Any new field must also be added here, in Save, Load and
    ''' LoadVT2.
    ''' </summary>
    Friend Sub CopyFrom(ByVal vSource As clsCrossAbf)
        mintVocID = vSource.mintVocID
        mintHash = vSource.mintHash
        mintMis = vSource.mintMis
        mstrText = vSource.mstrText
        mstrTextR = vSource.mstrTextR
        mstrStyle = vSource.mstrStyle
        mstrStyleR = vSource.mstrStyleR
        mintLen = vSource.mintLen
        mstrQuestion = vSource.mstrQuestion
        mintScore = vSource.mintScore
        mblnWritten = vSource.mblnWritten
        mintIAbf = vSource.mintIAbf
        mintSystem = vSource.mintSystem
        mintSysX = vSource.mintSysX
        mintSysY = vSource.mintSysY
        mblnRev = vSource.mblnRev
        mintPosX = vSource.mintPosX
        mintPosY = vSource.mintPosY
        mintDx = vSource.mintDx
        mintDy = vSource.mintDy
        meintDirec = vSource.meintDirec
        mintCPosX = vSource.mintCPosX
        mintCPosY = vSource.mintCPosY
        mintCdx = vSource.mintCdx
        mintCdy = vSource.mintCdy
        mintCLen = vSource.mintCLen
        mstrTransQMx = vSource.mstrTransQMx
    End Sub
    ''' <summary>
    ''' Upper-cases the text and its reverse together so they stay mirror images. The style strings
    ''' are left unchanged.
    ''' </summary>
    Friend Sub TextToUpper()
        mstrText = UCase(mstrText)
        mstrTextR = UCase(mstrTextR)
    End Sub
    ''' <summary>
    ''' Both coordinates must be positive, so 0 in either one, as set by ClearPos, counts as
    ''' unplaced.
    ''' </summary>
    Friend ReadOnly Property IsUsedInField() As Boolean
        Get
            Return mintPosX > 0 And mintPosY > 0
        End Get
    End Property
    ''' <summary>
    ''' Moves the start to the old last letter and negates the step, so the same cells are covered
    ''' in reverse order. Example: PosX=3, Len=4, Dx=1 becomes PosX=6, Dx=-1, covering 6,5,4,3. The
    ''' text fields themselves are not swapped; only mblnRev records the turn.
    ''' </summary>
    Friend Sub TurnPos()
        mintPosX += (mintLen - 1) * mintDx
        mintPosY += (mintLen - 1) * mintDy
        mintDx *= -1
        mintDy *= -1
        '
        mblnRev = Not mblnRev
    End Sub
    ''' <summary>
    ''' Later checks override earlier ones. Dx=0 gives Down, Dx=Dy gives RightDown, Dx+Dy=0 gives
    ''' RightUp, and anything else stays Right. Example: Dx=1, Dy=-1 sums to 0, giving RightUp.
    ''' Dx=-1, Dy=0 stays Right, so a turned word keeps its axis. Dx=Dy=0 ends as RightUp.
    ''' </summary>
    Friend Sub CalcDirection()
        meintDirec = menuDirec.Right
        If mintDx = 0 Then meintDirec = menuDirec.Down
        If mintDx = mintDy Then meintDirec = menuDirec.RightDown
        If mintDx + mintDy = 0 Then meintDirec = menuDirec.RightUp
    End Sub
    ''' <summary>
    ''' Writes one line per field, and this order defines the format that Load reads back. Booleans
    ''' and the direction, as an integer, go through DataStr, and texts go through IOText.
    ''' </summary>
    Friend Sub Save(ByVal swr As StreamWriter)
        swr.WriteLine(DataStr(mintVocID))
        swr.WriteLine(DataStr(mintHash))
        swr.WriteLine(DataStr(mintMis))
        swr.WriteLine(IOText(mstrText))
        swr.WriteLine(IOText(mstrTextR))
        swr.WriteLine(IOText(mstrStyle))
        swr.WriteLine(IOText(mstrStyleR))
        swr.WriteLine(DataStr(mintLen))
        swr.WriteLine(IOText(mstrQuestion))
        swr.WriteLine(DataStr(mintScore))
        swr.WriteLine(DataStr(mblnWritten))
        swr.WriteLine(DataStr(mintIAbf))
        swr.WriteLine(DataStr(mintSystem))
        swr.WriteLine(DataStr(mintSysX))
        swr.WriteLine(DataStr(mintSysY))
        swr.WriteLine(DataStr(mblnRev))
        swr.WriteLine(DataStr(mintPosX))
        swr.WriteLine(DataStr(mintPosY))
        swr.WriteLine(DataStr(mintDx))
        swr.WriteLine(DataStr(mintDy))
        swr.WriteLine(DataStr(CInt(meintDirec)))
        swr.WriteLine(DataStr(mintCPosX))
        swr.WriteLine(DataStr(mintCPosY))
        swr.WriteLine(DataStr(mintCdx))
        swr.WriteLine(DataStr(mintCdy))
        swr.WriteLine(DataStr(mintCLen))
        swr.WriteLine(IOText(mstrTransQMx))
    End Sub
    ''' <summary>
    ''' The older format stores no hash, so the hash is set to 0. Its booleans are stored as Int16
    ''' and converted by BlnOfShoVT2, and its texts are restored by IOTextVT2Restore.
    ''' </summary>
    Private Sub LoadVT2(ByVal vintNFile As Int32)
        Dim intDirec As Int32
        Dim shoDummy As Int16
        Dim strDummy As String = ""
        '
        Input(vintNFile, mintVocID)
        mintHash = 0
        Input(vintNFile, mintMis)
        Input(vintNFile, strDummy)
        mstrText = IOTextVT2Restore(strDummy)
        Input(vintNFile, strDummy)
        mstrTextR = IOTextVT2Restore(strDummy)
        Input(vintNFile, strDummy)
        mstrStyle = IOTextVT2Restore(strDummy)
        Input(vintNFile, strDummy)
        mstrStyleR = IOTextVT2Restore(strDummy)
        Input(vintNFile, mintLen)
        Input(vintNFile, strDummy)
        mstrQuestion = IOTextVT2Restore(strDummy)
        Input(vintNFile, mintScore)
        Input(vintNFile, shoDummy)
        mblnWritten = BlnOfShoVT2(shoDummy)
        Input(vintNFile, mintIAbf)
        Input(vintNFile, mintSystem)
        Input(vintNFile, mintSysX)
        Input(vintNFile, mintSysY)
        Input(vintNFile, shoDummy)
        mblnRev = BlnOfShoVT2(shoDummy)
        Input(vintNFile, mintPosX)
        Input(vintNFile, mintPosY)
        Input(vintNFile, mintDx)
        Input(vintNFile, mintDy)
        Input(vintNFile, intDirec)
        Try
            meintDirec = CType(intDirec, menuDirec)
        Catch ex As Exception
            meintDirec = menuDirec.Right
        End Try
        Input(vintNFile, mintCPosX)
        Input(vintNFile, mintCPosY)
        Input(vintNFile, mintCdx)
        Input(vintNFile, mintCdy)
        Input(vintNFile, mintCLen)
        Input(vintNFile, strDummy)
        mstrTransQMx = IOTextVT2Restore(strDummy)
    End Sub
    ''' <summary>
    ''' Versions V1 and V2 are reported through UnexpectedCase and leave the fields unset. Every
    ''' other version reads the lines in Save's order.
    ''' </summary>
    Private Sub Load(ByVal veintVersion As genuVersion, ByVal srd As StreamReader, ByVal vintFileVersion As Int32)
        Dim intDirec As Int32
        '
        Select Case veintVersion
            Case genuVersion.V1, genuVersion.V2
                UnexpectedCase("")
            Case Else
                mintVocID = DataInt(srd.ReadLine, 0)
                ' Files below version 40025 have no hash line, so no line is consumed here and the
                ' hash stays 0. Reading one anyway would shift every later field by one line.
                If vintFileVersion < 40025 Then
                    mintHash = 0
                Else
                    mintHash = DataInt(srd.ReadLine, 0)
                End If
                mintMis = DataInt(srd.ReadLine, 0)
                mstrText = IOTextRestore(srd.ReadLine)
                mstrTextR = IOTextRestore(srd.ReadLine)
                mstrStyle = IOTextRestore(srd.ReadLine)
                mstrStyleR = IOTextRestore(srd.ReadLine)
                mintLen = DataInt(srd.ReadLine, 0)
                mstrQuestion = IOTextRestore(srd.ReadLine)
                mintScore = DataInt(srd.ReadLine, 0)
                mblnWritten = DataBln(srd.ReadLine)
                mintIAbf = DataInt(srd.ReadLine, 0)
                mintSystem = DataInt(srd.ReadLine, 0)
                mintSysX = DataInt(srd.ReadLine, 0)
                mintSysY = DataInt(srd.ReadLine, 0)
                mblnRev = DataBln(srd.ReadLine)
                mintPosX = DataInt(srd.ReadLine, 0)
                mintPosY = DataInt(srd.ReadLine, 0)
                mintDx = DataInt(srd.ReadLine, 0)
                mintDy = DataInt(srd.ReadLine, 0)
                intDirec = DataInt(srd.ReadLine, 0)
                Try
                    meintDirec = CType(intDirec, menuDirec)
                Catch ex As Exception
                    meintDirec = menuDirec.Right
                End Try
                mintCPosX = DataInt(srd.ReadLine, 0)
                mintCPosY = DataInt(srd.ReadLine, 0)
                mintCdx = DataInt(srd.ReadLine, 0)
                mintCdy = DataInt(srd.ReadLine, 0)
                mintCLen = DataInt(srd.ReadLine, 0)
                mstrTransQMx = IOTextRestore(srd.ReadLine)
        End Select
    End Sub
    ''' <summary>
    ''' Resets the start to 0,0, which makes IsUsedInField false.
    ''' </summary>
    Friend Sub ClearPos()
        mintPosX = 0
        mintPosY = 0
    End Sub
    ''' <summary>
    ''' Resets only the entered start and leaves its step and length as they were.
    ''' </summary>
    Friend Sub ClearCPos()
        mintCPosX = 0
        mintCPosY = 0
    End Sub
    ''' <summary>
    ''' Records the entered placement that PosEqualsCPos checks against the word's own placement.
    ''' </summary>
    Friend Sub SetCPos(ByVal vintCPosX As Int32, ByVal vintCPosY As Int32, ByVal vintCDx As Int32, ByVal vintCDy As Int32, ByVal vintCLen As Int32)
        mintCPosX = vintCPosX
        mintCPosY = vintCPosY
        mintCdx = vintCDx
        mintCdy = vintCDy
        mintCLen = vintCLen
    End Sub
    ''' <summary>
    ''' Returns the cell one step before the first letter. Example: PosX=5, Dx=1 gives 4.
    ''' </summary>
    Friend Sub GetSpeakerPos(ByRef rintCurX As Int32, ByRef rintCurY As Int32)
        rintCurX = mintPosX - mintDx
        rintCurY = mintPosY - mintDy
    End Sub
    Friend Sub GetFirstPos(ByRef rintCurX As Int32, ByRef rintCurY As Int32)
        rintCurX = mintPosX
        rintCurY = mintPosY
    End Sub
    ''' <summary>
    ''' The first position plus (Len-1) steps. Example: Len 4 from (2,3) with step (1,1) gives
    ''' (5,6).
    ''' </summary>
    Friend Sub GetLastPos(ByRef rintCurX As Int32, ByRef rintCurY As Int32)
        rintCurX = mintPosX + (mintLen - 1) * mintDx
        rintCurY = mintPosY + (mintLen - 1) * mintDy
    End Sub
    Friend Sub GetFirstCPos(ByRef rintCurX As Int32, ByRef rintCurY As Int32)
        rintCurX = mintCPosX
        rintCurY = mintCPosY
    End Sub
    ''' <summary>
    ''' Same calculation as GetLastPos, but for the entered placement, using CLen rather than Len.
    ''' </summary>
    Friend Sub GetLastCPos(ByRef rintCurX As Int32, ByRef rintCurY As Int32)
        rintCurX = mintCPosX + (mintCLen - 1) * mintCdx
        rintCurY = mintCPosY + (mintCLen - 1) * mintCdy
    End Sub
    ''' <summary>
    ''' Advances the caller's coordinates by one step, for walking letter by letter from
    ''' GetFirstPos.
    ''' </summary>
    Friend Sub GetNextPos(ByRef rintCurX As Int32, ByRef rintCurY As Int32)
        rintCurX += mintDx
        rintCurY += mintDy
    End Sub
    Friend Sub GetNextCPos(ByRef rintCurX As Int32, ByRef rintCurY As Int32)
        rintCurX += mintCdx
        rintCurY += mintCdy
    End Sub
    Friend Function IsFirstPos(ByVal vintCurX As Int32, ByVal vintCurY As Int32) As Boolean
        IsFirstPos = vintCurX = mintPosX And vintCurY = mintPosY
    End Function
    ''' <summary>
    ''' Uses the same last-cell formula as GetLastPos.
    ''' </summary>
    Friend Function IsLastPos(ByVal vintCurX As Int32, ByVal vintCurY As Int32) As Boolean
        IsLastPos = vintCurX = mintPosX + (mintLen - 1) * mintDx And vintCurY = mintPosY + (mintLen - 1) * mintDy
    End Function
    ''' <summary>
    ''' All five values must match. A turned placement covering the same cells fails, because both
    ''' its start and its step differ.
    ''' </summary>
    Friend Function PosEquals(ByVal vintPosX As Int32, ByVal vintPosY As Int32, ByVal vintDx As Int32, ByVal vintDy As Int32, ByVal vintLen As Int32) As Boolean
        PosEquals = vintPosX = mintPosX And vintPosY = mintPosY And vintDx = mintDx And vintDy = mintDy And vintLen = mintLen
    End Function
    Friend Function PosEqualsCPos() As Boolean
        PosEqualsCPos = mintCPosX = mintPosX And mintCPosY = mintPosY And mintCdx = mintDx And mintCdy = mintDy And mintCLen = mintLen
    End Function
    ''' <summary>
    ''' Search training compares the stored placements only. Cross training checks the field cell by
    ''' cell.
    ''' </summary>
    Friend Function WordIsCorrect(ByVal vField As clsCrossField, ByVal veintTrainType As genuTT) As Boolean
        Dim i As Int32
        Select Case veintTrainType
            Case genuTT.Search
                Return PosEqualsCPos()
            Case genuTT.Cross
                Dim blnCorrect As Boolean = True
                Dim intCurX As Int32
                Dim intCurY As Int32
                GetFirstPos(intCurX, intCurY)
                ' Walks mintLen cells from the first letter, comparing vField.FieldText with
                ' vField's default indexer at each cell. It stops at the first mismatch. With
                ' mintLen 0 the loop does not run and the result is True.
                For i = 1 To mintLen
                    If vField.FieldText(intCurX, intCurY) <> vField(intCurX, intCurY) Then
                        blnCorrect = False
                        Exit For
                    Else
                        GetNextPos(intCurX, intCurY)
                    End If
                Next
                Return blnCorrect
            ' Any other training type is reported through UnexpectedCase and returns False.
            Case Else
                UnexpectedCase("")
                Return Nothing
        End Select
    End Function
End Class
