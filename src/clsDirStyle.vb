''' <summary>
''' Describes how rows of a chapter or file directory list are drawn: font settings, text colors for
''' each selection state, background colors for each row kind and selection state, spacing, height
''' and indent. SetPrefs fills these from the application colors according to directory type and
''' level. RefreshFontAndHeight then builds mfntText and derives mintHeight, which nothing else here
''' computes. BackgroundColor and TextColor pick a row's colors. Save and Load keep the fields as
''' one line each in a fixed order, LoadVT2 reads an older and shorter record, and CopyFrom clones
''' another style.
''' </summary>
Friend Class clsDirStyle
    Friend Enum menuFunction
        Folder
        File
        VocEntry
    End Enum

    ''' <summary>
    ''' Owning style collection, set once by New.
    ''' </summary>
    Friend mParentDirStyles As clsDirStyles


    Friend mstrName As String

    Friend msngSize As Single
    ''' <summary>
    ''' Alternative size that ToFont uses only when asked to and when it is above zero; Save, Load,
    ''' LoadVT2 and SetPrefs never touch it.
    ''' </summary>
    Friend msngSizeUse As Single
    Friend mblnBold As Boolean
    Friend mblnItalic As Boolean
    Friend mblnUnderline As Boolean
    ''' <summary>
    ''' Built only by RefreshFontAndHeight or CopyFrom; SetPrefs and both loaders leave it as it
    ''' was.
    ''' </summary>
    Friend mfntText As System.Drawing.Font

    Friend mcolTextNone As System.Drawing.Color
    Friend mcolTextAll As System.Drawing.Color
    Friend mcolTextPart As System.Drawing.Color

    Friend mcolBackFolderNone As System.Drawing.Color
    Friend mcolBackFolderAll As System.Drawing.Color
    Friend mcolBackFolderPart As System.Drawing.Color

    Friend mcolBackFileNone As System.Drawing.Color
    Friend mcolBackFileAll As System.Drawing.Color
    Friend mcolBackFilePart As System.Drawing.Color

    Friend mcolBackEntryNone As System.Drawing.Color
    Friend mcolBackEntryAll As System.Drawing.Color

    Friend mintDistBefore As Integer
    Friend mintDistAfter As Integer

    ''' <summary>
    ''' Derived by RefreshFontAndHeight as both distances plus the font line height, yet also
    ''' written by Save and read back by the loaders.
    ''' </summary>
    Friend mintHeight As Integer
    ''' <summary>
    ''' Left indent; SetPrefs sets it to 19 per level for chapter lists and to 12 per level for file
    ''' lists without images.
    ''' </summary>
    Friend mintInset As Integer

    Friend Sub New(ByVal vParentDirStyles As clsDirStyles)
        mParentDirStyles = vParentDirStyles
    End Sub

    Friend Function BackgroundColor(ByVal veintSelectionType As clsChapDir.menuSelectionType, _
                                    ByVal veintFunction As menuFunction, _
                                    Optional ByVal vblnOpen As Boolean = False) As System.Drawing.Color
        ' With a Part selection, an open folder or file falls back to the None color. Entries have
        ' no Part color of their own and use the All color. Any unmatched combination returns the
        ' default Color, which is Color.Empty.
        Select Case veintFunction
            Case menuFunction.Folder
                Select Case veintSelectionType
                    Case clsChapDir.menuSelectionType.None
                        Return mcolBackFolderNone
                    Case clsChapDir.menuSelectionType.All
                        Return mcolBackFolderAll
                    Case clsChapDir.menuSelectionType.Part
                        If vblnOpen Then Return mcolBackFolderNone
                        Return mcolBackFolderPart
                End Select
            Case menuFunction.File
                Select Case veintSelectionType
                    Case clsChapDir.menuSelectionType.None
                        Return mcolBackFileNone
                    Case clsChapDir.menuSelectionType.All
                        Return mcolBackFileAll
                    Case clsChapDir.menuSelectionType.Part
                        If vblnOpen Then Return mcolBackFileNone
                        Return mcolBackFilePart
                End Select
            Case menuFunction.VocEntry
                Select Case veintSelectionType
                    Case clsChapDir.menuSelectionType.None
                        Return mcolBackEntryNone
                    Case clsChapDir.menuSelectionType.All
                        Return mcolBackEntryAll
                    Case clsChapDir.menuSelectionType.Part ' Wird nie erreicht
                        Return mcolBackEntryAll
                End Select
        End Select
    End Function

    Friend Function TextColor(ByVal veintSelectionType As clsChapDir.menuSelectionType, _
                              ByVal veintFunction As menuFunction, _
                              Optional ByVal vblnOpen As Boolean = False) As System.Drawing.Color
        ' Only the selection state matters here: veintFunction is accepted but not consulted, and
        ' open Part rows again take the None color.
        Select Case veintSelectionType
            Case clsChapDir.menuSelectionType.None
                Return mcolTextNone
            Case clsChapDir.menuSelectionType.All
                Return mcolTextAll
            Case clsChapDir.menuSelectionType.Part
                If vblnOpen Then Return mcolTextNone
                Return mcolTextPart
        End Select
    End Function

    Friend Sub CopyFrom(ByVal vSource As clsDirStyle)
        With Me
            .mstrName = vSource.mstrName

            .msngSize = vSource.msngSize
            .msngSizeUse = vSource.msngSizeUse
            .mblnBold = vSource.mblnBold
            .mblnItalic = vSource.mblnItalic
            .mblnUnderline = vSource.mblnUnderline
            ' vSource.mfntText is read for its Style, so the source must already have a font, for
            ' example one built by RefreshFontAndHeight.
            .mfntText = NewSecureFont(vSource.mfntText, vSource.mfntText.Style)


            .mcolTextNone = vSource.mcolTextNone
            .mcolTextAll = vSource.mcolTextAll
            .mcolTextPart = vSource.mcolTextPart

            .mcolBackFolderNone = vSource.mcolBackFolderNone
            .mcolBackFolderAll = vSource.mcolBackFolderAll
            .mcolBackFolderPart = vSource.mcolBackFolderPart

            .mcolBackFileNone = vSource.mcolBackFileNone
            .mcolBackFileAll = vSource.mcolBackFileAll
            .mcolBackFilePart = vSource.mcolBackFilePart

            .mcolBackEntryNone = vSource.mcolBackEntryNone
            .mcolBackEntryAll = vSource.mcolBackEntryAll


            .mintDistBefore = vSource.mintDistBefore
            .mintDistAfter = vSource.mintDistAfter

            .mintHeight = vSource.mintHeight
            .mintInset = vSource.mintInset
        End With
    End Sub

    Friend Function ToFont(ByVal vblnUseSizeAdd As Boolean) As System.Drawing.Font
        ' With the flag set and msngSizeUse at 9.5 the font uses 9.5; with msngSizeUse at 0, or
        ' with the flag clear, it falls back to msngSize, such as 8.
        Return NewSecureFont(mstrName, _
                          IIfSng(vblnUseSizeAdd And msngSizeUse > 0, msngSizeUse, msngSize), _
                          FontStyleOfBln(mblnBold, mblnItalic, mblnUnderline, False), _
                          System.Drawing.GraphicsUnit.Point)
    End Function

    Friend Sub RefreshFontAndHeight(ByVal vblnUseSizeAdd As Boolean)
        mfntText = ToFont(vblnUseSizeAdd)

        ' Example: chapter-list distances of 2 and 2 with a font 13 high give a row of 17. Call
        ' this after SetPrefs, Load or LoadVT2, since none of them rebuilds the font.
        mintHeight = mintDistBefore + mintDistAfter + mfntText.Height
    End Sub

    Friend Sub LoadVT2(ByVal vintNFile As Integer)
        Dim mintOpt As Integer
        Dim mintSho As Short
        Dim mstrInt As String = ""

        ' Values must be read in the exact order of the old record. It holds only the two text
        ' colors, so mcolTextPart and every background color keep whatever they held before.
        Input(vintNFile, mstrInt)
        mstrName = IOTextVT2Restore(mstrInt)
        Input(vintNFile, msngSize)
        ' Booleans arrive as Short and colors as Integer, and BlnOfShoVT2 and ColOfIntVT2 convert
        ' them.
        Input(vintNFile, mintSho)
        mblnBold = BlnOfShoVT2(mintSho)
        Input(vintNFile, mintSho)
        mblnItalic = BlnOfShoVT2(mintSho)
        Input(vintNFile, mintSho)
        mblnUnderline = BlnOfShoVT2(mintSho)
        Input(vintNFile, mintOpt)
        mcolTextNone = ColOfIntVT2(mintOpt)
        Input(vintNFile, mintOpt)
        mcolTextAll = ColOfIntVT2(mintOpt)

        Input(vintNFile, mintDistBefore)
        Input(vintNFile, mintDistAfter)

        Input(vintNFile, mintHeight)
        Input(vintNFile, mintInset)
    End Sub

    Friend Sub Save(ByVal swr As System.IO.StreamWriter)
        ' Twenty lines are written in this exact order, and Load reads them back one per ReadLine,
        ' so any field added, dropped or moved here must be matched there. mfntText and
        ' msngSizeUse are not written.
        swr.WriteLine(IOText(mstrName))
        swr.WriteLine(DataStr(msngSize))
        swr.WriteLine(DataStr(mblnBold))
        swr.WriteLine(DataStr(mblnItalic))
        swr.WriteLine(DataStr(mblnUnderline))

        swr.WriteLine(DataStr(mcolTextNone))
        swr.WriteLine(DataStr(mcolTextAll))
        swr.WriteLine(DataStr(mcolTextPart))

        swr.WriteLine(DataStr(mcolBackFolderNone))
        swr.WriteLine(DataStr(mcolBackFolderAll))
        swr.WriteLine(DataStr(mcolBackFolderPart))

        swr.WriteLine(DataStr(mcolBackFileNone))
        swr.WriteLine(DataStr(mcolBackFileAll))
        swr.WriteLine(DataStr(mcolBackFilePart))

        swr.WriteLine(DataStr(mcolBackEntryNone))
        swr.WriteLine(DataStr(mcolBackEntryAll))

        swr.WriteLine(DataStr(mintDistBefore))
        swr.WriteLine(DataStr(mintDistAfter))

        swr.WriteLine(DataStr(mintHeight))
        swr.WriteLine(DataStr(mintInset))
    End Sub

    Friend Sub Load(ByVal veintVersion As modMain.genuVersion, ByVal srd As System.IO.StreamReader)
        Select Case veintVersion
            Case genuVersion.V1, genuVersion.V2
                ' Versions V1 and V2 are reported through UnexpectedCase and nothing is read,
                ' which leaves every field and the reader position unchanged.
                UnexpectedCase("")
            Case Else
                mstrName = IOTextRestore(srd.ReadLine)
                msngSize = DataSng(srd.ReadLine, 0)
                mblnBold = DataBln(srd.ReadLine)
                mblnItalic = DataBln(srd.ReadLine)
                mblnUnderline = DataBln(srd.ReadLine)

                mcolTextNone = DataCol(srd.ReadLine)
                mcolTextAll = DataCol(srd.ReadLine)
                mcolTextPart = DataCol(srd.ReadLine)

                mcolBackFolderNone = DataCol(srd.ReadLine)
                mcolBackFolderAll = DataCol(srd.ReadLine)
                mcolBackFolderPart = DataCol(srd.ReadLine)

                mcolBackFileNone = DataCol(srd.ReadLine)
                mcolBackFileAll = DataCol(srd.ReadLine)
                mcolBackFilePart = DataCol(srd.ReadLine)

                mcolBackEntryNone = DataCol(srd.ReadLine)
                mcolBackEntryAll = DataCol(srd.ReadLine)

                mintDistBefore = DataInt(srd.ReadLine, 0)
                mintDistAfter = DataInt(srd.ReadLine, 0)

                mintHeight = DataInt(srd.ReadLine, 0)
                mintInset = DataInt(srd.ReadLine, 0)
        End Select
    End Sub

    Friend Sub SetPrefs(ByVal veintType As clsChapDirs.menuDirType, _
                        ByVal vblnIsHeader As Boolean, ByVal vintLevel As Integer, _
                        ByVal vColors As clsColors, _
                        Optional ByVal vblnUseFileDirImages As Boolean = False)
        ' Image mode takes precedence over vblnIsHeader. Both image levels use 8.25 points, level
        ' 0 is bold in image and normal mode, and headers are 6.75 and never bold.
        If vblnUseFileDirImages Then
            mstrName = "Arial"
            msngSize = IIfSng(vintLevel = 0, 8.25, 8.25)
            mblnBold = vintLevel = 0
            mblnItalic = False
            mblnUnderline = False
        ElseIf vblnIsHeader Then
            mstrName = "Arial"
            msngSize = 6.75
            mblnBold = False
            mblnItalic = False
            mblnUnderline = False
        Else
            mstrName = "Arial"
            msngSize = 8
            mblnBold = vintLevel = 0
            mblnItalic = False
            mblnUnderline = False
        End If

        Select Case veintType
            Case clsChapDirs.menuDirType.ChapDir
                mcolTextNone = vColors.Item(clsColors.menuType.ChapDirText)
                mcolTextAll = vColors.Item(clsColors.menuType.ChapDirTextSel)
                mcolTextPart = vColors.Item(clsColors.menuType.ChapDirTextSel)

                Dim mColFolderHigh As System.Drawing.Color = vColors.Item(clsColors.menuType.ChapDirFolderHigh)
                Dim mColFolderLow As System.Drawing.Color = vColors.Item(clsColors.menuType.ChapDirFolderLow)
                ' The folder background is blended between ChapDirFolderHigh and ChapDirFolderLow
                ' with fraction 0 at level 0, 0.5 at level 1, and 1 at level 2 and deeper.
                Select Case vintLevel
                    Case 0
                        mcolBackFolderNone = clsColors.ColTransition(mColFolderHigh, mColFolderLow, 0)
                    Case 1
                        mcolBackFolderNone = clsColors.ColTransition(mColFolderHigh, mColFolderLow, 0.5)
                    Case Else
                        mcolBackFolderNone = clsColors.ColTransition(mColFolderHigh, mColFolderLow, 1)
                End Select

                Dim mColFolderAll As System.Drawing.Color = vColors.Item(clsColors.menuType.ChapDirFolderSel)
                ' The All color blends the selection color with this level's None color at 0.3, so
                ' it must come after the level switch above.
                mcolBackFolderAll = clsColors.ColTransition(mColFolderAll, mcolBackFolderNone, 0.3)
                mcolBackFolderPart = vColors.Item(clsColors.menuType.ChapDirFolderSelPart)

                ' Chapter lists draw files with the same colors as folders.
                mcolBackFileNone = mcolBackFolderNone
                mcolBackFileAll = mcolBackFolderAll
                mcolBackFilePart = mcolBackFolderPart

                mcolBackEntryNone = vColors.Item(clsColors.menuType.ChapDirEntry)
                mcolBackEntryAll = vColors.Item(clsColors.menuType.ChapDirEntrySel)

                mintDistBefore = 2
                mintDistAfter = 2

                ' Level 2 gives an inset of 38.
                mintInset = vintLevel * 19
            Case clsChapDirs.menuDirType.FileDir
                ' With images, only text colors, spacing and inset are set, and every background
                ' color keeps its previous value.
                If vblnUseFileDirImages Then
                    mcolTextNone = vColors.Item(clsColors.menuType.FileDirTextOnImages)
                    mcolTextAll = vColors.Item(clsColors.menuType.FileDirTextSelOnImages)
                    mcolTextPart = vColors.Item(clsColors.menuType.FileDirTextSelOnImages)

                    ' Level 0 gets 7 above the text and deeper levels get 5.
                    mintDistBefore = IIfInt(vintLevel = 0, 7, 5)
                    mintDistAfter = 0

                    mintInset = 0
                Else
                    mcolTextNone = vColors.Item(clsColors.menuType.FileDirText)
                    mcolTextAll = vColors.Item(clsColors.menuType.FileDirTextSel)
                    mcolTextPart = vColors.Item(clsColors.menuType.FileDirTextSel)

                    ' Levels 0 and 1 get the same colors, and any other level leaves the
                    ' background colors untouched.
                    Select Case vintLevel
                        Case 0
                            mcolBackFolderNone = vColors.Item(clsColors.menuType.FramePicFile)
                            mcolBackFolderAll = vColors.Item(clsColors.menuType.FileDirSel)
                            ' The Part color blends None and All with fraction 0.7.
                            mcolBackFolderPart = clsColors.ColTransition(mcolBackFolderNone, mcolBackFolderAll, 0.7)
                        Case 1
                            mcolBackFolderNone = vColors.Item(clsColors.menuType.FramePicFile)
                            mcolBackFolderAll = vColors.Item(clsColors.menuType.FileDirSel)
                            mcolBackFolderPart = clsColors.ColTransition(mcolBackFolderNone, mcolBackFolderAll, 0.7)
                        Case Else
                            ' Kann nicht vorkommen
                    End Select

                    mcolBackFileNone = mcolBackFolderNone
                    mcolBackFileAll = mcolBackFolderAll
                    mcolBackFilePart = mcolBackFolderPart

                    mintDistBefore = 4
                    mintDistAfter = 4

                    mintInset = vintLevel * 12
                End If
            ' For this type only the font settings chosen above change.
            Case clsChapDirs.menuDirType.ServerDir
                ' Verwendet sich nicht!
        End Select
    End Sub
End Class
