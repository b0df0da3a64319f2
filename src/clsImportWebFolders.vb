' Keeps a sorted, duplicate-free array of import-folder entries and moves them to and from a
' CheckedListBox. Entries start at index 1 in clsImportWebFolder.Comp order, so each target-group
' header sits directly before its folders. ToLst fills the list from a selection string, and
' Selection reads the check marks back into such a string. ActiveFolders and ShowFile decide which
' files belong to checked folders. Selection strings look like "*SIG*SIG*", so a search for "*" &
' signature & "*" matches only whole entries.
Option Explicit On


Friend Class clsImportWebFolders

	Friend Const mstrSIGNATURE_SEP_CHAR As String = "\"

	Private Const mstrSELECTION_SEP As String = "*"

	Friend mFolder() As clsImportWebFolder
	Friend mintNFolder As Integer


	Friend Sub Add(ByVal vTargetGroup As clsLanguage)
		Add(New clsImportWebFolder(vTargetGroup))
	End Sub

	''' <summary>
	''' The header is added first; if it is already present, the private Add drops the duplicate.
	''' </summary>
	Friend Sub Add(ByVal vTargetGroup As clsLanguage, ByVal vstrFolder As String)
		Add(New clsImportWebFolder(vTargetGroup))
		Add(New clsImportWebFolder(vTargetGroup, vstrFolder))
	End Sub

	Private Sub Add(ByVal vNewFolder As clsImportWebFolder)

		Dim Comp As Integer
		Dim IL As Integer
		Dim iM As Integer
		Dim IU As Integer

		' Binary search with exclusive bounds, where index 0 is the lower sentinel and mintNFolder
		' + 1 the upper one, so IU ends as the insert position; an entry that compares equal is
		' not added.
		IL = 0
		IU = mintNFolder + 1
		While IL + 1 < IU
			iM = (IL + IU) \ 2
			Comp = mFolder(iM).Comp(vNewFolder)
			Select Case Comp
				Case -1
					'                           LM ist kleiner newfolder
					IL = iM
				Case 0
					Exit Sub
				Case 1
					'                           LM ist größer newfolder
					IU = iM
			End Select
		End While

		mintNFolder = mintNFolder + 1

		' Grows the array to 1.5 times the count so a spare slot remains; starting empty, the
		' first add gives bounds 0 To 2 and the second gives 0 To 3.
		If mFolder Is Nothing OrElse mintNFolder >= mFolder.Length - 1 Then
			ReDim Preserve mFolder(0 To CInt(1.5 * mintNFolder))
		End If

		' Shifts the entries from IU onward up one slot to open the insert position.
		If mintNFolder > IU Then
			Dim i As Integer = mintNFolder
			While i >= IU + 1
				mFolder(i) = mFolder(i - 1)
				i = i + -1
			End While
		End If

		mFolder(IU) = vNewFolder


	End Sub

	Friend Sub ToLst(ByVal vlst As CheckedListBox, ByVal vstrSelection As String, ByVal vInstallInfo As clsInstallInfo, ByVal vTopItem As clsImportWebFolder)

		Dim bTargetGroupChecked As Boolean
		Dim i As Integer
		Dim strOldTargetGroupCaption As String
		Dim id As Integer

		Try
			' With an empty selection and a known default language, this builds a default
			' selection: the default language's header, plus a folder under that header for each
			' language of each installed product.
			If String.IsNullOrEmpty(SReplace(vstrSelection, mstrSELECTION_SEP, "", False)) AndAlso vInstallInfo.mUIDefaultISOLang IsNot Nothing Then
				Dim sb As New System.Text.StringBuilder
				Dim DefaultISOLang As New clsISOLang(vInstallInfo.mUIDefaultISOLang(False))
				sb.Append(mstrSELECTION_SEP & UCase(DefaultISOLang(True)) & mstrSELECTION_SEP)

				For id = 1 To 21
					If vInstallInfo.mblnProductInstalled(id) Then
						Dim ISOLang() As clsISOLang = clsInstallInfo.ISOLangOfProduct(CType(id, clsInstallInfo.menuProduct))
						If ISOLang Is Nothing Then Continue For
						Dim i2 As Integer
						For i2 = 0 To ISOLang.Length - 1
							Dim strFirstName As String = gLangInfos.FirstName(ISOLang(i2), DefaultISOLang.ToDisplayLang(clsLangInfo.menuDisplayLang.Current), True)
							If String.IsNullOrEmpty(strFirstName) Then Continue For

							Dim strCandidate As String = UCase(DefaultISOLang(True)) & mstrSIGNATURE_SEP_CHAR & strFirstName
							If InStr(sb.ToString, mstrSELECTION_SEP & strCandidate & mstrSELECTION_SEP) = 0 Then
								sb.Append(strCandidate & mstrSELECTION_SEP)
							End If
						Next i2
					End If
				Next id

				vstrSelection = sb.ToString
			End If
		Catch e As Exception
		End Try

		vlst.Items.Clear()
		strOldTargetGroupCaption = mstrSELECTION_SEP & mstrSELECTION_SEP & mstrSELECTION_SEP & mstrSELECTION_SEP & mstrSELECTION_SEP
		bTargetGroupChecked = False

		For i = 1 To mintNFolder
			With mFolder(i)

				' The first entry of each new caption, which the sort order makes its header, is
				' always listed; later folders are listed only while that header is checked.
				If StrComp(.mstrTargetGroup, strOldTargetGroupCaption) <> 0 Then
					Dim bChecked As Boolean = (InStr(vstrSelection, mstrSELECTION_SEP & .Signature & mstrSELECTION_SEP) > 0)

					vlst.Items.Add(mFolder(i), bChecked)
					strOldTargetGroupCaption = .mstrTargetGroup
					bTargetGroupChecked = bChecked
				ElseIf bTargetGroupChecked Then
					Dim bChecked As Boolean = (InStr(vstrSelection, mstrSELECTION_SEP & .Signature & mstrSELECTION_SEP) > 0)
					vlst.Items.Add(mFolder(i), bChecked)
				End If

			End With
		Next i

		' Scrolls so the entry matching vTopItem is the top row again.
		If vTopItem IsNot Nothing Then
			For i = 0 To vlst.Items.Count - 1
				If CType(vlst.Items(i), clsImportWebFolder).Matches(vTopItem) Then
					vlst.TopIndex = i
					Exit For
				End If
			Next
		End If

	End Sub

	Friend Function Selection(ByVal vstrOldSelection As String, ByVal vlst As CheckedListBox, ByRef rTopItem As clsImportWebFolder) As String
		Dim i As Integer
		Dim strSignature As String
		Dim sb As New System.Text.StringBuilder
		Dim ssaSelected As New clsSortedStringArray(CompareMethod.Text)
		Dim ssaDeselected As New clsSortedStringArray(CompareMethod.Text)

		For i = 0 To vlst.Items.Count - 1
			With CType(vlst.Items(i), clsImportWebFolder)
				If vlst.GetItemChecked(i) Then
					ssaSelected.Add(.Signature, False)
				Else
					ssaDeselected.Add(.Signature, False)
				End If
			End With
		Next i

		' Old entries that are not shown as unchecked keep their earlier selected state, including
		' folders hidden under an unchecked header.
		For Each strSignature In Split(vstrOldSelection, mstrSELECTION_SEP)
			If String.IsNullOrEmpty(strSignature) Then Continue For
			If Not ssaDeselected.Contains(strSignature) Then ssaSelected.Add(strSignature, False)
		Next strSignature

		rTopItem = Nothing
		If vlst.TopIndex >= 0 And vlst.TopIndex < vlst.Items.Count Then rTopItem = CType(vlst.Items(vlst.TopIndex), clsImportWebFolder)
		Return mstrSELECTION_SEP & ssaSelected.ToText(mstrSELECTION_SEP, False) & mstrSELECTION_SEP
	End Function

	Friend Function ActiveFolders(ByVal vlst As CheckedListBox) As clsSortedStringArray
		Dim i As Integer
		Dim ssaActiveFolder As New clsSortedStringArray(CompareMethod.Text)

		For i = 0 To vlst.Items.Count - 1
			If vlst.GetItemChecked(i) Then ssaActiveFolder.Add(CType(vlst.Items(i), clsImportWebFolder).Signature, False)
		Next i

		Return ssaActiveFolder
	End Function

	''' <summary>
	''' A file is shown only when both its target-group header signature and its folder signature
	''' are active.
	''' </summary>
	Friend Shared Function ShowFile(ByVal vssaActiveFolder As clsSortedStringArray, ByVal vWebDirFile As clsWebDirFile) As Boolean
		Dim WebFolder As New clsImportWebFolder(vWebDirFile.mTargetGroup, False)
		If Not vssaActiveFolder.Contains(WebFolder.Signature) Then Return False
		WebFolder = New clsImportWebFolder(vWebDirFile.mTargetGroup, vWebDirFile.mstrFolder, False)
		Return vssaActiveFolder.Contains(WebFolder.Signature)
	End Function

End Class
