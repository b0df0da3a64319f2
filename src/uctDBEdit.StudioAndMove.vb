' Part of the uctDBEdit user control: it handles the studio label, special characters from
' function keys, the separator display setting shared by a menu item and a check box, and jumping
' to an entry by number or by position in the current sort order. Each handler returns early until
' initialization has finished. Both jump commands check the input against mSelection, and only
' then set CurVocPos and call ShowCurVoc.
Option Strict Off
Option Explicit On

Partial Friend Class uctDBEdit
#Region "Windows-Funktionen"
	Inherits System.Windows.Forms.UserControl
#End Region

#Region "Steuerelemente"
#End Region

#Region "Variablen"

#End Region

#Region "Druckvariablen, mnuEdit"
#End Region

   Private Sub lblStudio2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblStudio2.Click
      ' A click on the label runs the command handler of the media panel at index 2.
      mPanelMed(2).CmdMed_Click(sender, e)
   End Sub

   Friend Function UseStudio() As Boolean
      ' The studio is used only when the media controls are not shown for editing.
      Return Not gShow.Edit_MedControls
   End Function

   Friend Function SpecialCharOfFuncKey(
         ByVal e As KeyEventArgs, ByVal vblnKeyDownChars As Boolean, ByVal vblnKeyUpChars As Boolean,
         ByRef rintCharSet As Integer) As Char
      Const C_NulChar As Char = CChar(ChrW(0))

      ' Without a special-character helper this returns the NUL char, and rintCharSet stays as
      ' passed.
      If mSpecialChar Is Nothing Then Return C_NulChar
      Return mSpecialChar.CharOfFuncKey(e, vblnKeyDownChars, vblnKeyUpChars, rintCharSet)
   End Function

