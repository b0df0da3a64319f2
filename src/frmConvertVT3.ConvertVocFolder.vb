Partial Friend Class frmConvertVT3
	Inherits System.Windows.Forms.Form
	
	
	' Quelle der Infos über die Installation.
	
	Private Sub ConvertDataShowControls(ByVal vblnInProgress As Boolean)
		lblConvertDataInfo.Visible = vblnInProgress
		mStatus.LabelVisible = vblnInProgress
		cmdConvertVoc.Enabled = Not vblnInProgress
		cmdConvertData.Enabled = Not vblnInProgress
		cmdCancel.Enabled = Not vblnInProgress
		cmdCancelConvertData.Visible = vblnInProgress
		If vblnInProgress Then
			modCommonControl.SecureSetFocus(tabConvert)
		End If
	End Sub
	
	Private Sub ConvertVocShowControls(ByVal vblnInProgress As Boolean)
		lblConvertVocInfo.Visible = vblnInProgress
		mStatus.LabelVisible = vblnInProgress
		cmdConvertVoc.Enabled = Not vblnInProgress
		cmdConvertData.Enabled = Not vblnInProgress
		cmdCancel.Enabled = Not vblnInProgress
		cmdCancelConvertVoc.Visible = vblnInProgress
		If vblnInProgress Then
			modCommonControl.SecureSetFocus(tabConvert)
		End If
	End Sub
	
	Private Sub ConvertVocFolder(ByVal vstrOldPath As String, ByVal veintNewLocation As clsFile.menuLocation, ByVal vstrNewPath As String, ByVal vUser As clsUser, Optional ByVal veintFileListMode As modCommonFile.genuFileListMode = modCommonFile.genuFileListMode.None, Optional ByVal vstrFileList() As String = Nothing)
		'.....................................................................................................
		' konvertiert alle V+dateien des Ordners vstrOldPath (und seiner Unterordner) und führt sie alle
		' (evtl. verändert) in den Ordner vstrNewPath über.
		' Ordnerstruktur wird beibehalten.
		'.....................................................................................................
		Dim vintFolder As Integer
		Dim vintN0Size As Integer = 0
		Dim vVF As clsVF
		Dim vstrNo0SizeFiles As New System.Text.StringBuilder
		
		' Backslash anhängen
		modCommonFile.AddDirSep(vstrNewPath)
		
		If Not modCommonFile.PathExists(vstrOldPath) Then Exit Sub
		
		Dim vstrFile() As String
		Dim vstrVocFile As String
		Dim vstrSubFolder As String
		Dim vstrOldFolder As String
		Dim vstrNewFolder As String
		Dim vstrNewFile As String
		Dim vstrOldFile As String
		Dim vstrSubFolders() As String = System.IO.Directory.GetDirectories(vstrOldPath)
		For vintFolder = -1 To vstrSubFolders.Length - 1
			If vintFolder = -1 Then
				vstrOldFolder = vstrOldPath
				vstrSubFolder = ""
				vstrNewFolder = vstrNewPath
			Else
				' aktueller Unterordner
				vstrOldFolder = vstrSubFolders(vintFolder)
				' und aktueller relativer Unterordner
				vstrSubFolder = modCommonFile.FolderOfPath(vstrOldFolder)
				' in jedem Ordner selben Unterordner verwenden
				vstrNewFolder = vstrNewPath & vstrSubFolder & modCommonFile.DirSep()
			End If
			' alle Vokabeldateien im aktuellen Ordner umwandeln
			vstrFile = modCommonFile.SecureGetFiles(vstrOldFolder, "*" & modMain.gstrSUFFIX_VT(modMain.genuVersion.V3))
			If vstrFile Is Nothing Then Continue For
			For Each vstrOldFile In vstrFile
				vstrVocFile = modCommonFile.FileOf(vstrOldFile)
				' diese Vokabeldatei ist zu konvertieren?
				If Not modCommonFile.PerformActionOnFile(modCommonFile.PathAndFile(vstrSubFolder, vstrVocFile), veintFileListMode, vstrFileList) Then
					Continue For
				End If
				mStatus.SetFile(vstrSubFolder & mstrVOC_FOLDER_FILE_SEP & vstrVocFile)
				vstrNewFile = modCommonFile.PathAndFile(vstrNewFolder, modMain.WithSuffixVTCur(modCommonFile.NoSuffix(vstrVocFile, modMain.gstrSUFFIX_VT(modMain.genuVersion.V3), False)))
				If modCommonFile.FileExists(vstrNewFile) Then
					' neue Datei schon vorhanden:
					If vintN0Size > 0 Then
						vstrNo0SizeFiles.Append(", ")
					End If
					vintN0Size = vintN0Size + 1
					' Nur Dateiname anzeigen
					vstrNo0SizeFiles.Append(modCommonFile.PathAndFile(vstrSubFolder, modCommonFile.NoSuffix(vstrVocFile, modMain.gstrSUFFIX_VT(modMain.genuVersion.V3), False)))
				Else
					' Vokabeln umwandeln
					vVF = New clsVF
					If vVF.LoadFile(modMain.genuVersion.V3, mInstallInfoSource.LocationOfVocPath(vstrOldFile), vstrOldFile, True, False, vUser) = modMain.genuVFOpenError.None Then
						' neue Ordner anlegen
						modCommonFile.CreateDirTree(vstrNewFile, True)
						' Datei im Ordner Speichern
						vVF.SaveFile(veintNewLocation, vstrNewFile, vUser, False, False)
						' Ordnerstruktur hat sich verändert: Beim nächsten Aufklappen Aktualisieren
						modForms.gfrmFrame.InvalidateFileList()
						If modMain.gUser IsNot Nothing Then
							modMain.gUser.mintConvertFiles = modMain.gUser.mintConvertFiles + 1
							modMain.gUser.mintConvertVocs = modMain.gUser.mintConvertVocs + vVF.mintNVoc
						End If
					End If
					If vVF IsNot Nothing Then
						vVF.Clear()
						vVF.Dispose()
					End If
				End If
				modCommonControl.DoEvents(modCommonControl.genuDoEventsReason.LongLoopGetCancel)
			Next 
		Next 
		If vintN0Size > 0 Then
			ShowExistingMsg(vintN0Size, vstrNo0SizeFiles.ToString)
		End If
	End Sub
	
	Private Sub ShowExistingMsg(ByVal vintNExisting As Integer, ByVal vstrExistingFiles As String)
		Dim strMsg As String
		If vintNExisting = 1 Then
			strMsg = modCommonVar.Tx(modMain.Ty("Die Datei '~1' konnte nicht umgewandelt werden, weil eine gleichnamige Datei bereits existiert.§07055§"), New String(){vstrExistingFiles})
		Else
			strMsg = modCommonVar.Tx(modMain.Ty("Folgende ~1 Dateien konnten nicht umgewandelt werden, weil bereits gleichnamige Dateien existieren:§07056§"), New String(){modCommonVar.CultStr(vintNExisting)}) & vbNewLine & vbNewLine & vstrExistingFiles
		End If
		modMain.MsgBoxWithProgramTitle(strMsg & vbNewLine & vbNewLine & modCommonVar.Tx(modMain.Ty("Hinweis: Die in der aktuellen Version mitgelieferten V+dateien sollten *nicht* durch ältere, aus Version ~1 importierte Dateien ersetzt werden.§07057§"), New String(){clsInstallInfo.MainVersionString(modMain.genuVersion.V3)}) & " " & modCommonVar.Tx(modMain.Ty("Wenn Sie Ihre persönlichen Lernergebnisse übertragen, können Sie unmittelbar mit den neuen Dateien weiterarbeiten, ohne dass Sie die in Version ~1 mitgelieferten V+dateien importieren müssen!§07058§"), New String(){clsInstallInfo.MainVersionString(modMain.genuVersion.V3)}), MsgBoxStyle.OkOnly)
	End Sub
End Class
