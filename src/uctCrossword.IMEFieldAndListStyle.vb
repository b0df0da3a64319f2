' Handles the IME field checkbox, which toggles and blanks the IME text box, and sets one font for
' both word lists based on the direction of the entries in mAbfs.
Option Strict Off
Option Explicit On
Partial Friend Class uctCrossword
	Inherits System.Windows.Forms.UserControl
	
	
	Private Sub ClearVP()
		Dim i As Integer
		
		' Indices run 1 to 4, so mVP must accept each of those.
		For i = 1 To 4
			mVP(i).Clear()
		Next 
	End Sub
	
	Private Sub txtIMEField_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtIMEField.KeyPress
		
	End Sub
	
	Private Sub chkIMEField_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkIMEField.CheckedChanged
		txtIMEField.Enabled = BlnOfChk(chkIMEField)
		If BlnOfChk(chkIMEField) Then
			txtIMEField.Text = ""
		Else
			' When the box is disabled, it shows a placeholder string instead of being left empty.
			txtIMEField.Text = Ty("(deaktiviert)§08460§")
		End If
		
	End Sub
	
	Private Sub SetLstStyle()
		Dim lst1to2 As Integer
		Dim lst2to1 As Integer
		Dim lng As Integer
		Dim DefaultStyFit As Integer
		Dim strStyName As String
		
		lst1to2 = 0
		lst2to1 = 0
		For lng = 1 To mAbfs.Count
			If mAbfs.mAbf(lng).meintDirec = clsAbf.menuDirec.Lang1ToLang2 Then
				lst1to2 = lst1to2 + 1
			Else
				lst2to1 = lst2to1 + 1
			End If
		Next lng
		' If all entries run Lang1ToLang2, index 1 is used, and if all run the other way, index 2.
		' A mix uses 0. An empty mAbfs leaves both counts at 0, so the first test wins and picks
		' 1.
		If lst2to1 = 0 Then
			DefaultStyFit = 1
		ElseIf lst1to2 = 0 Then 
			DefaultStyFit = 2
		Else
			DefaultStyFit = 0
		End If
		
		With mVF
			strStyName = .Stys.ValidStyMain(.mintDefStyWrd(DefaultStyFit)).mstrName
			lstToFind.Font = NewSecureFont(strStyName, lstToFind.Font.Size, lstToFind.Font.Style, lstToFind.Font.Unit, lstToFind.Font.GdiCharSet)
			' The lists share one Font object, so they always match.
			lstFound.Font = lstToFind.Font
		End With
		
	End Sub
End Class
