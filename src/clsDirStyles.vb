''' <summary>
''' Holds the styling for one directory table: a header style, an entry style, up to ten
''' subdirectory styles and four table colors. The constructor creates every style slot, and
''' SetPrefs fills defaults according to the directory type. Save and Load write and read the same
''' fields as text lines in one fixed order. It also sorts values, dates and unit counts into five
''' color categories using threshold arrays from CalcColorScale. Those thresholds are cached per
''' scale index, and every public color method rebuilds them first when it is called with a
''' different scale.
''' </summary>
Friend Class clsDirStyles
Friend meintDirType As clsChapDirs.menuDirType
Friend mDirStyleHeader As clsDirStyle 'DirStyle for the headline of the table
Friend mDirStyleEntry As clsDirStyle  'DirStyle for the entries (e.g. files)
Friend mDirStyle() As clsDirStyle     'DirStyle for the subdirectories
''' <summary>
''' SetPrefs sets this to 9 for ChapDir and 1 for FileDir, and Load takes it from the file, so only
''' the slots up to this index are refreshed, saved and loaded.
''' </summary>
Friend mintNDirStyle As Integer       'number of DirStyles (0...mintNDirStyle)
Private mintMDirStyle As Integer      'maximum mintNDirStyle allowed 
Friend mcolBackground As Color        'background color surrounding all DirNameFrames
Friend mcolTextStat As Color          'background color of the static text in a DirNameFrame
Friend mcolTableLines As Color        'default Color of Table Lines
Friend mcolMouseLine As Color         'Color for mouseover lines

''' <summary>
''' Indexes 1 to 4 are computed, while 0 and 5 are fixed bounds; entry i is the lowest value that
''' still falls into category i, so the entries fall from 100 to 0.
''' </summary>
Private mintColMinVal(5) As Integer   'value for coloring.
Private mintColMinDate(5) As Integer  'Date representation for coloring
Private mintColMinUnitCount(5) As Integer 'value for coloring of count of picture files.
''' <summary>
''' -1 marks the cache as empty, but the constructor fills it at once with scale 5.
''' </summary>
Private mintIColorScale As Integer = -1 'remember last value for scale to avoid recalculating on every call

''' <summary>
''' Only the active slots 0 to mintNDirStyle are refreshed, and the slots above them are left as
''' they are.
''' </summary>
Friend Sub RefreshFontsAndHeights(ByVal vblnUseSizeAdd As Boolean)
    mDirStyleHeader.RefreshFontAndHeight(vblnUseSizeAdd)
    mDirStyleEntry.RefreshFontAndHeight(vblnUseSizeAdd)
    For i As Integer = 0 To mintNDirStyle
        mDirStyle(i).RefreshFontAndHeight(vblnUseSizeAdd)
    Next
End Sub

