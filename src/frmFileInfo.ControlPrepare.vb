' Fills and refreshes the controls of a form for one data file held in mVF: a seven-column
' statistics list, eight training combo boxes, special-character fonts, media folders, an info
' label, an index status label and the style combo boxes. CalcStat reads the main table
' mVF.mdtabVoc and its lookup tables in mVF.mdset, and combines per-row results from three
' clsFileInfoStat collectors. Several routines show the hourglass and read the mStys style list,
' so styles must be loaded (LoadStyFile) before CboDefStyFill or SetSpecialCharCS use them.
Option Explicit On

Imports System.IO

Partial Friend Class frmFileInfo
    Inherits System.Windows.Forms.Form

#Region "Declarations"

    'Needed for access to location folders on installation media (with uncustomized  setup)
#End Region

#Region "Windows Form-Designer generierter Code"

#End Region

#Region "Form"
    ''' <summary>
    ''' Each list row is built in a fresh seven-slot array, since ReDim vntColumns(6) gives indices
    ''' 0 to 6 all Nothing, so every column not set stays empty. This also keeps values from the
    ''' previous row out of the next one.
    ''' </summary>
    Private Sub CalcStat()
        'Calculates the statistics. Fills Vokabeltrainer-list.
        'Attention! lvwStat is expected to have 7 columns.
        Dim i As Integer
        Dim intTag As Integer
        ' Three collectors, indices 0 to 2; index 0 gets only combined values through FinishRow
        ' and FinishVF, never through TreatVEntry.
        Dim objFileInfoStat(2) As clsFileInfoStat
        Dim vntColumns() As String
        Dim dtabRef As DataTable
        Dim dcol As DataColumn
        Dim drow As DataRow
        Dim ft As genuFT
        Dim intCharLenMax As Integer
        Dim intCharLenSum As Integer
        Dim intNE As Integer
        Dim intCharLen As Integer
        Dim strColNameVocCat As String
        Dim strColNameVoc As String
        Dim blnColNameAlreadyPresent As Boolean
        Dim tagMenu As clsFileInfoStat.menuTag
        Dim strTagName As String

        Try
            MousePointerHourglass()

            'Add Vocs and Sty to Info
            ReDim vntColumns(6)
            vntColumns(0) = Ty("V+einträge§09457§")
            ' A plain count goes in column 3; columns 1 and 2 stay empty for these two summary
            ' rows.
            vntColumns(3) = clsFileInfoStat.StatStr(mVF.mintNVoc)
            lvwStat.Items.Add(New ListViewItem(vntColumns))

            ReDim vntColumns(6)
            vntColumns(0) = Ty("Schriftstile§09458§")
            vntColumns(3) = clsFileInfoStat.StatStr(mStys.mintNSty)
            lvwStat.Items.Add(New ListViewItem(vntColumns))

            'Add Voc Categories to Info
            For Each dcol In mVF.mdtabVoc.Columns
                ' SelNum, SelText and SelAttr columns have a lookup table of the same name and
                ' also hold values in the main table, so they get two rows. SelRef columns only
                ' get the lookup-table row because strColNameVoc stays empty. All other field
                ' types are skipped.
                ft = mVF.GetFieldType(dcol)
                strColNameVocCat = ""
                strColNameVoc = ""
                Select Case ft
                    Case genuFT.SelNum, genuFT.SelText, genuFT.SelAttr
                        strColNameVocCat = dcol.ColumnName
                        strColNameVoc = dcol.ColumnName
                    Case genuFT.SelRef
                        strColNameVocCat = clsVF.TableOfIDRefColumn(dcol.ColumnName)
                    Case Else
                        Continue For
                End Select
                intCharLenMax = 0
                intCharLenSum = 0
                dtabRef = mVF.mdset.Tables(strColNameVocCat)

                For Each drow In dtabRef.Rows
                    ' Null values are left out of the length figures but still counted by
                    ' Rows.Count below. For example, rows "ab", " c " and null give count 3, max 2
                    ' and sum 3, because Trim drops the spaces around "c".
                    If IsDBNull(drow.Item(strColNameVocCat)) Then Continue For
                    intCharLen = Len(Trim(ObjStr(drow.Item(strColNameVocCat), "", "")))
                    intCharLenSum = intCharLenSum + intCharLen
                    intCharLenMax = MaxInt(intCharLenMax, intCharLen)
                Next drow

                ReDim vntColumns(6)
                vntColumns(0) = Tx(Ty("Zusatzkategorie '~1'§09459§"), strColNameVocCat)
                vntColumns(3) = clsFileInfoStat.StatStr(dtabRef.Rows.Count)
                vntColumns(5) = clsFileInfoStat.StatStr(intCharLenMax)
                vntColumns(6) = clsFileInfoStat.StatStr(intCharLenSum)
                lvwStat.Items.Add(New ListViewItem(vntColumns))

                If String.IsNullOrEmpty(strColNameVoc) Then Continue For
                'Voc Category is also in Vocabulary Table

                intNE = 0
                intCharLenMax = 0
                intCharLenSum = 0

                For Each drow In mVF.mdtabVoc.Rows
                    If IsDBNull(drow.Item(strColNameVoc)) Then Continue For
                    intNE = intNE + 1
                    intCharLen = Len(Trim(ObjStr(drow.Item(strColNameVoc), "", "")))
                    intCharLenSum = intCharLenSum + intCharLen
                    intCharLenMax = MaxInt(intCharLenMax, intCharLen)
                Next drow

                ReDim vntColumns(6)
                vntColumns(0) = Tx(Ty("Zusatzkategorie '~1' (Verweise)§09460§"), strColNameVocCat)
                vntColumns(4) = clsFileInfoStat.StatStr(intNE)
                vntColumns(5) = clsFileInfoStat.StatStr(intCharLenMax)
                vntColumns(6) = clsFileInfoStat.StatStr(intCharLenSum)
                lvwStat.Items.Add(New ListViewItem(vntColumns))
            Next dcol

            'Analyse Stat-Entries
            'Index 0: whole file, 1: main category, 2: additional categories collection
            '    (Both collections in parallel to the strings in the array vntColumns.)
            For i = 0 To 2
                ' Each collector gets its own index, matching the 0/1/2 roles above.
                objFileInfoStat(i) = New clsFileInfoStat(i)
            Next i

            'Collect stat entries
            For Each drow In mVF.mdtabVoc.Rows
                'For all categories (all, main, additional collection)
                For i = 1 To 2
                    objFileInfoStat(i).TreatVEntry(New clsVEntry(i, mVF.VEntry(i, drow), False, False, False, False, Nothing, -1, False, ""))
                Next i
                'Add values of all, main and addition collection and proceed new row
                objFileInfoStat(0).FinishRow(objFileInfoStat(1), objFileInfoStat(2))
            Next drow

            'Add values of all, main and addition collection
            objFileInfoStat(0).FinishVF(objFileInfoStat(1), objFileInfoStat(2))

            'Write collected entries as columns to the Vokabeltrainer-list
            'Tags for categories (words, phrases, additional categories [In one line]), All codes
            For intTag = 0 To 23
                tagMenu = CType(intTag, clsFileInfoStat.menuTag)
                strTagName = clsFileInfoStat.TagName(tagMenu, blnColNameAlreadyPresent)

                If String.IsNullOrEmpty(strTagName) Then Continue For

                ReDim vntColumns(6)
                If blnColNameAlreadyPresent Then lvwStat.Items.Add(New ListViewItem(vntColumns))

                vntColumns(0) = strTagName
                ' Columns 1 and 2 come from the two category collectors, and columns 3 to 6 come
                ' from the combined collector 0.
                vntColumns(1) = objFileInfoStat(1).TagCount(tagMenu) 'Vocs (Words)
                vntColumns(2) = objFileInfoStat(2).TagCount(tagMenu) 'Vocs (Phrases)
                vntColumns(3) = objFileInfoStat(0).TagCount(tagMenu) 'Vocs
                vntColumns(4) = objFileInfoStat(0).EntryCount(tagMenu) 'Entries
                vntColumns(5) = objFileInfoStat(0).TextLenMax(tagMenu) 'Max length
                vntColumns(6) = objFileInfoStat(0).TextLenSum(tagMenu) 'Sum length

                lvwStat.Items.Add(New ListViewItem(vntColumns))
            Next intTag

            MousePointerDefault()

        Catch ex As Exception
            ' The error path resets the pointer itself because the Try has no Finally block.
            MousePointerDefault()
            ErrorMsg(genuErrorLevel.Medium, ex, "", "")
        End Try
    End Sub
#End Region

#Region "ControlPrepare: Shared"
    ''' <summary>
    ''' Refills all eight training combo boxes with a list text in which the two language names are
    ''' filled in. Boxes 0 and 2 use one text and the other six use another. Each box's
    ''' SelectedIndex is read before refilling and passed to CboFill.
    ''' </summary>
    Private Sub WriteCboTrainCont(ByVal vstrLang1 As String, ByVal vstrLang2 As String)
        Dim i As Integer

        Dim pi As Short
        For pi = 0 To 7
            i = cboTrainCont(pi).SelectedIndex

            Select Case pi
                Case 0, 2
                    CboFill(cboTrainCont(pi), " " & Tx(Ty("--- Nicht möglich --- #Nur ~1 -> ~2#Nur ~2 -> ~1#In beide Richtungen§01414§"), vstrLang1, vstrLang2), i)
                Case Else
                    CboFill(cboTrainCont(pi), " " & Tx(Ty("--- Nicht möglich --- #Nur in ~1#Nur in ~2#In ~1 und ~2§01415§"), vstrLang1, vstrLang2), i)
            End Select
        Next pi
    End Sub

    Private Sub txtName_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtName.KeyPress
        ' Setting Handled drops the typed character, so it never reaches the name box.
        If IsInvalidFileNameChar(e.KeyChar, True, True) Then
            e.Handled = True
        End If
    End Sub

    Private Sub CalcMedFolders()
        ' Both media source slots get the same folder, worked out from the chosen location and the
        ' current user, and the folder tree is created on disk.
        mstrMediaSourcePath(1) = gInstallInfo.Path(OptLocationValue(), clsFile.menuFolder.Media, gUser)
        mstrMediaSourcePath(2) = mstrMediaSourcePath(1)
        CreateDirTree(mstrMediaSourcePath(1), False)
    End Sub
