' Finds font-map files in the installation's menu locations and offers up to five of them in a
' menu, showing the chosen file as a picture or as text in frmMedShow. GetFiles collects the
' upper-cased base names of the available files. RefreshHelp matches those names against the
' current vocabulary's two main character sets and its style names, then fills the caption and
' file arrays and the menu items. Show(index) searches the locations for a file with the stored
' name and displays the first match. Show therefore depends on RefreshHelp, which depends on
' GetFiles having run.
Option Strict On
Option Explicit On
Option Infer Off

Imports VB = Microsoft.VisualBasic
Imports System.IO

Friend Class clsFontMap

    ''' <summary>
    ''' Text comparison makes lookups case-insensitive; the set is replaced on each GetFiles call.
    ''' </summary>
    Private mssaFontMap As New clsSortedStringArray(VB.CompareMethod.Text)
    ''' <summary>
    ''' Arrays have indexes 0 to 5, but only 1 to mintNFontMap are used, matching menu items 1 to 5.
    ''' </summary>
    Private mstrFontMapCapt(5) As String
    Private mstrFontMapFile(5) As String
    Private mintNFontMap As Integer


    Friend Sub Show(ByVal vintIFontMap As Integer, _
            ByVal frm As frmMedShow, _
            ByVal vUser As clsUser)

        Dim blnNotFound As Boolean
        Dim intIMenuLoc As Integer
        Dim strP As String
        Dim strF As String
        Dim Files() As String

        ' An index outside the filled range is ignored without any sound or message.
        If vintIFontMap < 1 Or vintIFontMap > mintNFontMap Then Exit Sub

        ' *** Show specific file.

        ' Get path.

        blnNotFound = True
        ' Walks the menu locations from Personal down to Installed, so the first location holding
        ' a matching file wins.
        For intIMenuLoc = clsFile.menuLocation.Personal To clsFile.menuLocation.Installed Step -1
            ' The Common location is skipped when PathsDiffer returns False for the font-map
            ' folder; And evaluates both operands.
            If CType(intIMenuLoc, clsFile.menuLocation) = clsFile.menuLocation.Common And _
                    gInstallInfo.PathsDiffer(clsFile.Folder(genuVersion.V5, _
                    clsFile.menuType.FontMap_)) = False Then
                GoTo NextPath
            End If
            With gInstallInfo.File(CType(intIMenuLoc, clsFile.menuLocation), _
                    clsFile.menuType.FontMap_, vUser, False)
                strP = .Path
                ' Builds a pattern from the location's file prefix plus the stored map name, and
                ' any extension is accepted.
                strF = .File & mstrFontMapFile(vintIFontMap)
            End With

            Files = SecureGetFiles(strP, strF & ".*")
            If (Files IsNot Nothing) AndAlso _
                    Files.Length > 0 Then
                ' If several extensions match, only the first returned file is shown.
                Call Show(Files(0), frm)
                blnNotFound = False
                Exit For
            End If
NextPath:
        Next

        ' An error sound is the only feedback when no location has the file.
        If blnNotFound Then
            clsAudio.PlayErrorSound()
        End If

    End Sub

    Private Sub Show(ByVal vstrPathFile As String, ByVal frm As frmMedShow)

        ' *** Show specific file.

        Dim Img As System.Drawing.Image
        Dim strE As String
        Dim strFile As String

        ' Get suffix.
        strFile = FileOf(vstrPathFile)
        ' The suffix decides between picture and text handling; a suffix in neither media list
        ' shows nothing.
        strE = SuffixOfFile(strFile, False)

        If gMedType(genuMTView.Pic).ContainsSuffix(strE) Then
            ' Picture.
            Call SetFrmTitle(frm, genuForm.MedShow, _
                Ty("Tastaturbelegung§04518§"))
            With frm
                .txtPreview.Visible = False
                .picAvi.Visible = False
                .rtfDisplay.Visible = False
            End With
            Img = System.Drawing.Image.FromFile(vstrPathFile)
            With frm.picBitmap
                ' Standard scaling.
                .Visible = False
                ' Disposes the previous image before replacing it, so the old bitmap's resources
                ' are released.
                If .Image IsNot Nothing Then .Image.Dispose()
                .Image = Img
                .SizeMode = PictureBoxSizeMode.StretchImage
            End With
            ' The height-to-width ratio is stored for the form; a 600-wide, 300-high image gives
            ' 0.5, and zero width gives 0.
            If Img.Width > 0 Then
                frm.msngRatio = CSng(Img.Height / Img.Width)
            Else
                frm.msngRatio = 0
            End If
            frm.CallShow()
        ElseIf gMedType(genuMTView.Txt).ContainsSuffix(strE) Then
            ' Text file.
            Call SetFrmTitle(frm, genuForm.MedShow, _
                Ty("Tastaturbelegung§04519§"))
            With frm
                .txtPreview.Visible = False
                .picBitmap.Visible = False
                .picAvi.Visible = False
            End With
            ' Only "txt" and "rtf" suffixes are loaded into the text box.
            Select Case VB.LCase(strE)
                Case "txt"
                    ' Clears the box before a plain-text load.
                    clsMonoProblem.RTF_Rtf_set(frm.rtfDisplay, "")
                    frm.rtfDisplay.LoadFile(vstrPathFile, _
                        RichTextBoxStreamType.PlainText)
                Case "rtf"
                    frm.rtfDisplay.LoadFile(vstrPathFile, _
                        RichTextBoxStreamType.RichText)
            End Select
            frm.rtfDisplay.Visible = True
            frm.CallShow()
        End If

    End Sub


    ' *****************************
    ' * File management utilities.
    ' *****************************

    Friend Sub GetFiles(ByVal vInstallInfo As clsInstallInfo, _
            ByVal vUser As clsUser)

        ' *** Get font maps.

        Dim intIMenuLoc As Integer
        Dim Files() As String
        Dim strFile As String
        Dim intP As Integer
        Dim udtMenuLoc As clsFile.menuLocation

        Try

            mssaFontMap = New clsSortedStringArray(VB.CompareMethod.Text)

            With vInstallInfo
                For intIMenuLoc = clsFile.menuLocation.Personal To clsFile.menuLocation.Installed Step -1
                    udtMenuLoc = CType(intIMenuLoc, _
                        clsFile.menuLocation)
                    If udtMenuLoc = clsFile.menuLocation.Common And _
                            gInstallInfo.PathsDiffer(clsFile.Folder(genuVersion.V5, _
                            clsFile.menuType.FontMap_)) = False Then
                        GoTo NextPath
                    End If
                    ' The Personal location is skipped when there is no user.
                    If udtMenuLoc = clsFile.menuLocation.Personal And _
                            vUser Is Nothing Then
                        GoTo NextPath
                    End If
                    With vInstallInfo.File( _
                            udtMenuLoc, clsFile.menuType.FontMap_, vUser, False)
                        Files = SecureGetFiles(.Path, "*.*")
                    End With
                    If Files Is Nothing Then GoTo NextPath
                    For Each strFile In Files
                        ' Removes the font-map file-name prefix by its length, then drops the
                        ' extension and upper-cases the rest, so a remainder of "abc.bmp" is
                        ' stored as "ABC".
                        strFile = Mid(FileOf(strFile), _
                            clsFile.FileName(genuVersion.V5, _
                            clsFile.menuType.FontMap_).Length + 1)
                        intP = InStrRev(strFile, ".")
                        ' Requires at least one character before the last dot; names without a dot
                        ' are skipped.
                        If intP > 1 Then
                            mssaFontMap.Add(Left(strFile, intP - 1).ToUpper, _
                                False)
                        End If
                    Next
