' Represents one entry of a checkable import list, which is either a target-group header (an entry
' with an empty folder string) or a named folder under a target group. Comp sets the order the
' collection uses for binary insertion. Signature gives the key stored in selection strings.
' ToString gives the text the list box shows.
Option Compare Binary
Option Explicit On


Friend Class clsImportWebFolder

	Friend mTargetGroup As clsLanguage
	Friend mstrFolder As String
	Friend mstrTargetGroup As String
	Friend mblnFolderIsKnownLang As Boolean

	Friend Sub New(ByVal vTargetGroup As clsLanguage, Optional ByVal vblnCalcCaption As Boolean = True)

		Initialize(vTargetGroup, "", vblnCalcCaption)

	End Sub

	''' <summary>
	''' An empty folder would make this entry count as a header, so it is reported and replaced by a
	''' single space.
	''' </summary>
	Friend Sub New(ByVal vTargetGroup As clsLanguage, ByVal vstrFolder As String, Optional ByVal vblnCalcCaption As Boolean = True)

		If String.IsNullOrEmpty(vstrFolder) Then
			UnexpectedCase("")
			vstrFolder = " "
		End If

		Initialize(vTargetGroup, vstrFolder, vblnCalcCaption)

	End Sub

	Private Sub Initialize(ByVal vTargetGroup As clsLanguage, ByVal vstrFolder As String, ByVal vblnCalcCaption As Boolean)

		mTargetGroup = vTargetGroup

		' A language with an empty code is replaced by a placeholder language built from "???".
		If String.IsNullOrEmpty(mTargetGroup.ISOLang(True)) Then
			mTargetGroup = New clsLanguage("???", "???")
		End If

		mstrFolder = vstrFolder

		' Callers that only need Signature pass False, which skips the name lookups and leaves
		' mstrTargetGroup Nothing.
		If vblnCalcCaption Then
			mstrTargetGroup = gLangInfos.FirstName(vTargetGroup.ISOLang, clsLangInfo.menuDisplayLang.Current, True)
			If String.IsNullOrEmpty(mstrTargetGroup) Then mstrTargetGroup = "???"

			mblnFolderIsKnownLang = (gLangInfos.ISOLang(vstrFolder) IsNot Nothing)
		End If

	End Sub

	Public Overrides Function ToString() As String
		If IsTargetGroupHeader Then
			If String.IsNullOrEmpty(mTargetGroup.ISOLang(True)) Then
				Return Tx(Ty("Muttersprache§08974§") & " '~1'", mstrTargetGroup)
			Else
				Return Tx(Ty("Muttersprache§08975§") & " '~1' (~2)", mstrTargetGroup, mTargetGroup.ISOLang(True))
			End If
		Else
			Return "     " & mstrFolder
		End If
	End Function

	''' <summary>
	''' Orders by caption first, then puts a header before its folders, then orders by folder name;
	''' with equal captions, a header compared against the folder "de" returns -1.
	''' </summary>
	Friend Function Comp(ByVal vFolder As clsImportWebFolder) As Integer

		Comp = StrComp(mstrTargetGroup, vFolder.mstrTargetGroup)

		If Comp <> 0 Then Exit Function

		If IsTargetGroupHeader And Not vFolder.IsTargetGroupHeader Then Return -1
		If Not IsTargetGroupHeader And vFolder.IsTargetGroupHeader Then Return 1

		Comp = StrComp(mstrFolder, vFolder.mstrFolder)

	End Function

	Friend ReadOnly Property IsTargetGroupHeader() As Boolean
		Get
			Return String.IsNullOrEmpty(mstrFolder)
		End Get
	End Property

	Friend ReadOnly Property Signature() As String
		Get
			If IsTargetGroupHeader Then
				Return UCase(mTargetGroup.ISOLang(True))
			Else
				Return UCase(mTargetGroup.ISOLang(True)) & clsImportWebFolders.mstrSIGNATURE_SEP_CHAR & mstrFolder
			End If
		End Get
	End Property

	''' <summary>
	''' A Nothing argument counts as a match; otherwise both the caption and the folder must be
	''' equal.
	''' </summary>
	Friend Function Matches(ByVal vCompare As clsImportWebFolder) As Boolean
		If vCompare Is Nothing Then Return True

		If mstrTargetGroup <> vCompare.mstrTargetGroup Then Return False
		If mstrFolder <> vCompare.mstrFolder Then Return False
		Return True
	End Function
End Class