'========================================================================
Private Sub New()
End Sub
''' <summary>
''' All ten subdirectory slots are created whatever the type, so SetPrefs and Load can use any index
''' up to 9 without allocating; CalcColorScale(5) makes the thresholds valid before the first color
''' query.
''' </summary>
Friend Sub New(ByVal veintDirType As clsChapDirs.menuDirType, Optional ByVal vblnUseFileDirImages As Boolean = False)
    meintDirType = veintDirType
    mblnUseFileDirImages = vblnUseFileDirImages
    mDirStyleHeader = New clsDirStyle(Me)
    mDirStyleEntry = New clsDirStyle(Me)
    mintMDirStyle = 9
    ReDim mDirStyle(mintMDirStyle)
    For i As Integer = 0 To mintMDirStyle
        mDirStyle(i) = New clsDirStyle(Me)
    Next
    CalcColorScale(5)
End Sub
    Friend mblnUseFileDirImages As Boolean

    ''' <summary>
    ''' The scan starts at the highest category and stops at the first threshold the value reaches.
    ''' With scale 5 the thresholds are 91, 80, 65 and 46, so a value of 70 gets category 3 and a
    ''' value of 95 gets category 1.
    ''' </summary>
    Friend Function ColorOfVal(ByVal vintValue As Integer, ByVal vintIColorScale As Integer) As Color
        If vintIColorScale <> mintIColorScale Then
            CalcColorScale(vintIColorScale)
        End If
        ' Because mintColMinVal(5) is 0, this default is kept only for negative values.
        ColorOfVal = gColors.ColResult(5)
        For i As Integer = 1 To 5
            If vintValue >= mintColMinVal(i) Then
                ColorOfVal = gColors.ColResult(i)
                Exit For
            End If
        Next
    End Function
    ''' <summary>
    ''' Uses the same threshold scan as ColorOfVal but returns the index, so the two always agree
    ''' for the same scale.
    ''' </summary>
    Friend Function CategoryOfVal(ByVal vintValue As Integer, ByVal vintIColorScale As Integer) As Integer
        'value 1..5: intensity
        If vintIColorScale <> mintIColorScale Then
            CalcColorScale(vintIColorScale)
        End If
        CategoryOfVal = 5
        For i As Integer = 1 To 5
            If vintValue >= mintColMinVal(i) Then
                CategoryOfVal = i
                Exit For
            End If
        Next
    End Function
    ''' <summary>
    ''' Unlike the value scale, smaller numbers win here because of the &lt;= test. With scale 5 the
    ''' thresholds are 10, 33, 105 and 336, so 50 gets category 3, 500 gets category 5, and anything
    ''' above 9999 keeps the default.
    ''' </summary>
    Friend Function ColorOfDate(ByVal vintDate As Integer, ByVal vintIColorScale As Integer) As Color
        If vintIColorScale <> mintIColorScale Then
            CalcColorScale(vintIColorScale)
        End If
        ColorOfDate = gColors(clsColors.menuType.Result_5)
        For i As Integer = 1 To 5
            If vintDate <= mintColMinDate(i) Then
                ColorOfDate = gColors.ColResult(i)
                Exit For
            End If
        Next
    End Function
    ''' <summary>
    ''' The Single count is compared against integer thresholds. With scale 5 these are 6, 4, 3, 1
    ''' and 0, so a count of 5 gets category 2 and 0.5 gets category 5.
    ''' </summary>
    Friend Function ColorOfUnitCount(ByVal vsngUnitCount As Single, ByVal vintIColorScale As Integer) As Color
        If vintIColorScale <> mintIColorScale Then
            CalcColorScale(vintIColorScale)
        End If
        ColorOfUnitCount = gColors(clsColors.menuType.Result_5)
        For i As Integer = 1 To 5
            If vsngUnitCount >= mintColMinUnitCount(i) Then
                ColorOfUnitCount = gColors.ColResult(i)
                Exit For
            End If
        Next
    End Function

    Private Sub CalcColorScale(ByVal vintIColorScale As Integer)
        'calculates 
        '    mintColMinVal() for color coding of Value
        '    mintColMinDate() for color coding of Date
        '    mintColMinUnitCount() for color coding of unit count
        Dim intI As Short
        Dim sngMultiplicator As Single
        Dim sngMultiplicatorPow As Single
        Dim sngIC As Single

        ' The clamped copy is used only for the arithmetic, while the raw argument is cached, so
        ' repeating the same out-of-range scale does not trigger a recalculation.
        sngIC = MinMaxSng(vintIColorScale, 0, 10)
        mintIColorScale = vintIColorScale
        ' A larger scale gives a smaller multiplier and so higher value thresholds. At scale 10
        ' the category-1 threshold rises to 94, against 91 at scale 5.
        sngMultiplicator = CSng(1.38 - 0.02 * sngIC)
        sngMultiplicatorPow = sngMultiplicator
        For intI = 1 To 4 'Intervall
            ' Adding 0.5 before Int rounds half up, and the clamp keeps each threshold within the
            ' 0 to 100 percent range.
            mintColMinVal(intI) = MinMaxInt(CInt(Int(100.0! - 32.0! * (sngMultiplicatorPow - 1.0!) + 0.5)), 0, 100)
            sngMultiplicatorPow *= sngMultiplicator
        Next
        ' Index 0 is never used by the category scan, but PaintColorScale uses it as the full
        ' width of band 1.
        mintColMinVal(0) = 100
        mintColMinVal(5) = 0

        sngMultiplicator = CSng(3.7 - 0.1 * sngIC)
        sngMultiplicatorPow = sngMultiplicator
        For intI = 1 To 4 'Intervall
            ' Multiplying by the running power makes entry i equal to the multiplier raised to
            ' i+1. With multiplier 3.2 this gives CInt(10.24) = 10 and then 33.
            mintColMinDate(intI) = CInt(sngMultiplicator * sngMultiplicatorPow)
            sngMultiplicatorPow *= sngMultiplicator
        Next
        mintColMinDate(0) = 0
        mintColMinDate(5) = 9999

        sngMultiplicator = CSng(1.7 - 0.07 * sngIC)
        sngMultiplicatorPow = 1.0!
        ' Counting down from 4 with the power starting at 1 gives entry 4 = CInt(multiplier). Each
        ' lower entry adds one more step plus the next power, so at scale 5 entry 3 = 1 +
        ' CInt(1.8225) = 3.
        For intI = 4 To 0 Step -1 'Intervall
            mintColMinUnitCount(intI) = 4 - intI + CInt(sngMultiplicator * sngMultiplicatorPow)
            sngMultiplicatorPow *= sngMultiplicator
        Next
        mintColMinUnitCount(5) = 0
    End Sub
    ''' <summary>
    ''' Draws the bands left-aligned from widest to narrowest, so each later band paints over the
    ''' left part of the one before. Band i therefore shows only between thresholds i and i-1; at
    ''' scale 5, band 1 stays visible from 91 to 100 percent of the width.
    ''' </summary>
    Friend Sub PaintColorScale(ByVal g As Graphics, ByVal pic As PictureBox, ByVal vintIColorScale As Integer)
        If vintIColorScale <> mintIColorScale Then
            CalcColorScale(vintIColorScale)
        End If
        Dim SolidBrush As SolidBrush
        For i As Integer = 1 To 5
            SolidBrush = New SolidBrush(gColors.ColResult(i))
            g.FillRectangle(SolidBrush, 0, 0, CInt(mintColMinVal(i - 1) / 100 * pic.ClientRectangle.Width), pic.ClientRectangle.Height)
            SolidBrush.Dispose()
        Next
        Dim penSkal As New Pen(gColors(clsColors.menuType.ResultSkal))
        ' Draws nine tick marks at tenths of the width, and the middle one at 50 percent is drawn
        ' two and a half times taller.
        For i As Integer = 1 To 9
            g.DrawLine(penSkal, CInt(i / 10 * pic.ClientRectangle.Width), 0, CInt(i / 10 * pic.ClientRectangle.Width), IIfInt(i = 5, CInt(0.25 * pic.ClientRectangle.Height), CInt(0.1 * pic.ClientRectangle.Height)))
        Next
        penSkal.Dispose()
    End Sub


    'COPIED from clsChapDirs========================================================================================

    Friend Sub Save(ByVal vFile As clsFile)
        Dim objFileStream As IO.FileStream = Nothing
        Dim objStreamWriter As IO.StreamWriter = Nothing
        Try
            Dim i As Integer
            vFile.CreateDirectory()
            ' FileMode.Create replaces any existing file, so a failure partway through leaves a
            ' shortened file.
            objFileStream = New IO.FileStream(vFile.PathFile, IO.FileMode.Create, IO.FileAccess.Write, IO.FileShare.None)
            objStreamWriter = New IO.StreamWriter(objFileStream, gencIO)
            '// Data file specific
            objStreamWriter.WriteLine(DataStr(30000))
            objStreamWriter.WriteLine(DataStr(40050))
            '/// For each line: DirStyle
            mDirStyleHeader.Save(objStreamWriter)
            mDirStyleEntry.Save(objStreamWriter)
            ' The last index is written rather than a count, so the loop writes mintNDirStyle + 1
            ' styles, which is what Load reads back.
            objStreamWriter.WriteLine(DataStr(mintNDirStyle))
            For i = 0 To mintNDirStyle
                mDirStyle(i).Save(objStreamWriter)
            Next i
            objStreamWriter.WriteLine(DataStr(mcolBackground))
            objStreamWriter.WriteLine(DataStr(mcolTextStat))
            objStreamWriter.WriteLine(DataStr(mcolTableLines))
            objStreamWriter.WriteLine(DataStr(mcolMouseLine))
        Catch ex As Exception
            ' Errors are reported here and not rethrown, and Finally closes both the writer and
            ' the stream either way.
            ErrorMsg(genuErrorLevel.High, ex, vFile.PathFile, "")
        Finally
            SecureClose(objStreamWriter, objFileStream)
        End Try
    End Sub
    Friend Sub Load(ByVal vInstallInfo As clsInstallInfo, ByVal vblnSetPrefsIfNotFound As Boolean, Optional ByVal vColors As clsColors = Nothing, Optional vUser As clsUser = Nothing)
        ' Finds the user's DirStyles file through the install info, and the success code of the
        ' inner Load is dropped.
        Load(vInstallInfo.meintVersion, vblnSetPrefsIfNotFound, vInstallInfo.File(clsFile.menuType.DirStyles, vUser), vColors)
    End Sub
    ''' <summary>
    ''' Returns 0 only when the whole file was read. Every other path returns -1, including the one
    ''' where SetPrefs supplied defaults.
    ''' </summary>
    Friend Function Load(ByVal veintVersion As genuVersion, ByVal vblnSetPrefsIfNotFound As Boolean, ByVal vFile As clsFile, ByVal vColors As clsColors) As Integer
        Const cintFailedReturn As Integer = -1
        Dim objFileStream As IO.FileStream = Nothing
        Dim objStreamReader As IO.StreamReader = Nothing
        Load = cintFailedReturn
        Select Case veintVersion
            Case genuVersion.V1, genuVersion.V2
                UnexpectedCase("")
                Exit Function
            Case Else
                ' Defaults are used only when the caller allows them and the file is missing.
                ' Otherwise a missing file fails on open inside the Try and is reported.
                If vblnSetPrefsIfNotFound And Not vFile.Found Then
                    SetPrefs(vColors)
                Else
                    Try
                        objFileStream = New IO.FileStream(vFile.PathFile, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
                        objStreamReader = New IO.StreamReader(objFileStream, gencIO)
                        Dim intVersionSub As Integer = DataInt(objStreamReader.ReadLine, 0)
                        Dim intVersionVB As Integer = DataInt(objStreamReader.ReadLine, 0)
                        ' This check runs before any style is read, so a rejected file leaves the
                        ' object unchanged.
                        If intVersionSub > 40050 Then
                            VersionError(vFile.PathFile, intVersionSub)
                            Exit Function
                        End If
                        mDirStyleHeader.Load(veintVersion, objStreamReader)
                        mDirStyleEntry.Load(veintVersion, objStreamReader)
                        mintNDirStyle = DataInt(objStreamReader.ReadLine, 0)
                        For i As Integer = 0 To mintNDirStyle
                            mDirStyle(i).Load(veintVersion, objStreamReader)
                        Next i
                        mcolBackground = DataCol(objStreamReader.ReadLine)
                        mcolTextStat = DataCol(objStreamReader.ReadLine)
                        mcolTableLines = DataCol(objStreamReader.ReadLine)
                        mcolMouseLine = DataCol(objStreamReader.ReadLine)
                        ' An exception after some fields have already been read leaves those
                        ' fields changed while the rest keep their old values.
                        Load = 0
                    Catch ex As Exception
                        ErrorMsg(genuErrorLevel.High, ex, vFile.PathFile, "")
                    Finally
                        SecureClose(objStreamReader, objFileStream)
                    End Try
                End If
        End Select
    End Function
    Friend Sub SetPrefs(ByVal vColors As clsColors)
        Dim i As Integer
        'Prefs for DirStyle
        Dim objTextRenderer As New clsTextRenderer(1.0!, 1.0!)

        ' For FileDir with file-directory images, the four table colors are left as they were, and
        ' only the styles are reset.
        Select Case meintDirType
            Case clsChapDirs.menuDirType.ChapDir
                    mcolBackground = vColors(clsColors.menuType.ChapDir)
                    mcolTextStat = vColors(clsColors.menuType.ChapDirTextStat)
                    mcolTableLines = vColors(clsColors.menuType.ChapDirTableLines)
                    mcolMouseLine = vColors(clsColors.menuType.ChapDirMouseLine)
                    mDirStyleHeader.SetPrefs(meintDirType, True, -1, vColors, False)
                    With mDirStyleHeader
                        .mcolTextNone = Color.Black
                        .mcolBackFolderNone = Color.White
                        .mintDistBefore = 2
                        .mintDistAfter = 4
                    End With
                    mDirStyleEntry.SetPrefs(meintDirType, False, -1, vColors, False)
                    With mDirStyleEntry
                        .mintDistBefore = 2
                        .mintDistAfter = 2
                        .mintInset = 12
                    End With
                    mDirStyleEntry.mintInset = 12
                    ' ChapDir uses all ten subdirectory slots, each given its own level index.
                    mintNDirStyle = 9
                    For i = 0 To mintNDirStyle
                        mDirStyle(i).SetPrefs(meintDirType, False, i, vColors, False)
                    Next
            Case clsChapDirs.menuDirType.FileDir
                If Not mblnUseFileDirImages Then
                    mcolBackground = vColors(clsColors.menuType.FileDir)
                    mcolTextStat = clsColors.ClearColor()
                    mcolTableLines = mcolBackground
                    mcolMouseLine = vColors(clsColors.menuType.FileDirMouseLine)
                End If
                mDirStyleHeader.SetPrefs(meintDirType, True, -1, vColors, mblnUseFileDirImages)
                mDirStyleEntry.SetPrefs(meintDirType, False, -1, vColors, mblnUseFileDirImages)
                ' FileDir uses only slots 0 and 1.
                mintNDirStyle = 1
                For i = 0 To mintNDirStyle
                    mDirStyle(i).SetPrefs(meintDirType, False, i, vColors, mblnUseFileDirImages)
                Next
        End Select

        ' Fonts and heights are recalculated without the size addition and only after every style
        ' has its preferences, because the refresh reads those settings.
        RefreshFontsAndHeights(False)

    End Sub

End Class