#Region "Handles mnuEdit"
   Private Sub mmuInputShowSep_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
      Handles mmuInputShowSep.CheckedChanged
      If Not mblnInitializeDone Then Return
      ' While mblnChangingMmuInputShowSep is set, the change does not run SetChkShowSep and does
      ' not redraw again.
      If mblnChangingMmuInputShowSep Then Return

      ' Applies the new state first, then redraws through the Show button handler.
      SetChkShowSep(mmuInputShowSep.Checked)
      cmdShow_Click(cmdShow, New System.EventArgs)
   End Sub

   Private Sub chkShowSep_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
      Handles chkShowSep.CheckedChanged
      If Not mblnInitializeDone Then Return
      ' Changes are also ignored while mintChanging is non-zero.
      If mintChanging <> 0 Then Return
      If mblnChangingChkShowSep Then Return

      SetChkShowSep(BlnOfChk(chkShowSep))
      cmdShow_Click(cmdShow, New System.EventArgs)
   End Sub

   Private Sub mmuMoveToNum_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
      Handles mmuMoveToNum.Click
      If Not mblnInitializeDone Then Return
      ' There is nothing to jump to without the grid or with an empty selection.
      If mVirtualDgvVoc Is Nothing Or mSelection.IsEmpty Then Exit Sub

      If tabEdit.SelectedTab Is tpgEntry Then
         FocusSetAway()
      End If

      Dim strMsg As String = Ty("Nr. des V+eintrags (~1 bis ~2):§09868§")
      Dim intVocID As Integer
      Dim strVar As String
      Dim pintPosID As Integer

      ' The prompt shows the range 1 to mVF.mintVocIDMax and proposes the current entry number.
      strVar = InputBox(Tx(strMsg, New String() {CultStr(1, True), CultStr(mVF.mintVocIDMax, True)}),
             NoMnemonic(mmuMoveToNum), DataStr(CurVocID))
      ' An empty string, as InputBox returns on cancel, ends without a message.
      If String.IsNullOrEmpty(strVar) Then Exit Sub
      ' A negative result is reported as invalid; 0 passes this check and is then handled by the
      ' lookups below.
      intVocID = CultInt(strVar, -1)
      If intVocID < 0 Then
         strMsg = Ty("Eingabe '~1' ungültig!§09869§")
         MsgBoxNormal(Tx(strMsg, New String() {strVar}), MsgBoxStyle.OkOnly, NoMnemonic(mmuMoveToNum))
      Else
         ' A negative index means the entry is not in the current selection; the table lookup then
         ' tells a missing entry apart from one hidden by the filter.
         pintPosID = mSelection.IndexOfVocID(intVocID)
         If pintPosID < 0 Then
            If mVF.mdtabVoc.Rows.Find(intVocID) Is Nothing Then
               strMsg = Ty("Der V+eintrag Nr. ~1 existiert nicht!§09870§")
               MsgBoxNormal(Tx(strMsg, New String() {CultStr(intVocID, True)}), MsgBoxStyle.OkOnly,
                   NoMnemonic(mmuMoveToNum))
            Else
               strMsg = Ty("Der V+eintrag Nr. ~1 wird mit den aktuellen Filtereinstellungen nicht angezeigt. Bitte deaktivieren Sie ggf. die Option 'Filter anwenden'!§09871§")
               MsgBoxNormal(Tx(strMsg, New String() {CultStr(intVocID, True)}), MsgBoxStyle.OkOnly,
                   NoMnemonic(mmuMoveToNum))
            End If
         Else
            ' Storing pintPosID - 1 treats IndexOfVocID as 1-based: an entry at index 5 becomes
            ' CurVocPos 4.
            CurVocPos = pintPosID - 1
            ShowCurVoc(False, True, Nothing, 0)
         End If
      End If
   End Sub

   Private Sub mmuMoveToPos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
      Handles mmuMoveToPos.Click
      If Not mblnInitializeDone Then Return
      If mVirtualDgvVoc Is Nothing Or mSelection.IsEmpty Then Exit Sub

      If tabEdit.SelectedTab Is tpgEntry Then
         FocusSetAway()
      End If

      Dim strMsg As String = Ty("Position (~1 bis ~2) in der aktuellen Sortierung:§09872§")
      Dim strVar As String
      Dim pintPosID As Integer

      strVar = InputBox(Tx(strMsg, New String() {CultStr(1, True), CultStr(mSelection.Count, True)}),
             NoMnemonic(mmuMoveToPos), DataStr(CurVocPos + 1))
      If String.IsNullOrEmpty(strVar) Then Exit Sub
      pintPosID = CultInt(strVar, -1)
      If pintPosID < 0 Then
         strMsg = Ty("Eingabe '~1' ungültig!§09873§")
         MsgBoxNormal(Tx(strMsg, New String() {strVar}), MsgBoxStyle.OkOnly, NoMnemonic(mmuMoveToPos))
      Else
         ' When the filter is active, the message names it, because the allowed range then depends
         ' on the filtered count.
         If pintPosID < 1 Or pintPosID > mSelection.Count Then
            If BlnOfChk(chkApplyFilter) Then
               strMsg = Ty("Mit den aktuellen Filtereinstellungen sind nur die Positionen ~1 bis ~2 erlaubt!§09874§")
               MsgBoxNormal(Tx(strMsg, New String() {CultStr(1, True), CultStr(mSelection.Count, True)}), MsgBoxStyle.OkOnly,
                   NoMnemonic(mmuMoveToPos))
            Else
               strMsg = Ty("Die Position muss zwischen ~1 und ~2 liegen!§09875§")
               MsgBoxNormal(Tx(strMsg, New String() {CultStr(1, True), CultStr(mSelection.Count, True)}), MsgBoxStyle.OkOnly,
                   NoMnemonic(mmuMoveToPos))
            End If
         Else
            ' Position 1 maps to CurVocPos 0 and position Count to Count - 1.
            CurVocPos = pintPosID - 1
            ShowCurVoc(False, True, Nothing, 0)
         End If
      End If
   End Sub
#End Region
End Class
