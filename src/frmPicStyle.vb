' A dialog for editing a picture style object. CallShow stores the style and copies its values
' into the controls through SetToFrm, then shows the form through the main frame. OK copies the
' control values back through GetFromFrm and sets the result; Cancel and Esc only hide the form,
' so GetFromFrm runs only on OK. The mblnInitializeDone flag keeps change handlers and size
' setters quiet during construction. ShowControls shows each dependent control only when its
' checkbox is ticked, and for the colour labels only when the combo entry at index 1 is also
' selected.
Option Explicit On

Friend Class frmPicStyle

    Inherits System.Windows.Forms.Form
    Const meintForm As genuForm = genuForm.PicStyle

    ''' <summary>
    ''' Stays false until the constructor has finished, except for whatever EarlyInitializeDone
    ''' returns. While it is false, the checkbox and combo handlers return early, and the flag is
    ''' also passed to the size setters.
    ''' </summary>
    Private mblnInitializeDone As Boolean

    ''' <summary>
    ''' These wrap the numeric text boxes. They are Friend, so code in this assembly that is given
    ''' the form can reach them.
    ''' </summary>
    Friend mTxtPicZoom As clsTxtNum
    Friend mTxtPicWidthMin As clsTxtNum
    Friend mTxtPicHeightMin As clsTxtNum
    Friend mTxtPicWidthMax As clsTxtNum
    Friend mTxtPicHeightMax As clsTxtNum
    Friend mTxtPicBorderWidth As clsTxtNum

    Friend mCurPicStyle As clsPicStyle
    Private mblnResult As Boolean

    Public Sub New()

        ' Dieser Aufruf ist erforderlich für den Windows Form-Designer.
        InitializeComponent()

        Call clsMonoProblem.InitializeComponent2(Me)

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf
        mTxtPicZoom = New clsTxtNum(txtPicZoom, True, True, True, 1, 1000, 1, 10, 100, "", "", False, -1, False)
        mTxtPicWidthMin = New clsTxtNum(txtPicWidthMin, True, True, True, 1, 3200, 10, 100, 10, "", "", False, -1, False)
        mTxtPicHeightMin = New clsTxtNum(txtPicHeightMin, True, True, True, 1, 3200, 10, 100, 10, "", "", False, -1, False)
        mTxtPicWidthMax = New clsTxtNum(txtPicWidthMax, True, True, True, 10, 3200, 10, 100, 640, "", "", False, -1, False)
        mTxtPicHeightMax = New clsTxtNum(txtPicHeightMax, True, True, True, 10, 3200, 10, 100, 480, "", "", False, -1, False)
        mTxtPicBorderWidth = New clsTxtNum(txtPicBorderWidth, True, True, True, 0, 20, 1, 1, 1, "", "", False, -1, False)

        ' Set to True only after the combos are filled. ShowControls reads their SelectedIndex, so
        ' the handlers must not call it before the combos have entries.
        mblnInitializeDone = EarlyInitializeDone()

        Ty(Me, ToolTip1, genuForm.PicStyle, Ty("Darstellung von Bildern§06471§"), clsUserInterface.menuResolveMode.FirstTime) '$
        gColors.NewColors(Me, genuForm.PicStyle, clsColors.menuResolveMode.FirstTime)

        ' The two '#'-separated entries become indexes 0 and 1. ShowControls treats index 1
        ' ("Eigene Farbe") as the choice that reveals the colour label.
        Call CboFill(cboPicBackColorSource, Ty("Standard-Farbe#Eigene Farbe§06472§"), -1)
        Call CboFill(cboPicBorderColorSource, Ty("Standard-Farbe#Eigene Farbe§06473§"), -1)

        mblnInitializeDone = True
    End Sub

    ''' <summary>
    ''' Returns True only if cmdOK_Click ran before ShowWithCmdGen returned. mblnResult is reset
    ''' first, so an OK from an earlier showing can't carry over.
    ''' </summary>
    Friend Function CallShow(ByVal vPicStyle As clsPicStyle) As Boolean

        mblnResult = False
        mCurPicStyle = vPicStyle

        OptionsSet()

        gfrmFrame.ShowWithCmdGen(Me, genuForm.PicStyle)

        Return mblnResult
    End Function

    ''' <summary>
    ''' Shadows the base property so every size set goes through SetAutoScaleModeOfSize, together
    ''' with the initialize flag, before the base size is applied.
    ''' </summary>
    Public Shadows Property Size() As System.Drawing.Size
        Get
            Size = MyBase.Size
        End Get
        Set(ByVal Value As System.Drawing.Size)

            Call SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, genuForm.PicStyle, False)

            MyBase.Size = Value
        End Set
    End Property

    ''' <summary>
    ''' Works like Size, but for the client area.
    ''' </summary>
    Public Shadows Property ClientSize() As System.Drawing.Size
        Get
            ClientSize = MyBase.ClientSize
        End Get
        Set(ByVal Value As System.Drawing.Size)

            Call SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, genuForm.PicStyle, False)

            MyBase.ClientSize = Value
        End Set
    End Property

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

        Call BTFActivated(Me, genuForm.PicStyle)
    End Sub

    Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown

        Call BTFShown(Me, genuForm.PicStyle)

        MousePointerDefault()

        gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)
    End Sub

    Private Sub Form_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress

        ' ESC-Taste
        If e.KeyChar = ChrW(Keys.Escape) Then
            ' Escape behaves exactly like the Cancel button. Marking the key handled stops any
            ' further processing of it.
            cmdCancel_Click(cmdCancel, New System.EventArgs())
            e.Handled = True
        End If
    End Sub

    Private Sub Form_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.HelpButtonClicked

        gHelp.ShowHint(False, gWinOpt)
        ' Cancelling the event suppresses the built-in context-help mode after the hint has been
        ' shown.
        e.Cancel = True
    End Sub
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        HideForm()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        ' Set before the form is hidden, so CallShow sees True once the show call returns.
        mblnResult = True

        OptionsGet()

        HideForm()
    End Sub

    Private Sub HideForm()

        FormHide(Me, genuForm.PicStyle)
    End Sub

    Private Sub OptionsSet()

        mCurPicStyle.SetToFrm(Me)
    End Sub

    Private Sub OptionsGet()

        mCurPicStyle.GetFromFrm(Me)
    End Sub

    Private Sub lblPicBorderColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblPicBorderColor.Click

        With gfrmFrame.dlgColor

            ' The label's BackColor holds the chosen colour. The shared dialog is seeded with it,
            ' and the label stays unchanged unless the user confirms with OK.
            .Color() = lblPicBorderColor.BackColor
            .AllowFullOpen = True
            .FullOpen = True
        End With

        If gfrmFrame.dlgColor.ShowDialog = DialogResult.OK Then
            lblPicBorderColor.BackColor = gfrmFrame.dlgColor.Color
        End If
    End Sub

    Private Sub lblPicBackColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblPicBackColor.Click

        With gfrmFrame.dlgColor

            ' Same pattern as the border colour, applied to the background label.
            .Color() = lblPicBackColor.BackColor
            .AllowFullOpen = True
            .FullOpen = True
        End With

        If gfrmFrame.dlgColor.ShowDialog = DialogResult.OK Then
            lblPicBackColor.BackColor = gfrmFrame.dlgColor.Color
        End If
    End Sub

    ''' <summary>
    ''' Every checkbox that gates other controls ends up in ShowControls. For example,
    ''' chkPicAdaptToCanvasHeight controls whether chkPicAvoidVsb is visible.
    ''' </summary>
    Private Sub chkPicVARIOUS_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPicEmbedded.CheckedChanged, chkPicSizeMax.CheckedChanged, chkPicSizeMin.CheckedChanged, chkPicBorder.CheckedChanged, chkPicBackColor.CheckedChanged, chkPicAdaptToCanvasWidth.CheckedChanged, chkPicAdaptToCanvasHeight.CheckedChanged, chkPicAdaptToCanvasWidth.CheckedChanged

        If Not mblnInitializeDone Then Exit Sub
        Call ShowControls()
    End Sub

    Private Sub cboPicVARIOUS_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPicBackColorSource.SelectedIndexChanged, cboPicBorderColorSource.SelectedIndexChanged

        If Not mblnInitializeDone Then Exit Sub

        Call ShowControls()
    End Sub

    Private Sub cmdResetPicSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdResetPicSettings.Click

        Dim myPicStyleDefault As clsPicStyle

        ' Only Yes resets the settings. No and Cancel, which is the default button, leave the
        ' controls as they are.
        If MsgBoxNormal(Ty("Sind Sie sicher, dass Sie alle Einstellungen in diesem Fenster auf die Voreinstellungen zurücksetzen möchten?§06474§"), MsgBoxStyle.YesNoCancel Or MsgBoxStyle.DefaultButton3, Ty("Einstellungen zurücksetzen?§06475§")) = MsgBoxResult.Yes Then '$ $
            ' A fresh default style of the same type is built. Only the controls are overwritten,
            ' and mCurPicStyle stays untouched until OK copies the values back.
            myPicStyleDefault = New clsPicStyle(mCurPicStyle.meintType)
            myPicStyleDefault.SetPrefs()
            myPicStyleDefault.SetToFrm(Me)

            ' CheckedChanged does not fire for a checkbox whose value stays the same, so
            ' visibility is refreshed explicitly here.
            Call ShowControls()
        End If
    End Sub

    ''' <summary>
    ''' Visibility follows the current checkbox and combo state. Example: chkPicBackColor ticked
    ''' with index 0 shows only the combo, while index 1 also shows lblPicBackColor; unticked hides
    ''' both.
    ''' </summary>
    Private Sub ShowControls()

        Dim blnShow As Boolean

        pnlPic.Visible = BlnOfChk(chkPicEmbedded)

        blnShow = BlnOfChk(chkPicSizeMin)
        txtPicWidthMin.Visible = blnShow
        lblPicSizeMinX.Visible = blnShow
        txtPicHeightMin.Visible = blnShow
        lblPicSizeMinUnit.Visible = blnShow

        blnShow = BlnOfChk(chkPicSizeMax)
        txtPicWidthMax.Visible = blnShow
        lblPicSizeMaxX.Visible = blnShow
        txtPicHeightMax.Visible = blnShow
        lblPicSizeMaxUnit.Visible = blnShow

        chkPicAvoidVsb.Visible = BlnOfChk(chkPicAdaptToCanvasHeight)

        blnShow = BlnOfChk(chkPicBackColor)
        cboPicBackColorSource.Visible = blnShow
        ' The colour label is only useful when the user picks their own colour (index 1).
        lblPicBackColor.Visible = blnShow And (cboPicBackColorSource.SelectedIndex = 1)
        blnShow = BlnOfChk(chkPicBorder)
        txtPicBorderWidth.Visible = blnShow
        lblPicBorderWidthUnit.Visible = blnShow
        cboPicBorderColorSource.Visible = blnShow
        ' Same rule for the border: the width and source controls follow the checkbox, and the
        ' colour label additionally needs index 1.
        lblPicBorderColor.Visible = blnShow And (cboPicBorderColorSource.SelectedIndex = 1)
    End Sub
End Class
