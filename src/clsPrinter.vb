''' <summary>
''' Holds the page margins in cm and the colour printing flag, stores them in a settings file and
''' turns them into page geometry for printing. Save and Load write and read one value per line: two
''' numbers, then the left, right, top and bottom margins and the colour flag. LoadVT1 and LoadVT2
''' read two other layouts through file-number input. When no file is found and defaults are
''' requested, SetPrefs fills the defaults. PrintableArea, OriginAtPrintableArea, XSub_px and
''' YSub_px turn the margins or the page settings into a printable area and pixel offsets, and
''' GetFromFrm and SetToFrm exchange the values with a form.
''' </summary>
Friend Class clsPrinter

    ' Margins in cm
    Friend msngMarginT_cm As Single
    Friend msngMarginL_cm As Single
    Friend msngMarginR_cm As Single
    Friend msngMarginB_cm As Single
    '-- Default margins DIN A4
    Friend Const msngPREF_MARGIN_T_CM As Single = 0.5
    Friend Const msngPREF_MARGIN_L_CM As Single = 0.5
    Friend Const msngPREF_MARGIN_R_CM As Single = 0.5
    Friend Const msngPREF_MARGIN_B_CM As Single = 0.5

    Friend mblnPrintInColor As Boolean

    ''' <summary>
    ''' Gives the base name only for V1 and V2; the default V5 and any other version hit
    ''' UnexpectedCase and return an empty string.
    ''' </summary>
    Friend Shared Function FileName(Optional ByVal veintVersion As genuVersion = genuVersion.V5) As String
        '-----------------------------------------------------------------------
        '
        '-----------------------------------------------------------------------

        Select Case veintVersion
            Case genuVersion.V1, genuVersion.V2
                Return "Printer"
            Case Else
                UnexpectedCase("")
                Return ""
        End Select

    End Function

    Friend Sub Save(ByVal vInstallInfo As clsInstallInfo, ByVal veintLocation As clsFile.menuLocation, Optional ByVal vUser As clsUser = Nothing)
        '-----------------------------------------------------------------------
        '
        '-----------------------------------------------------------------------
        Dim File As clsFile

        ' Asks the install info for the printer file at the given location, then writes through
        ' the path overload.
        File = vInstallInfo.File(veintLocation, clsFile.menuType.Printer, vUser, True)
        Save(File.PathFile)

    End Sub

    ''' <summary>
    ''' Passes the install's version on, so a V1 or V2 install ends in UnexpectedCase inside the
    ''' overload.
    ''' </summary>
    Friend Sub Load(ByVal vInstallInfo As clsInstallInfo, ByVal vblnSetPrefsIfNotFound As Boolean, Optional ByVal vUser As clsUser = Nothing)
        '-----------------------------------------------------------------------
        '
        '-----------------------------------------------------------------------

        Load(vInstallInfo.meintVersion, vblnSetPrefsIfNotFound, vInstallInfo.File(clsFile.menuType.Printer, vUser))

    End Sub

    ''' <summary>
    ''' Returns 0 on success and -1 if any read fails; values read before the failure keep their new
    ''' contents.
    ''' </summary>
    Friend Function LoadVT2(ByVal vstrPathFile As String) As Integer
        '-----------------------------------------------------------------------
        '
        '-----------------------------------------------------------------------
        Dim intFileNr As Integer
        Dim intVersion As Integer
        Dim intVersionAll As Integer
        Dim intColor As Short

        Try

            intFileNr = FreeFile()
            FileOpen(intFileNr, vstrPathFile, OpenMode.Input, , OpenShare.LockWrite)

            ' Order in the file: two integers, the left, right, top and bottom margins, then a
            ' Short colour value.
            Input(intFileNr, intVersionAll)
            Input(intFileNr, intVersion)
            Input(intFileNr, msngMarginL_cm)
            Input(intFileNr, msngMarginR_cm)
            Input(intFileNr, msngMarginT_cm)
            Input(intFileNr, msngMarginB_cm)
            Input(intFileNr, intColor)

            ' Converts the stored Short with BlnOfShoVT2.
            mblnPrintInColor = BlnOfShoVT2(intColor)

            LoadVT2 = 0

        Catch ex As System.Exception
            LoadVT2 = -1

        Finally
            FileClose(intFileNr)

        End Try

    End Function

    ''' <summary>
    ''' Creates the folder path, overwrites the file and writes seven lines in the order Load reads
    ''' them. Errors are reported through ErrorMsg at high level instead of being raised.
    ''' </summary>
    Friend Sub Save(ByVal vstrPathFile As String)
        '-----------------------------------------------------------------------
        '
        '-----------------------------------------------------------------------
        Dim strmFile As System.IO.FileStream = Nothing
        Dim strmWriter As System.IO.StreamWriter = Nothing

        Try

            CreateDirTree(vstrPathFile, True)
            strmFile = New System.IO.FileStream(vstrPathFile, System.IO.FileMode.Create, System.IO.FileAccess.Write, System.IO.FileShare.None)
            strmWriter = New System.IO.StreamWriter(strmFile, gencIO)

            ' Two fixed numbers come before the settings; Load reads them back as the two version
            ' values.
            strmWriter.WriteLine(DataStr(30000))
            strmWriter.WriteLine(DataStr(40050))
            strmWriter.WriteLine(DataStr(msngMarginL_cm))
            strmWriter.WriteLine(DataStr(msngMarginR_cm))
            strmWriter.WriteLine(DataStr(msngMarginT_cm))
            strmWriter.WriteLine(DataStr(msngMarginB_cm))
            strmWriter.WriteLine(DataStr(mblnPrintInColor))

        Catch ex As System.Exception
            ErrorMsg(genuErrorLevel.High, ex, vstrPathFile, "")

        Finally
            SecureClose(strmWriter, strmFile)

        End Try

    End Sub

    ''' <summary>
    ''' Returns 0 only when every value was read; early exits, version rejection and caught
    ''' exceptions all return -1, and values already read are kept.
    ''' </summary>
    Friend Function Load(ByVal veintVersion As genuVersion, ByVal vblnSetPrefsIfNotFound As Boolean, ByVal vFile As clsFile) As Integer
        '-----------------------------------------------------------------------
        '
        '-----------------------------------------------------------------------
        Dim strmFile As System.IO.FileStream
        Dim strmReader As System.IO.StreamReader
        Dim intVersionAll As Integer
        Dim intVersion As Integer

        Load = -1

        Select Case veintVersion
            Case genuVersion.V1, genuVersion.V2
                UnexpectedCase("")
                Exit Function

            Case Else
                strmFile = Nothing
                strmReader = Nothing

                ' Defaults are set for a missing file only when requested, and -1 is still
                ' returned. Otherwise opening with FileMode.Open throws, and the catch leaves the
                ' fields unchanged.
                If vblnSetPrefsIfNotFound And Not vFile.Found Then
                    SetPrefs()
                    Exit Function
                End If

                Try
                    strmFile = New System.IO.FileStream(vFile.PathFile, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.Read)
                    strmReader = New System.IO.StreamReader(strmFile, gencIO)

                    intVersionAll = DataInt(strmReader.ReadLine, 0)
                    intVersion = DataInt(strmReader.ReadLine, 0)
                    ' A first value above 40050 is reported, and the defaults replace the current
                    ' settings.
                    If 40050 < intVersionAll Then
                        VersionError(vFile.PathFile, intVersionAll)
                        SetPrefs()
                        Load = -1
                        Exit Function
                    End If

                    ' Same order as Save: left, right, top, bottom.
                    msngMarginL_cm = DataSng(strmReader.ReadLine, 0)
                    msngMarginR_cm = DataSng(strmReader.ReadLine, 0)
                    msngMarginT_cm = DataSng(strmReader.ReadLine, 0)
                    msngMarginB_cm = DataSng(strmReader.ReadLine, 0)

                    mblnPrintInColor = DataBln(strmReader.ReadLine)

                    Load = 0

                Catch ex As System.Exception
                Finally
                    SecureClose(strmReader, strmFile)
                End Try

        End Select

    End Function

    ''' <summary>
    ''' Sets each margin to 0.5 cm and turns colour printing off.
    ''' </summary>
    Friend Sub SetPrefs()
        '-----------------------------------------------------------------------
        '
        '-----------------------------------------------------------------------

        msngMarginL_cm = msngPREF_MARGIN_L_CM
        msngMarginR_cm = msngPREF_MARGIN_R_CM
        msngMarginT_cm = msngPREF_MARGIN_T_CM
        msngMarginB_cm = msngPREF_MARGIN_B_CM

        mblnPrintInColor = False

    End Sub


    ''' <summary>
    ''' Reads a Short, four margins and two more Shorts, keeping only the margins; errors are
    ''' reported at medium level rather than raised.
    ''' </summary>
    Friend Sub LoadVT1(ByVal vstrPathFile As String)
        '-----------------------------------------------------------------------
        '
        '-----------------------------------------------------------------------
        Dim intFileNr As Integer
        Dim intDummy As Short

        Try

            intFileNr = FreeFile()
            FileOpen(intFileNr, vstrPathFile, OpenMode.Input, , OpenShare.LockWrite)

            Input(intFileNr, intDummy)
            Input(intFileNr, msngMarginL_cm)
            Input(intFileNr, msngMarginR_cm)
            Input(intFileNr, msngMarginT_cm)
            Input(intFileNr, msngMarginB_cm)
            Input(intFileNr, intDummy)
            Input(intFileNr, intDummy)

        Catch ex As Exception
            ErrorMsg(genuErrorLevel.Medium, ex, vstrPathFile, "")
        Finally
            FileClose(intFileNr)
        End Try

    End Sub


    ''' <summary>
    ''' The printable area of the page settings, in hundredths of an inch for portrait. Mono leaves
    ''' PageSettings.PrintableArea empty; then the paper less the non-printable margins set here.
    ''' </summary>
    Friend Function PrintableArea(ByVal vPageSettings As System.Drawing.Printing.PageSettings) As RectangleF
        If Not vPageSettings.PrintableArea.IsEmpty Then Return vPageSettings.PrintableArea
        ' The left and top margins give the corner; width and height are the paper minus both
        ' margins on that axis.
        Return New RectangleF(CinOfCm(msngMarginL_cm), CinOfCm(msngMarginT_cm),
                              vPageSettings.PaperSize.Width - CinOfCm(msngMarginL_cm + msngMarginR_cm),
                              vPageSettings.PaperSize.Height - CinOfCm(msngMarginT_cm + msngMarginB_cm))
    End Function

    ''' <summary>
    ''' Windows starts a printed page at the corner of the printable area, Mono at the corner of the
    ''' paper; there the origin is moved to the corner of the area PrintableArea gives.
    ''' </summary>
    Friend Sub OriginAtPrintableArea(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        ' Acts only when the page settings report no printable area, the same case in which
        ' PrintableArea derives the area from the margins.
        If Not e.PageSettings.PrintableArea.IsEmpty Then Exit Sub
        Dim rctArea As RectangleF = PrintableArea(e.PageSettings)
        ' In landscape the area's top and left swap axes, so X is shifted by Top and Y by Left.
        If e.PageSettings.Landscape Then
            e.Graphics.TranslateTransform(rctArea.Top, rctArea.Left)
        Else
            e.Graphics.TranslateTransform(rctArea.Left, rctArea.Top)
        End If
    End Sub

    ''' <summary>
    ''' For the preview, or with no positive left margin, this is half the gap between page bounds
    ''' and printable width, scaled by the DPI factor: bounds 850, printable 810 and factor 6 give
    ''' 120. Otherwise it is the margin itself, with the bottom margin serving as the left side in
    ''' landscape.
    ''' </summary>
    Friend Function XSub_px(ByVal vblnForPreview As Boolean, ByVal vblnLandscape As Boolean, ByVal vintPageBoundsWidth As Integer, ByVal vsngPrintableWidth As Single, ByVal vsngDpiFacX As Single) As Integer
        '-----------------------------------------------------------------------
        '
        '-----------------------------------------------------------------------

        If vblnForPreview Or msngMarginL_cm <= 0 Then Return CInt((vintPageBoundsWidth - vsngPrintableWidth) * vsngDpiFacX / 2)

        ' Not for the preview!
        Return CInt(CinOfCm(IIfSng(vblnLandscape, msngMarginB_cm, msngMarginL_cm)) * vsngDpiFacX)

    End Function

    ''' <summary>
    ''' Same rule as XSub_px on the vertical axis; in landscape the left margin serves as the top.
    ''' </summary>
    Friend Function YSub_px(ByVal vblnForPreview As Boolean, ByVal vblnLandscape As Boolean, ByVal vintPageBoundsHeight As Integer, ByVal vsngPrintableHeight As Single, ByVal vsngDpiFacY As Single) As Integer
        '-----------------------------------------------------------------------
        '
        '-----------------------------------------------------------------------

        If vblnForPreview Or msngMarginT_cm <= 0 Then Return CInt((vintPageBoundsHeight - vsngPrintableHeight) * vsngDpiFacY / 2)

        ' Not for the preview!
        Return CInt(CinOfCm(IIfSng(vblnLandscape, msngMarginL_cm, msngMarginT_cm)) * vsngDpiFacY)

    End Function

    ''' <summary>
    ''' Copies the form's four margin boxes and colour check box into the fields; SetToFrm does the
    ''' reverse.
    ''' </summary>
    Friend Sub GetFromFrm(ByVal frm As frmPrinter)
        '-----------------------------------------------------------------------
        '
        '-----------------------------------------------------------------------

        msngMarginT_cm = frm.mTxtMarginT.ToSng
        msngMarginL_cm = frm.mTxtMarginL.ToSng
        msngMarginR_cm = frm.mTxtMarginR.ToSng
        msngMarginB_cm = frm.mTxtMarginB.ToSng
        mblnPrintInColor = BlnOfChk(frm.chkPrintInColor)

    End Sub

    Friend Sub SetToFrm(ByVal frm As frmPrinter)
        '-----------------------------------------------------------------------
        '
        '-----------------------------------------------------------------------

        frm.mTxtMarginT.FromSng(msngMarginT_cm, True)
        frm.mTxtMarginL.FromSng(msngMarginL_cm, True)
        frm.mTxtMarginR.FromSng(msngMarginR_cm, True)
        frm.mTxtMarginB.FromSng(msngMarginB_cm, True)

        SetChk(frm.chkPrintInColor, mblnPrintInColor)

    End Sub

End Class