#End Region

#Region "ControlPrepare: Calligraphy"
    ''' <summary>
    ''' For sides 1 and 2, rebuilds the special-character box font from the style chosen in
    ''' cboDefStyWrd and the character set chosen in cboMainCS. The text is saved, cleared before
    ''' the font change and put back afterwards. Any exception ends the loop quietly, so a side not
    ''' yet reached keeps its old font.
    ''' </summary>
    Private Sub SetSpecialCharCS()
        Dim i As Integer
        Dim pi As Short
        Dim strS As String
        Try
            For pi = 1 To 2
                'Select Style from the list and the codepage from combobox
                strS = txtSpecialChar(pi).Text
                'Remove characters from the word and install new font
                i = mStys.ValidStyMainInd(cboDefStyWrd(pi).SelectedIndex)
                With txtSpecialChar(pi)
                    .Text = ""
                    .Font = NewSecureFont( _
                      mStys.mSty(i).mstrName, txtSpecialChar(pi).Font.Size, txtSpecialChar(pi).Font.Style, _
                      System.Drawing.GraphicsUnit.Point, _
                      gCharSets.GetCode(cboMainCS(pi).SelectedIndex + 1))
                    .Text = strS 'Insert the string again
                End With
            Next pi
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "ControlPrepare: VF <-> Voc"
    Private Sub VocCaptRefresh()
        Dim dcurCursor As Cursor = MousePointerCurrent
        Dim drow As DataRow

        Try
            MousePointerHourglass()

            ' Each row is written back through VEntrySetBoth using its own current mVF(drow) and
            ' VEntry2(drow) values. The pointer that was showing before is restored in Finally,
            ' rather than the default pointer.
            For Each drow In mVF.mdtabVoc.Rows
                mVF.VEntrySetBoth(drow, mVF(drow), mVF.VEntry2(drow))
            Next drow

        Catch ex As Exception
        Finally
            drow = Nothing
            MousePointerCurrent = dcurCursor
        End Try
    End Sub

