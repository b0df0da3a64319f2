' Keeps one opened clsVF file together with the user's side data for it: filter and sort items,
' tutorial results, the tutorial and the options, all stored next to a train file built from the
' user's train path and mVF.mstrTrainFile. The constructors either open an existing file through
' LoadVF or create a new one through clsVF.NewDatabase. LoadVF checks access, requests write
' access if asked, loads user styles and then calls LoadOrCreateVFOpt, which imports an old
' results file once and loads the filter sorts and options. mstrPath and mstrFileBase together
' form PathFile, which SaveVF, SetWriteAccess and MoveVF use. SaveVFOptAndDispose saves the side
' data, releases write access and disposes, in that order.
Option Explicit On
Option Strict On

Friend Class clsAct
    ''' <summary>
    ''' Owning user. It supplies the train path and the global train results, and is passed to load,
    ''' save and access checks.
    ''' </summary>
    Friend mParentUser As clsUser
    Friend mVF As clsVF
    Friend mOpt As New clsVFUserOpt
    ''' <summary>
    ''' Nothing until LoadFilterSorts or the import in LoadOrCreateVFOpt creates it, and again after
    ''' Dispose; SaveVFOpt skips it while Nothing.
    ''' </summary>
    Friend mFilterSorts As clsVocIDItems(Of clsFilterSort) = Nothing
    ''' <summary>
    ''' Nothing until LoadTutResults runs or an import creates it. Reload and SaveVFOpt act on it
    ''' only when it is set.
    ''' </summary>
    Friend mTutResults As clsVocIDItems(Of clsTutResult) = Nothing
    ''' <summary>
    ''' This class only loads, saves or clears this object and never creates it, so
    ''' LoadTutResultsAndTutorial needs it assigned beforehand.
    ''' </summary>
    Friend mTutorial As clsTutorial = Nothing
    ''' <summary>
    ''' Every assignment here stores the file name with the current suffix removed; PathFile and
    ''' FileAndSuffix add the suffix back.
    ''' </summary>
    Private mstrFileBase As String
    Friend mstrPath As String
    Friend mstrFolder As String
    Friend meintLocation As clsFile.menuLocation
    ''' <summary>
    ''' Status of the load or create in the constructor; None or NoWrite means the file opened, and
    ''' NoWrite means read-only.
    ''' </summary>
    Friend meintVFOpenError As genuVFOpenError

    ''' <summary>
    ''' Sets only the user. mVF stays Nothing, so TrainPathFile returns "" and SetReadAccess and
    ''' SetWriteAccess return Other.
    ''' </summary>
    Friend Sub New(ByVal vParentUser As clsUser)
        mParentUser = vParentUser
    End Sub

    ''' <summary>
    ''' Opens an existing file. meintLocation is set before LoadVF because LoadVF passes it to
    ''' SetWriteAccess.
    ''' </summary>
    Friend Sub New( _
        ByVal vParentUser As clsUser, _
        ByVal veintLocation As clsFile.menuLocation, _
        ByVal vstrPath As String, _
        ByVal vstrFolder As String, _
        ByVal vstrFile As String, _
        ByVal vblnWriteAccess As Boolean, _
        ByVal vWinOpt As clsWinOpt _
        )
        mParentUser = vParentUser
        meintLocation = veintLocation
        mstrFolder = vstrFolder
        ' Failures do not throw here; they end up in meintVFOpenError, and a failed LoadVF has
        ' already called Dispose.
        meintVFOpenError = LoadVF(vstrPath, vstrFile, vblnWriteAccess, vWinOpt, True)
    End Sub

    Friend Sub New(ByVal vParentUser As clsUser, ByVal vVFListItem As clsVFListItem, ByVal vblnWriteAccess As Boolean, ByVal vWinOpt As clsWinOpt)
        mParentUser = vParentUser
        meintLocation = vVFListItem.meintLocation
        mstrFolder = vVFListItem.mstrFolder
        ' The list item holds the full path, so only its directory part is passed as the path,
        ' with the trailing separator the other callers give (AllowsVFile compares it).
        meintVFOpenError = LoadVF(PathOf(vVFListItem.mstrPathFile) & DirSep(), vVFListItem.mstrFile, vblnWriteAccess, vWinOpt, True)
    End Sub

    ''' <summary>
    ''' Creates a new file instead of opening one. mstrPath gets the directory of vstrNewPathFile
    ''' with a trailing separator, mstrFolder is derived from that, and mstrFileBase is the file
    ''' name without the current suffix. LoadOrCreateVFOpt is not called, so mOpt keeps its fresh
    ''' instance and mFilterSorts stays Nothing.
    ''' </summary>
    Friend Sub New( _
        ByVal vParentUser As clsUser, _
        ByVal veintNewLocation As clsFile.menuLocation, _
        ByVal vstrNewPathFile As String, _
        ByVal vNewFolder As clsLanguage, _
        ByVal vNewTargetGroup As clsLanguage, _
        ByVal vstrNewCaption As String, _
        ByVal vLang1 As clsLanguage, _
        ByVal vLang2 As clsLanguage, _
        ByVal vblnAllowDictation As Boolean, _
        Optional ByVal vstrTrainFile As String = "", _
        Optional ByVal vblnSetWriteAccess As Boolean = False _
        )
        mParentUser = vParentUser
        meintLocation = veintNewLocation
        mstrPath = WithDirSep(PathOf(vstrNewPathFile))
        mstrFolder = FolderOfPath(mstrPath)
        mstrFileBase = NoSuffixVTCur(FileOf(vstrNewPathFile))
        mVF = New clsVF
        meintVFOpenError = mVF.NewDatabase(veintNewLocation, vstrNewPathFile, vNewFolder, vNewTargetGroup, vstrNewCaption, vLang1, vLang2, vblnAllowDictation, vstrTrainFile)
        ' Write access is requested only when asked for and when creation returned None; otherwise
        ' the creation status is kept.
        If vblnSetWriteAccess And (meintVFOpenError = genuVFOpenError.None) Then
            meintVFOpenError = mVF.SetWriteAccess(veintNewLocation, vstrNewPathFile, False)
        End If
    End Sub

    ''' <summary>
    ''' Each member is checked for Nothing before it is released, so a second call, or a call after
    ''' a failed load, only resets the strings and location again.
    ''' </summary>
    Friend Sub Dispose()
        '---------------------
        mParentUser = Nothing
        If Not mVF Is Nothing Then
            mVF.Dispose()
            mVF = Nothing
        End If
        If Not mOpt Is Nothing Then
            mOpt.Dispose()
            mOpt = Nothing
        End If
        If Not mFilterSorts Is Nothing Then
            mFilterSorts.Dispose()
            mFilterSorts = Nothing
        End If
        If Not mTutResults Is Nothing Then
            mTutResults.Dispose()
            mTutResults = Nothing
        End If
        If Not mTutorial Is Nothing Then
            mTutorial.Dispose()
            mTutorial = Nothing
        End If
        mstrFileBase = ""
        mstrPath = ""
        mstrFolder = ""
        ' NotFound detaches the object from any location; with mVF Nothing, AllowsWikiUpload then
        ' returns False.
        meintLocation = clsFile.menuLocation.NotFound
    End Sub

    ''' <summary>
    ''' The side data is saved while mVF and mParentUser still exist, because TrainPathFile needs
    ''' both. Write access is released next, and Dispose comes last because it clears those
    ''' references.
    ''' </summary>
    Friend Sub SaveVFOptAndDispose(ByVal vblnCloseMediaColls As Boolean)
        '-----------------------------------------------------------------
        MousePointerHourglass()
        SaveVFOpt(True)
        ' Only changed media sources cause the file itself to be written here. A failed write
        ' shows a message, and closing still continues.
        If mVF.mblnMediaSourcesChanged Then
            Try
                SaveVF(False)
            Catch ex As Exception
                ' The pointer is reset before the message so the hourglass does not stay over the
                ' message box.
                MousePointerDefault()
                MsgBoxWithProgramTitle(Ty("Die Änderungen an den Media-Pfaden konnten nicht gespeichert werden.§04242§"))
            End Try
        End If
        mVF.SetReadAccess()
        Dispose()
        If vblnCloseMediaColls Then
            ' Closes every media collection held by the global manager, not only those of this
            ' file.
            Call gMediaCollManager.CloseAll()
        End If
        MousePointerDefault()
    End Sub

    ''' <summary>
    ''' Compares without regard to case; for example, "C:\A\x" and "c:\a\X" with the same suffix
    ''' match. Other spellings of the same path are compared as plain text.
    ''' </summary>
    Friend Function IsSamePathFileAs(ByVal vstrPathFile As String) As Boolean
        '-----------------------------------------------------------------
        Return (UCase(vstrPathFile) = UCase(PathFile))
    End Function

    Friend Function IsSameFolderAs(ByVal vstrFolder As String) As Boolean
        '-----------------------------------------------------------------
        Return (UCase(vstrFolder) = UCase(mstrFolder))
    End Function

    ''' <summary>
    ''' Rebuilt from mstrPath and the base name on each call, so it follows the changes MoveVF
    ''' makes.
    ''' </summary>
    Friend ReadOnly Property PathFile() As String
        Get
            '------------------------------------------
            Return (PathAndFile(mstrPath, WithSuffixVTCur(mstrFileBase)))
        End Get
    End Property

    Friend ReadOnly Property Path() As String
        Get
            '------------------------------------------
            Return (mstrPath)
        End Get
    End Property

    ''' <summary>
    ''' Returns empty when no base name is set, as after Dispose or with the minimal constructor.
    ''' </summary>
    Friend ReadOnly Property FileAndSuffix() As String
        Get
            '------------------------------------------
            If (mstrFileBase = "") Then
                Return ("")
            Else
                Return (WithSuffixVTCur(mstrFileBase))
            End If
        End Get
    End Property

    ''' <summary>
    ''' With the flag set, a last "#" followed by exactly three characters is removed. For example,
    ''' "words#eng" has "#" at position 6 and length 9, and 9 - 6 = 3, so the result is "words";
    ''' "a#bc" gives 4 - 2 = 2 and stays unchanged.
    ''' </summary>
    Friend ReadOnly Property FileWithoutSuffix(Optional ByVal vblnRemoveTargetLangCode As Boolean = False) As String
        Get
            '--------------------------------------------------------------------------------------------------------
            Dim strFileWithoutSuffix As String
            Dim intIdx_Hash As Integer

            ' mstrFileBase is always stored through NoSuffixVTCur, so a base that still ends with
            ' the V5 suffix is reported through UnexpectedCase.
            If FileHasSuffix(mstrFileBase, gstrSUFFIX_VT(genuVersion.V5)) _
                Then UnexpectedCase("")
            strFileWithoutSuffix = NoSuffixVTCur(mstrFileBase)
            If vblnRemoveTargetLangCode Then
                intIdx_Hash = InStrRev(strFileWithoutSuffix, "#")
                If intIdx_Hash > 0 And Len(strFileWithoutSuffix) - intIdx_Hash = 3 Then
                    strFileWithoutSuffix = Left(strFileWithoutSuffix, intIdx_Hash - 1)
                End If
            End If
            Return (strFileWithoutSuffix)
        End Get
    End Property

    ''' <summary>
    ''' The file name without suffix, as FileWithoutSuffix; True also removes a target language code.
    ''' </summary>
    Default Friend ReadOnly Property Name(ByVal vblnRemoveTargetLangCode As Boolean) As String
        Get
            Return FileWithoutSuffix(vblnRemoveTargetLangCode)
        End Get
    End Property

    ''' <summary>
    ''' Write access is released first, then the file is loaded again into the existing clsVF object
    ''' (the last argument is False). Tutorial data is reloaded as follows: results and tutorial
    ''' together if a tutorial is loaded, otherwise only the results if they are loaded. After a
    ''' failed load, Dispose has cleared both, so neither branch runs.
    ''' </summary>
    Friend Function Reload(ByVal vblnWriteAccess As Boolean, ByVal vWinOpt As clsWinOpt, ByVal vblnAlsoReloadTut As Boolean) As genuVFOpenError
        '------------------------------------------------------------------------------------------------------------------------------------------------
        If Not mVF Is Nothing AndAlso mVF.HasWriteAccess Then mVF.SetReadAccess()
        Reload = LoadVF(mstrPath, _
            WithSuffixVTCur(mstrFileBase), _
            vblnWriteAccess, _
            vWinOpt, _
            False)
        If vblnAlsoReloadTut Then
            If Not mTutorial Is Nothing Then
                LoadTutResultsAndTutorial()
            ElseIf Not mTutResults Is Nothing Then
                LoadTutResults()
            End If
        End If
    End Function

    ''' <summary>
    ''' Builds the full path, loads the file and maps the status: None and NoWrite continue, NoRead
    ''' throws without a message, and anything else throws with one. Every exception leads to
    ''' Dispose and the return value Other. After a successful load come the access check, an
    ''' optional write access request, the user styles, the base name and LoadOrCreateVFOpt.
    ''' </summary>
    Private Function LoadVF( _
            ByVal vstrPath As String, _
            ByVal vstrFile As String, _
            ByVal vblnWriteAccess As Boolean, _
            ByVal vWinOpt As clsWinOpt, _
            Optional ByVal vblnNewVFObject As Boolean = True _
            ) As genuVFOpenError
        '---------------------------------------------------------------------
        Dim blnAllowErrorMessage As Boolean
        Dim eintVFOpenError As genuVFOpenError
        Dim eintVFOpenError_Temp As genuVFOpenError
        ' Initialized so the Catch can report the path even if the failure happens before it is
        ' built.
        Dim strPathFile_VF As String = ""
        Dim strPathFile_Stys As String = ""

        Try
            strPathFile_VF = PathAndFile(vstrPath, WithSuffixVTCur(vstrFile))

            MousePointerDefault()
            ' Messages are allowed by default; only NoRead turns them off.
            blnAllowErrorMessage = True

            mstrPath = vstrPath

            MousePointerHourglass()

            ' With False, mVF must already exist; otherwise the next call throws and the Catch
            ' returns Other.
            If vblnNewVFObject Then
                mVF = New clsVF
            End If
            eintVFOpenError = mVF.LoadFile(strPathFile_VF, True, True, mParentUser)

            Select Case eintVFOpenError

            Case genuVFOpenError.None, genuVFOpenError.NoWrite
                ' o.k.

            Case genuVFOpenError.NoRead
                blnAllowErrorMessage = False
                ' A NoRead failure disposes and returns Other like the other failures, but without
                ' an error message.
                Throw New ApplicationException

            Case Else
                Throw New ApplicationException

            End Select

            ' A refused access check returns Other directly. Unlike the Catch path, this path
            ' disposes nothing, so mVF stays loaded.
            If Not gAccess.AllowsVFile(vstrPath, mVF, mParentUser, True) Then
                MousePointerDefault()
                eintVFOpenError_Temp = genuVFOpenError.Other
                Return eintVFOpenError_Temp
            End If

            ' Requested only if the caller asked and LoadFile did not already grant write access.
            ' The result replaces the load status, so a refused request shows up in the return
            ' value.
            If vblnWriteAccess And Not mVF.HasWriteAccess Then
                eintVFOpenError = mVF.SetWriteAccess(meintLocation, strPathFile_VF, False)
            End If

            ' The user styles start as a copy of the common ones and are then loaded from the
            ' file. Without the file, StysUser is Nothing.
            strPathFile_Stys = TrainPathFile(gstrSUFFIX_ST(genuVersion.V5))
            If FileExists(strPathFile_Stys) Then
                mVF.StysUser = New clsStys
                mVF.StysUser.CopyFrom(mVF.StysCommon)

                mVF.StysUser.Load(genuVersion.V5, False, strPathFile_Stys, False)
            Else
                mVF.StysUser = Nothing
            End If

            mstrFileBase = NoSuffixVTCur(vstrFile)
            mstrPath = vstrPath

            ' Runs after mVF is fully loaded, because it uses mVF's train file name, vocabulary
            ' table and ID maximum.
            LoadOrCreateVFOpt(vWinOpt)

            ' The disabled flag of the media-not-found notice is cleared on each successful load.
            gNotify.MedNotFound_mblnDisabled = False

            MousePointerDefault()
            Return (eintVFOpenError)

        Catch ex As Exception
            ' Every failure, including the exceptions thrown on purpose above, clears mVF, the
            ' side data and the path fields before Other is returned.
            Dispose()
            If blnAllowErrorMessage Then
                Call ErrorMsg(genuErrorLevel.High, ex, strPathFile_VF)
            End If
            MousePointerDefault()
            Return (genuVFOpenError.Other)
        End Try
    End Function

    ''' <summary>
    ''' Runs a one-time import when an old results file (TR suffix) exists and loads. The results of
    ''' each vocabulary row go by hash into the user's train results. Filter sorts and tutorial
    ''' results are imported only when their own files (TF, TP) do not exist yet; the new files are
    ''' then saved and the old one deleted. Afterwards filter sorts and options are always loaded.
    ''' </summary>
    Friend Sub LoadOrCreateVFOpt(ByVal vWinOpt As clsWinOpt)
        '--------------------------------------------------
        Dim strPathFile_TR As String
        Dim strPathFile_TF As String
        Dim strPathFile_TP As String
        Dim objResults As clsResults_OLD
        Dim blnImportFilterSort As Boolean
        Dim blnImportTutKeys As Boolean
        Dim intVocID As Integer
        Dim objVocRow As DataRow
        Dim lngHash As Integer
        Dim objResult As clsResult_OLD
        Dim exc As Exception
        Dim exc2 As Exception

        Dim strPathFile_TO As String = ""

        ' Must come before the old results are loaded, because Load receives mVF.mintVocIDMax.
        mVF.CalcVocIDMax()

        strPathFile_TR = TrainPathFile(gstrSUFFIX_TR(genuVersion.V5))
        strPathFile_TF = TrainPathFile(gstrSUFFIX_TF(genuVersion.V5))
        strPathFile_TP = TrainPathFile(gstrSUFFIX_TP(genuVersion.V5))

        objResults = Nothing
        blnImportFilterSort = False
        blnImportTutKeys = False
        If FileExists(strPathFile_TR) Then
            objResults = New clsResults_OLD
            ' A negative load result skips the import and leaves the old file in place.
            If objResults.Load(genuVersion.V5, strPathFile_TR, mVF.mintVocIDMax) >= 0 Then
                ' calculate hash codes
                Try
                    ' Filter sorts are imported only when no TF file exists, so an existing file
                    ' is never replaced by old data.
                    blnImportFilterSort = Not FileExists(strPathFile_TF)
                    If blnImportFilterSort Then
                        If Not mFilterSorts Is Nothing Then
                            ' The collection must not exist yet at this point; a leftover one is
                            ' reported.
                            UnexpectedCase("")
                        Else
                            mFilterSorts = New clsVocIDItems(Of clsFilterSort)
                        End If
                    End If

                    blnImportTutKeys = Not FileExists(strPathFile_TP)
                    If blnImportTutKeys Then
                        If Not mTutResults Is Nothing Then
                            UnexpectedCase("")
                        Else
                            mTutResults = New clsVocIDItems(Of clsTutResult)
                        End If
                    End If

                    ' Old results are indexed by vocabulary ID from 1 to intNResult, and IDs
                    ' without a row in mdtabVoc are skipped. For example, with intNResult = 5 and
                    ' row 3 missing, IDs 1, 2, 4 and 5 are imported.
                    For intVocID = 1 To objResults.intNResult
                        objResult = objResults.Result(intVocID)
                        objVocRow = mVF.mdtabVoc.Rows.Find(intVocID)
                        If Not objVocRow Is Nothing Then
                            ' Trained results go into the user's collection keyed by this row
                            ' hash. Filter sorts and tutorial results are keyed by ID and also
                            ' receive the hash.
                            lngHash = clsVF.Hash(objVocRow)
                            If objResult.IsTrained Then
                                Call mParentUser.mTrainResults.ItemOfHash(lngHash, True).ImportFromResult(objResult)
                            End If
                            If blnImportFilterSort AndAlso objResult.HasFilterSortBook Then
                                Call mFilterSorts.ItemOfVocID(intVocID, True).ImportFromResult(objResult, lngHash)
                            End If
                            If blnImportTutKeys AndAlso objResult.HasTutResult Then
                                Call mTutResults.ItemOfVocID(intVocID, True).ImportFromResult(objResult, lngHash)
                            End If
                        End If
                    Next intVocID

                    ' The imported collections are saved to their new files and dropped.
                    ' LoadFilterSorts below reloads the filter sorts, while tutorial results come
                    ' back only when LoadTutResults runs.
                    If blnImportFilterSort Then
                        Call mFilterSorts.Save(strPathFile_TF)
                        'UPGRADE_NOTE: Object mFilterSorts may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
                        mFilterSorts = Nothing
                    End If
                    If blnImportTutKeys Then
                        Call mTutResults.Save(strPathFile_TP)
                        'UPGRADE_NOTE: Object mTutResults may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
                        mTutResults = Nothing
                    End If

                    ' Deleted only after every import and save has succeeded. An exception skips
                    ' this, so the old file remains for the next load.
                    Call SecureKill(strPathFile_TR)

                Catch exc
                    ' Partly imported collections are dropped, so they are neither saved nor block a
                    ' later import.
                    If blnImportFilterSort Then mFilterSorts = Nothing
                    If blnImportTutKeys Then mTutResults = Nothing
                    ErrorMsg(genuErrorLevel.High, exc, strPathFile_TR)
                End Try
            End If
        End If

        ' Always replaces mFilterSorts with a freshly loaded collection.
        LoadFilterSorts()

        If strPathFile_TO = "" Then strPathFile_TO = TrainPathFile(gstrSUFFIX_TO(genuVersion.V5))
        Try
            ' A failure is reported but does not stop the method; mOpt keeps whatever state Load
            ' left.
            Call mOpt.Load(genuVersion.V5, strPathFile_TO, Me, mVF, vWinOpt)

        Catch exc2
            ErrorMsg(genuErrorLevel.High, exc2, strPathFile_TO, Ty("Fehler{{error}} beim Erstellen der persönlichen Daten.§04241§"))
        End Try
    End Sub

    ''' <summary>
    ''' An unreadable file yields an empty collection instead of an error. CheckHashMatch runs in
    ''' both cases.
    ''' </summary>
    Friend Sub LoadFilterSorts()
        '-----------------------
        mFilterSorts = New clsVocIDItems(Of clsFilterSort)
        Try
            Call mFilterSorts.LoadOrCreate(genuVersion.V5, TrainPathFile(gstrSUFFIX_TF(genuVersion.V5)))
        Catch ex As Exception
            mFilterSorts.Clear()
        End Try
        Call mFilterSorts.CheckHashMatch(mVF)
    End Sub

    ''' <summary>
    ''' Unlike LoadFilterSorts, errors from loading or checking are passed on to the caller.
    ''' </summary>
    Friend Sub LoadTutResults()
        '----------------------
        mTutResults = New clsVocIDItems(Of clsTutResult)
        Call mTutResults.LoadOrCreate(genuVersion.V5, TrainPathFile(gstrSUFFIX_TP(genuVersion.V5)))
        Call mTutResults.CheckHashMatch(mVF)
    End Sub

    ''' <summary>
    ''' Needs mTutorial to be set beforehand; it returns the status of the tutorial load.
    ''' </summary>
    Friend Function LoadTutResultsAndTutorial() As Integer
        '------------------------------------------------
        LoadTutResults()
        LoadTutResultsAndTutorial = mTutorial.Load(genuVersion.V5, TrainPathFile(gstrSUFFIX_TT(genuVersion.V5)))
    End Function

    ''' <summary>
    ''' Deletes the tutorial file and the tutorial results file and drops both objects, so SaveVFOpt
    ''' cannot write them again.
    ''' </summary>
    Friend Sub KillTutorial()
        '--------------------
        Dim strPathFile_TutorialResults As String
        Dim strPathFile_Tutorial As String

        strPathFile_Tutorial = TrainPathFile(gstrSUFFIX_TT(genuVersion.V5))
        If FileExists(strPathFile_Tutorial) Then SecureKill(strPathFile_Tutorial)
        'UPGRADE_NOTE: Object mTutorial may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        mTutorial = Nothing

        strPathFile_TutorialResults = TrainPathFile(gstrSUFFIX_TP(genuVersion.V5))
        If FileExists(strPathFile_TutorialResults) Then SecureKill(strPathFile_TutorialResults)
        'UPGRADE_NOTE: Object mTutResults may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        mTutResults = Nothing
    End Sub

    ''' <summary>
    ''' Saves the train results, the filter sorts, the tutorial results, and optionally the tutorial
    ''' and options, each only if present. The first exception stops the remaining saves and is
    ''' reported with the train file base path.
    ''' </summary>
    Friend Sub SaveVFOpt(ByVal vblnSaveTutorial As Boolean, Optional ByVal vblnSaveOpt As Boolean = True)
        '--------------------------------------------------------------------------------------------------
        Try
            If Not mParentUser.mTrainResults Is Nothing Then
                Call mParentUser.SaveTrainResults()
            End If
            If Not (mFilterSorts Is Nothing) Then
                ' The hashes are refreshed before saving, so the stored hashes match the current
                ' vocabulary rows.
                mFilterSorts.RefreshHash(mVF)
                Call mFilterSorts.Save(TrainPathFile(gstrSUFFIX_TF(genuVersion.V5)))
            End If
            If Not (mTutResults Is Nothing) Then
                Call mTutResults.RefreshHash(mVF)
                Call mTutResults.Save(TrainPathFile(gstrSUFFIX_TP(genuVersion.V5)))
            End If
            If vblnSaveTutorial And Not (mTutorial Is Nothing) Then
                Call mTutorial.Save(TrainPathFile(gstrSUFFIX_TT(genuVersion.V5)))
            End If
            If vblnSaveOpt And Not (mOpt Is Nothing) Then
                Call mOpt.Save(TrainPathFile(gstrSUFFIX_TO(genuVersion.V5)))
            End If
        Catch exc As Exception
            ErrorMsg(genuErrorLevel.Medium, exc, TrainPathFile(""))
        End Try
    End Sub

    ''' <summary>
    ''' Writes mVF to PathFile at meintLocation. Exceptions reach the caller; SaveVFOptAndDispose
    ''' catches them.
    ''' </summary>
    Friend Sub SaveVF(Optional ByVal vblnOverrideWriteAccessDenial As Boolean = False)
        '-------------------------------------------------------------------------
        mVF.SaveFile(meintLocation, PathFile, mParentUser)
    End Sub

    ''' <summary>
    ''' The suffix is appended directly to the user's train path plus mVF's train file name. With an
    ''' empty suffix this gives the base path used in SaveVFOpt's error message. Returns "" when mVF
    ''' is Nothing.
    ''' </summary>
    Friend ReadOnly Property TrainPathFile(ByVal vstrSuffix As String) As String
        Get
            '-----------------------------------------------------------------
            If mVF Is Nothing Then
                Return ("")
            Else
                Return (PathAndFile(mParentUser.mstrPathTrain, mVF.mstrTrainFile) & vstrSuffix)
            End If
        End Get
    End Property

    ''' <summary>
    ''' False for installed files, when no file is loaded, and for publisher-authored files; True
    ''' otherwise.
    ''' </summary>
    Friend ReadOnly Property AllowsWikiUpload() As Boolean
        Get
            '-------------------------------------------
            If meintLocation = clsFile.menuLocation.Installed Then
                Return False
            ElseIf mVF Is Nothing Then
                Return False
            ElseIf mVF.meintAuthorType = clsVF.menuAuthorType.Publisher Then
                Return False
            Else
                Return True
            End If
        End Get
    End Property

    ''' <summary>
    ''' Returns Other when no file is loaded.
    ''' </summary>
    Friend Function SetReadAccess() As genuVFOpenError
        '-----------------------------------------------
        If Not mVF Is Nothing Then
            Return (mVF.SetReadAccess())
        Else
            Return (genuVFOpenError.Other)
        End If
    End Function

    ''' <summary>
    ''' Requests write access for the current PathFile; returns Other when no file is loaded.
    ''' </summary>
    Friend Function SetWriteAccess() As genuVFOpenError
        '--------------------------------------------
        If Not mVF Is Nothing Then
            Return (mVF.SetWriteAccess(meintLocation, PathFile, False))
        Else
            Return (genuVFOpenError.Other)
        End If
    End Function

    ''' <summary>
    ''' Returns -1 unless the file was actually moved, and 0 on success. Write access is released
    ''' during the move and requested again afterwards. On success the path fields and gStatus are
    ''' updated.
    ''' </summary>
    Friend Function MoveVF( _
            ByVal veintNewLocation As clsFile.menuLocation, _
            ByVal vstrNewFolder As String, _
            ByVal vstrNewFile As String _
            ) As Integer
        '---------------------------------
        Dim blnWriteAccess As Boolean
        Dim strPathFileOld As String
        Dim strPathFileNew As String

        MoveVF = -1

        blnWriteAccess = mVF.HasWriteAccess
        If blnWriteAccess Then
            mVF.SetReadAccess()
        End If

        strPathFileOld = PathFile
        ' The destination directory comes from the install info for the new location, folder and
        ' user.
        strPathFileNew = PathAndFile(gInstallInfo.PathVoc(veintNewLocation, vstrNewFolder, mParentUser), vstrNewFile)

        ' The destination directory is created before any file operation.
        CreateDirTree(strPathFileNew, True)

        ' If the old file is missing, nothing is moved and -1 is returned; write access is still
        ' requested again at the old path.
        If FileExists(strPathFileOld) Then
            If FileExists(strPathFileNew) AndAlso Not IsSamePathFileAs(strPathFileNew) Then
                ' An existing other file at the target is deleted before the move.
                Call SecureKill(strPathFileNew)
            End If

            ' The fields change only after a successful move, so a failed move leaves PathFile
            ' pointing at the old file.
            If SecureMoveFile(PathFile, strPathFileNew) >= 0 Then
                meintLocation = veintNewLocation
                mstrPath = WithDirSep(PathOf(strPathFileNew))
                mstrFolder = vstrNewFolder
                mstrFileBase = NoSuffixVTCur(vstrNewFile)
                With gStatus
                    .mstrLang = mstrFolder
                    .mstrFile = FileWithoutSuffix(True)
                End With

                MoveVF = 0
            End If
        End If

        ' Uses the updated location and PathFile after a success, and the old ones after a
        ' failure.
        If blnWriteAccess Then
            Call mVF.SetWriteAccess(meintLocation, PathFile, False)
        End If
    End Function


End Class