NextPath:
                Next
            End With
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Expects menu items at indexes 1 to 5 of mmuFontMap.
    ''' </summary>
    Friend Sub ClearHelp(ByVal mmuSepFontMap As ToolStripSeparator, _
            ByVal mmuFontMap() As ToolStripMenuItem)

        With mmuSepFontMap
            .Visible = False
        End With
        With mmuFontMap(1)
            .Visible = False
        End With
        With mmuFontMap(2)
            .Visible = False
        End With
        With mmuFontMap(3)
            .Visible = False
        End With
        With mmuFontMap(4)
            .Visible = False
        End With
        With mmuFontMap(5)
            .Visible = False
        End With

    End Sub

    Friend Sub RefreshHelp(ByVal vVF As clsVF, _
            ByVal mmuSepFontMap As ToolStripSeparator, _
            ByVal mmuFontMap() As ToolStripMenuItem)

        ' *** Refresh help tag and menu.

        Dim intCharSet As Integer
        Dim intIFontMap As Integer
        Dim intISty As Integer
        Dim byt As Byte
        Dim ssaFontMapOfMenu As New clsSortedStringArray( _
            CompareMethod.Text)
        Dim strSty As String
        Dim strName As String

        mintNFontMap = 0
        ' Each of the two main character sets is added when a file exists for its DataStr key and
        ' gCharSets gives it a non-empty name; a key already on the menu is skipped.
        For intCharSet = 1 To 2
            byt = CByte(vVF.mshoMainCS(intCharSet))
            If ssaFontMapOfMenu.Contains(DataStr(byt)) Then

            ElseIf mssaFontMap.Contains(DataStr(byt)) Then
                strName = gCharSets.GetName(byt)
                If Not String.IsNullOrEmpty(strName) Then
                    mintNFontMap = mintNFontMap + 1
                    mstrFontMapCapt(mintNFontMap) = strName
                    mstrFontMapFile(mintNFontMap) = DataStr(byt)
                    ssaFontMapOfMenu.Add(DataStr(byt), False)
                End If
            End If
        Next
        ' Style names are added only while fewer than five entries exist; the character-set pass
        ' adds at most two.
        For intISty = 0 To vVF.Stys.mintStyAdd1 - 1
            strSty = vVF.Stys.mSty(intISty).mstrName
            If ssaFontMapOfMenu.Contains(strSty) Then

            ElseIf mssaFontMap.Contains(strSty) Then
                If mintNFontMap < 5 Then
                    mintNFontMap = mintNFontMap + 1
                    mstrFontMapCapt(mintNFontMap) = strSty
                    mstrFontMapFile(mintNFontMap) = strSty
                    ssaFontMapOfMenu.Add(strSty, False)
                End If
            End If
        Next

        ' The separator appears only when at least one map was found.
        mmuSepFontMap.Visible = (mintNFontMap > 0)
        For intIFontMap = 1 To 5
            If intIFontMap <= mintNFontMap Then
                ' Each caption starts with "&" and its number, which makes the number the menu's
                ' access key.
                mmuFontMap(intIFontMap).Text = Tx("&~1 ~2 ~3", _
                    CultStr(intIFontMap), Ty("Tastaturbelegung§04520§"), mstrFontMapCapt(intIFontMap))
                mmuFontMap(intIFontMap).Visible = True
            Else
                mmuFontMap(intIFontMap).Text = ""
                mmuFontMap(intIFontMap).Visible = False
            End If
        Next

    End Sub

End Class