#End Region

#Region "ControlPrepare: General"
    Private Sub CalcInfoMedPath()
        ' The absolute path is built from the path, folder and name text boxes and the chosen
        ' location, with "*" passed where the label shows "*\".
        lblInfoMedPath.Text = Tx(Ty("Hinweis: ~1 steht bei Ordnern für das Verzeichnis ~2.§07741§"), "*\", gInstallInfo.AbsolutePath(genuVersion.V5, "*", True, txtPath.Text, txtFolder.Text, txtName.Text, OptLocationValue, gUser))
    End Sub

#End Region

#Region "Index"
    Private Sub IndexCalcStatus()
        Dim enumIndexCreateResult As clsIndex.menuIndexCreateResult
        Dim blnUpdatePersonal As Boolean

        ' Without mAct the label is left unchanged.
        If mAct Is Nothing Then Exit Sub
        blnUpdatePersonal = mAct.meintLocation = clsFile.menuLocation.Personal

        ' Makes at most two attempts. If the location is not Personal and the first check returns
        ' NotFound, it retries once with blnUpdatePersonal True. A second NotFound then ends the
        ' loop with the not-created status. If the location is Personal from the start, there is
        ' only one attempt.
        Do
            enumIndexCreateResult = mIndex.CreateFromVF(mVF, txtName.Text, blnUpdatePersonal, False, False, Nothing)

            Select Case enumIndexCreateResult
                Case clsIndex.menuIndexCreateResult.OK
                    lblIndexStatus.Text = Ty("Status: Index ist aktuell.§01417§")
                    Exit Do
                Case clsIndex.menuIndexCreateResult.IndexOutdated
                    lblIndexStatus.Text = Ty("Status: Index ist veraltet.§01418§")
                    Exit Do
                Case clsIndex.menuIndexCreateResult.NotFound
                    If blnUpdatePersonal Then
                        lblIndexStatus.Text = Ty("Status: Index wurde noch nicht erstellt.§01419§")
                        Exit Do
                    Else
                        blnUpdatePersonal = True
                        'Try again
                    End If
                Case Else
                    lblIndexStatus.Text = Ty("Status: Fehler{{error}} bei Index-Überprüfung.§01420§")
                    Exit Do
            End Select

        Loop While True
    End Sub

#End Region

#Region "Prepare"
    Private Sub LoadStyFile()
        Dim strFile As String
        Dim enumLoc As clsFile.menuLocation

        strFile = cboStyFile.Text
        ' The "(Standard)" entry loads nothing, so mStys keeps the styles it already holds.
        If strFile = Ty("(Standard)§01422§") Then Exit Sub

        enumLoc = clsFile.LocationOfPrefix(strFile)
        ' The location comes from the name's prefix, and the file name gets the V5 style suffix
        ' inside that location's style data folder. If the file is missing, the load is skipped
        ' without a message.
        strFile = PathAndFile(gInstallInfo.Path(enumLoc, clsFile.menuFolder.Data_Sty, gUser), strFile & gstrSUFFIX_ST(genuVersion.V5))
        If FileExists(strFile) Then mStys.Load(genuVersion.V5, False, strFile, False)
    End Sub

    Private Sub CboDefStyFill()
        Dim strS As String
        Dim i As Integer
        Dim blnChanging As Boolean

        ' The caller's mblnChanging value is saved and restored at the end instead of being reset
        ' to False, so a call made while a change is already under way leaves the flag set.
        blnChanging = mblnChanging
        mblnChanging = True

        For pi As Short = 1 To 2
            cboDefStyWrd(pi).Items.Clear()
            cboDefStyPhr(pi).Items.Clear()
            cboDefStyAddInf(pi).Items.Clear()
            ' All six boxes, three per side, get the same translated names for styles 0 to
            ' mintStyAdd1 - 1. If mintStyAdd1 is 0, the boxes are left empty.
            For i = 0 To mStys.mintStyAdd1 - 1
                strS = gUserInterface.Translate(mStys.mSty(i).mstrStyleName, clsUserInterface.menuTranslationType.clsSty_mstrStyleName)
                cboDefStyWrd(pi).Items.Add(strS)
                cboDefStyPhr(pi).Items.Add(strS)
                cboDefStyAddInf(pi).Items.Add(strS)
            Next i
        Next pi

        mblnChanging = blnChanging
    End Sub
#End Region


End Class
