' Groups fourteen auto-text settings for one language of a clsVF: for each of the seven types Rig,
' Puz, Aud, Pho, Pic, Vid and Txt, one object for words and one for phrases, plus a choice of how
' Rig information is used. The constructor builds all fourteen with this object as parent. Clear,
' CopyFrom, Save, Load and SetPrefs each pass the call on to every member before handling
' meintRigUseInf themselves. AutoText picks a single member by phrase flag and by either an
' auto-text type or a media type.
Option Strict Off
Option Explicit On

Friend Class clsAutoTexts
	
	''' <summary>
	''' May be Nothing, the constructor default; ISOLang then returns Nothing.
	''' </summary>
	Friend mParentVF As clsVF
	''' <summary>
	''' Language number; 0 also makes ISOLang return Nothing, and it forms the suffix of the saved
	''' AutoRigUseInf_ key.
	''' </summary>
	Friend mintLang As Integer
	
	Friend mAutoWrdRig As clsAutoText
	Friend mAutoWrdPuz As clsAutoText
	Friend mAutoWrdAud As clsAutoText
	Friend mAutoWrdPho As clsAutoText
	Friend mAutoWrdPic As clsAutoText
	Friend mAutoWrdVid As clsAutoText
	Friend mAutoWrdTxt As clsAutoText
	
	Friend mAutoPhrRig As clsAutoText
	Friend mAutoPhrPuz As clsAutoText
	Friend mAutoPhrAud As clsAutoText
	Friend mAutoPhrPho As clsAutoText
	Friend mAutoPhrPic As clsAutoText
	Friend mAutoPhrVid As clsAutoText
	Friend mAutoPhrTxt As clsAutoText
	
	''' <summary>
	''' Numbered 0 to 2 to match the item order of the combo box used by GetFromFrmRigUseInf and
	''' SetToFrmRigUseInf.
	''' </summary>
	Friend Enum menuRigUseInf As Integer
		None = 0 'not used
		First = 1
		All = 2
	End Enum
	Friend meintRigUseInf As menuRigUseInf
	
	Friend Sub New(Optional ByVal vParentVF As clsVF = Nothing, Optional ByVal vintLang As Integer = 0)
		mParentVF = vParentVF
		mintLang = vintLang
		mAutoWrdRig = New clsAutoText(Me, clsAutoText.menuAutoType.Rig, False)
		mAutoWrdPuz = New clsAutoText(Me, clsAutoText.menuAutoType.Puz, False)
		mAutoWrdAud = New clsAutoText(Me, clsAutoText.menuAutoType.Aud, False)
		mAutoWrdPho = New clsAutoText(Me, clsAutoText.menuAutoType.Pho, False)
		mAutoWrdPic = New clsAutoText(Me, clsAutoText.menuAutoType.Pic, False)
		mAutoWrdVid = New clsAutoText(Me, clsAutoText.menuAutoType.Vid, False)
		mAutoWrdTxt = New clsAutoText(Me, clsAutoText.menuAutoType.Txt, False)
		mAutoPhrRig = New clsAutoText(Me, clsAutoText.menuAutoType.Rig, True)
		mAutoPhrPuz = New clsAutoText(Me, clsAutoText.menuAutoType.Puz, True)
		mAutoPhrAud = New clsAutoText(Me, clsAutoText.menuAutoType.Aud, True)
		mAutoPhrPho = New clsAutoText(Me, clsAutoText.menuAutoType.Pho, True)
		mAutoPhrPic = New clsAutoText(Me, clsAutoText.menuAutoType.Pic, True)
		mAutoPhrVid = New clsAutoText(Me, clsAutoText.menuAutoType.Vid, True)
		mAutoPhrTxt = New clsAutoText(Me, clsAutoText.menuAutoType.Txt, True)
		meintRigUseInf = menuRigUseInf.None
	End Sub
	
	Friend Sub Clear()
		mAutoWrdRig.Clear()
		mAutoWrdPuz.Clear()
		mAutoWrdAud.Clear()
		mAutoWrdPho.Clear()
		mAutoWrdPic.Clear()
		mAutoWrdVid.Clear()
		mAutoWrdTxt.Clear()
		
		mAutoPhrRig.Clear()
		mAutoPhrPuz.Clear()
		mAutoPhrAud.Clear()
		mAutoPhrPho.Clear()
		mAutoPhrPic.Clear()
		mAutoPhrVid.Clear()
		mAutoPhrTxt.Clear()
		
		meintRigUseInf = menuRigUseInf.None
	End Sub
	
	''' <summary>
	''' Copies each member from the matching member of vSource, then the Rig use setting, so vSource
	''' needs all fourteen members built, as the constructor does.
	''' </summary>
	Friend Sub CopyFrom(ByVal vSource As clsAutoTexts)
		mAutoWrdRig.CopyFrom(vSource.mAutoWrdRig, False)
		mAutoWrdPuz.CopyFrom(vSource.mAutoWrdPuz, False)
		mAutoWrdAud.CopyFrom(vSource.mAutoWrdAud, False)
		mAutoWrdPho.CopyFrom(vSource.mAutoWrdPho, False)
		mAutoWrdPic.CopyFrom(vSource.mAutoWrdPic, False)
		mAutoWrdVid.CopyFrom(vSource.mAutoWrdVid, False)
		mAutoWrdTxt.CopyFrom(vSource.mAutoWrdTxt, False)
		
		mAutoPhrRig.CopyFrom(vSource.mAutoPhrRig, False)
		mAutoPhrPuz.CopyFrom(vSource.mAutoPhrPuz, False)
		mAutoPhrAud.CopyFrom(vSource.mAutoPhrAud, False)
		mAutoPhrPho.CopyFrom(vSource.mAutoPhrPho, False)
		mAutoPhrPic.CopyFrom(vSource.mAutoPhrPic, False)
		mAutoPhrVid.CopyFrom(vSource.mAutoPhrVid, False)
		mAutoPhrTxt.CopyFrom(vSource.mAutoPhrTxt, False)
		
		meintRigUseInf = vSource.meintRigUseInf
	End Sub
	
	''' <summary>
	''' Converts the media type with clsAutoText.AutoTypeOfMedType and delegates to the overload
	''' below, so both routes reach the same member objects.
	''' </summary>
	Friend Function AutoText(ByVal vblnForPhr As Boolean, ByVal veintMT As genuMT) As clsAutoText
		AutoText = AutoText(vblnForPhr, clsAutoText.AutoTypeOfMedType(veintMT))
	End Function
	
	''' <summary>
	''' Returns the member object itself, so changes made through the result stay in this object. A
	''' type outside the seven reports UnexpectedCase and returns Nothing.
	''' </summary>
	Friend Function AutoText(ByVal vblnForPhr As Boolean, ByVal veintType As clsAutoText.menuAutoType) As clsAutoText
		If vblnForPhr Then
			Select Case veintType
				Case clsAutoText.menuAutoType.Rig
					AutoText = mAutoPhrRig
				Case clsAutoText.menuAutoType.Puz
					AutoText = mAutoPhrPuz
				Case clsAutoText.menuAutoType.Aud
					AutoText = mAutoPhrAud
				Case clsAutoText.menuAutoType.Pho
					AutoText = mAutoPhrPho
				Case clsAutoText.menuAutoType.Pic
					AutoText = mAutoPhrPic
				Case clsAutoText.menuAutoType.Vid
					AutoText = mAutoPhrVid
				Case clsAutoText.menuAutoType.Txt
					AutoText = mAutoPhrTxt
				Case Else
					UnexpectedCase("")
					AutoText = Nothing
			End Select
		Else
			Select Case veintType
				Case clsAutoText.menuAutoType.Rig
					AutoText = mAutoWrdRig
				Case clsAutoText.menuAutoType.Puz
					AutoText = mAutoWrdPuz
				Case clsAutoText.menuAutoType.Aud
					AutoText = mAutoWrdAud
				Case clsAutoText.menuAutoType.Pho
					AutoText = mAutoWrdPho
				Case clsAutoText.menuAutoType.Pic
					AutoText = mAutoWrdPic
				Case clsAutoText.menuAutoType.Vid
					AutoText = mAutoWrdVid
				Case clsAutoText.menuAutoType.Txt
					AutoText = mAutoWrdTxt
				Case Else
					UnexpectedCase("")
					AutoText = Nothing
			End Select
		End If
	End Function
	
	''' <summary>
	''' Each member saves itself under vintLang, while the Rig use setting is written as its integer
	''' text under a key built from this object's mintLang field, not from vintLang.
	''' </summary>
	Friend Sub Save(ByVal vVF As clsVF, ByVal vintLang As Integer)
		mAutoWrdRig.Save(vVF, vintLang)
		mAutoWrdPuz.Save(vVF, vintLang)
		mAutoWrdAud.Save(vVF, vintLang)
		mAutoWrdPho.Save(vVF, vintLang)
		mAutoWrdPic.Save(vVF, vintLang)
		mAutoWrdVid.Save(vVF, vintLang)
		mAutoWrdTxt.Save(vVF, vintLang)
		
		mAutoPhrRig.Save(vVF, vintLang)
		mAutoPhrPuz.Save(vVF, vintLang)
		mAutoPhrAud.Save(vVF, vintLang)
		mAutoPhrPho.Save(vVF, vintLang)
		mAutoPhrPic.Save(vVF, vintLang)
		mAutoPhrVid.Save(vVF, vintLang)
		mAutoPhrTxt.Save(vVF, vintLang)
		
		vVF.SetProp("AutoRigUseInf_" & DataStr(mintLang), DataStr(CInt(meintRigUseInf)))
	End Sub
	
	''' <summary>
	''' Versions V1 and V2 are reported through UnexpectedCase and load nothing, leaving current
	''' values in place. A missing AutoRigUseInf_ key gives None, and a value that throws while
	''' converting is reported and also gives None.
	''' </summary>
	Friend Sub Load(ByVal veintVersion As genuVersion, ByVal vVF As clsVF, ByVal vintLang As Integer)
		Select Case veintVersion
			Case genuVersion.V1, genuVersion.V2
				UnexpectedCase("")
			Case Else
				mAutoWrdRig.Load(veintVersion, vVF, vintLang)
				mAutoWrdPuz.Load(veintVersion, vVF, vintLang)
				mAutoWrdAud.Load(veintVersion, vVF, vintLang)
				mAutoWrdPho.Load(veintVersion, vVF, vintLang)
				mAutoWrdPic.Load(veintVersion, vVF, vintLang)
				mAutoWrdVid.Load(veintVersion, vVF, vintLang)
				mAutoWrdTxt.Load(veintVersion, vVF, vintLang)
				
				mAutoPhrRig.Load(veintVersion, vVF, vintLang)
				mAutoPhrPuz.Load(veintVersion, vVF, vintLang)
				mAutoPhrAud.Load(veintVersion, vVF, vintLang)
				mAutoPhrPho.Load(veintVersion, vVF, vintLang)
				mAutoPhrPic.Load(veintVersion, vVF, vintLang)
				mAutoPhrVid.Load(veintVersion, vVF, vintLang)
				mAutoPhrTxt.Load(veintVersion, vVF, vintLang)
				
				If vVF.GetProp("AutoRigUseInf_" & DataStr(mintLang)) Is Nothing Then
					meintRigUseInf = menuRigUseInf.None
				Else
					Try 
						meintRigUseInf = DataInt(vVF.GetProp("AutoRigUseInf_" & DataStr(mintLang)), 0)
					Catch ex As Exception
						Call UnexpectedCase("")
						meintRigUseInf = menuRigUseInf.None
					End Try
				End If
		End Select
	End Sub
	
	''' <summary>
	''' The Rig use choice goes back to None whatever its previous value.
	''' </summary>
	Friend Sub SetPrefs()
		
		mAutoWrdRig.SetPrefs()
		mAutoWrdPuz.SetPrefs()
		mAutoWrdAud.SetPrefs()
		mAutoWrdPho.SetPrefs()
		mAutoWrdPic.SetPrefs()
		mAutoWrdVid.SetPrefs()
		mAutoWrdTxt.SetPrefs()
		
		mAutoPhrRig.SetPrefs()
		mAutoPhrPuz.SetPrefs()
		mAutoPhrAud.SetPrefs()
		mAutoPhrPho.SetPrefs()
		mAutoPhrPic.SetPrefs()
		mAutoPhrVid.SetPrefs()
		mAutoPhrTxt.SetPrefs()
		
		meintRigUseInf = menuRigUseInf.None
	End Sub
	
	''' <summary>
	''' Or evaluates both tests, which does no harm here since neither test touches mParentVF's
	''' members.
	''' </summary>
	Friend Function ISOLang() As clsISOLang
		If mParentVF Is Nothing Or mintLang = 0 Then
			ISOLang = Nothing
		Else
			ISOLang = mParentVF.Lang(mintLang).ISOLang
		End If
	End Function
	
	''' <summary>
	''' Passes the enum's integer, so the combo items must be in None, First, All order.
	''' </summary>
	Friend Sub SetToFrmRigUseInf(ByVal cboAutoRigUseInf As System.Windows.Forms.ComboBox)
		SetCbo(cboAutoRigUseInf, CInt(meintRigUseInf))
	End Sub
	
	''' <summary>
	''' SelectedIndex is stored straight into the enum with no range check; with nothing selected it
	''' is -1, which matches none of the named values.
	''' </summary>
	Friend Sub GetFromFrmRigUseInf(ByVal cboAutoRigUseInf As System.Windows.Forms.ComboBox)
		Try 
			meintRigUseInf = cboAutoRigUseInf.SelectedIndex
		Catch ex As Exception
			Call UnexpectedCase("")
			meintRigUseInf = menuRigUseInf.None
		End Try
	End Sub
End Class
