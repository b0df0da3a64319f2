' Declares the list, combo, trait, picture, label and tab controls of frmTutStart as public
' WithEvents fields, so methods of the class can attach to their events with Handles clauses.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System
Imports Microsoft.DirectX.AudioVideoPlayback
Imports System.Drawing.Design

Partial Friend Class frmTutStart
	Inherits System.Windows.Forms.Form
	Public WithEvents lstTutPic As System.Windows.Forms.ListBox
	Public WithEvents cboTutPic As System.Windows.Forms.ComboBox
	''' <summary>
	''' A CheckedListBox keeps each item's checked state apart from its selection, so the checked
	''' items and the selected item can differ.
	''' </summary>
	Public WithEvents lstTrait As System.Windows.Forms.CheckedListBox
	Public WithEvents picTutPic As System.Windows.Forms.PictureBox
	Public WithEvents lblTutPic As System.Windows.Forms.Label
	Public WithEvents lblSelectCharacter As System.Windows.Forms.Label
	Public WithEvents tabTutor As System.Windows.Forms.TabControl
	Public WithEvents lblTutorCapt As System.Windows.Forms.Label
	Public WithEvents tpgSelAndSort As System.Windows.Forms.TabPage
	Public WithEvents tpgSettings As System.Windows.Forms.TabPage
	Public WithEvents tpgTutPic As System.Windows.Forms.TabPage
End Class
