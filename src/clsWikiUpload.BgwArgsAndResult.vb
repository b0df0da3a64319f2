''' <summary>
''' Bundles data passed between the wiki upload form and a background worker: the args class holds
''' the inputs for one upload, the user-state class carries one progress message with a colour or a
''' running number and an optional page URL, and the result class returns flags, a hint and the
''' control to focus. The form-based args constructor copies the control values into fields once, so
''' later work reads these fields rather than the controls.
''' </summary>
Friend Class clsWikiUploadBgwArgs
  Friend mWikiRef As clsWikiRef
  Friend mVF As clsVF
  Friend mCall_Act As clsAct 'in welchem Kontext aufgerufen, z.B. clsact-Übersetzung
  Friend mCall_VF As clsVF 'welche Vokabelform soll geändert werden? Vor allem für aufrufen aus clsVF
  Friend mblnVFIsWikiFile As Boolean 'wenn nicht, früher mVFToUpload verwendet 
  Friend mblnKeepWriteAccess As Boolean
  Friend mTargetGroupISOLang As clsISOLang 'Sprache für Vorgabe der Vorlage, der Standardordner, der Kapitelverzeichnisse usw.
  Friend mstrNewFolder As String
  Friend mstrNewFileBase As String
  Friend mstrNewContents As String
  Friend mstrNewComment As String
  Friend mstrNewReferences As String
  Friend mstrSetChapDir As String

  ''' <summary>
  ''' Marks the form as a wiki file and leaves the target language and all new-text fields unset.
  ''' </summary>
  Friend Sub New(ByVal vWikiRef As clsWikiRef, vVF As clsVF, ByVal vCall_Act As clsAct, ByVal vCall_VF As clsVF, ByVal vblnKeepWriteAccess As Boolean)
    mWikiRef = vWikiRef
    mVF = vVF
    mCall_Act = vCall_Act
    mCall_VF = vCall_VF
    mblnVFIsWikiFile = True
    mblnKeepWriteAccess = vblnKeepWriteAccess
  End Sub

  ''' <summary>
  ''' Takes every value from the form, always marks it as not a wiki file and drops write access.
  ''' </summary>
  Friend Sub New(vWikiRef As clsWikiRef, vVF As clsVF, vCall_Act As clsAct, ByVal vCall_VF As clsVF, ByVal frm As frmWikiUpload)
    mWikiRef = vWikiRef
    mVF = vVF
    mCall_Act = vCall_Act
    mCall_VF = vCall_VF
    mblnVFIsWikiFile = False
    mblnKeepWriteAccess = False

    ' A selected item supplies its language directly; otherwise empty text gives Undetermined, and
    ' typed text is looked up, falling back to Undetermined when the lookup returns Nothing.
    If frm.cboTargetGroup.SelectedItem IsNot Nothing Then
      mTargetGroupISOLang = CType(frm.cboTargetGroup.SelectedItem, clsISOLangCboItem).ISOLang
    Else
      If String.IsNullOrEmpty(frm.cboTargetGroup.Text) Then
        mTargetGroupISOLang = clsISOLang.Undetermined()
      Else
        mTargetGroupISOLang = gLangInfos.ISOLang(frm.cboTargetGroup.Text)
        If mTargetGroupISOLang Is Nothing Then mTargetGroupISOLang = clsISOLang.Undetermined()
      End If
    End If

    mstrNewFolder = frm.cboStandardFolder.Text
    mstrNewFileBase = frm.txtFileName.Text
    mstrNewContents = frm.txtContents.Text
    mstrNewComment = frm.txtComment.Text
    mstrNewReferences = frm.txtReferences.Text

    mstrSetChapDir = frm.mChapDirCbos.GetContent(vVF)

  End Sub
End Class

Friend Class clsWikiUploadBgwUserState
  Enum menuStatusColor
    Normal
    RedError
    GreenSuccess
  End Enum


  Friend mintStatusCount As Integer = 0
  Friend mstrText As String
  Friend meintStatusColor As menuStatusColor
  Friend mstrWikiPageURL As String 'optional

  ''' <summary>
  ''' Plain success or error message, so its count stays 0 and no URL is set.
  ''' </summary>
  Friend Sub New(vstrText As String, ByVal vblnSuccess As Boolean)
    mstrText = vstrText
    If vblnSuccess Then
      meintStatusColor = menuStatusColor.GreenSuccess
    Else
      meintStatusColor = menuStatusColor.RedError
    End If
  End Sub


  ''' <summary>
  ''' Increments the caller's counter through ByRef and stores the new value, e.g. a counter of 2
  ''' becomes 3 and this message is number 3.
  ''' </summary>
  Friend Sub New(ByRef rintStatusCount As Integer, vstrText As String, Optional vstrWikiPageURL As String = "")
    rintStatusCount = rintStatusCount + 1
    mintStatusCount = rintStatusCount
    mstrText = vstrText
    meintStatusColor = menuStatusColor.Normal
    mstrWikiPageURL = vstrWikiPageURL
  End Sub
End Class

Friend Class clsWikiUploadBgwResult
  Friend mblNoCancelWarning As Boolean
  Friend mblnAutoCloseAllowed As Boolean
  Friend mblnDeactivateLicenceAgree As Boolean
  Friend mstrHint As String = ""
  Friend meintFocus As menuFocus = menuFocus.None

  Enum menuFocus
    ''' <summary>
    ''' With None at -1, TxtFileName takes 0 and CmdWikiRef takes 1.
    ''' </summary>
    None = -1
    TxtFileName
    CmdWikiRef
  End Enum

End Class
