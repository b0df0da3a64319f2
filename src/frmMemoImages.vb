Option Strict On
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class frmMemoImages
    Inherits System.Windows.Forms.Form
    Private Const meintForm As modForms.genuForm = modForms.genuForm.MemoImages
    Dim mblnInitializeDone As Boolean
    Private mWmfs As New clsMemoWmfs ' alle Wmf-Dateinamen der Memokartleninhalte
    ''' <summary>
    ''' Index 0 of picForQ, picForA and their bounds arrays is never used; slots run from 1 to 6.
    ''' </summary>
    Friend Const mintM_FOR_Q As Integer = 6 ' in clsMemo und in Monoproblem gleich definiert!
    Friend Const mintM_FOR_A As Integer = 6 ' wie oben
    Dim picForQ(mintM_FOR_Q) As PictureBox
    Dim picForA(mintM_FOR_A) As PictureBox
    Dim mrecPicForQBounds(mintM_FOR_Q) As Rectangle
    Dim mrecPicForABounds(mintM_FOR_A) As Rectangle
    Dim mrecPicWmfsBounds As Rectangle
    Dim mintShowWmf As Integer = -1
    Dim mblnResult As Boolean ' für zurückgegeben CancelDialog-Ergebnis
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        clsMonoProblem.InitializeComponent2(Me) ' legt z.B. Me.bounds fest
        mblnInitializeDone = EarlyInitializeDone()
        picForQ(1) = picForQ_1 : picForQ(2) = picForQ_2 : picForQ(3) = picForQ_3 : picForQ(4) = picForQ_4 : picForQ(5) = picForQ_5 : picForQ(6) = picForQ_6
        picForA(1) = picForA_1 : picForA(2) = picForA_2 : picForA(3) = picForA_3 : picForA(4) = picForA_4 : picForA(5) = picForA_5 : picForA(6) = picForA_6
        mrecPicWmfsBounds = picWmfs.Bounds
        mrecPicForQBounds(1) = picForQ_1.Bounds ' wg. Media Player Bounden PictureBox immer nach Form_Paint
        mrecPicForABounds(1) = picForA_1.Bounds ' dto.
        '
        ' TextBars mit frmOption-Texten aufladen:
        Ty(Me, ToolTip1, genuForm.MemoImages, Ty("Bilder für die Memo-Karten§02375§"), clsUserInterface.menuResolveMode.FirstTime)
        ' Init. Control-Property
        gColors.NewColors(Me, genuForm.MemoImages, clsColors.menuResolveMode.FirstTime)
        ' Combo2-Liste aufladen:
        CboFill(cboBlocks, Ty("Einzeln#Blöcke mit 2 x 2 gleichen#Blöcke mit 3 x 3 gleichen#Blöcke mit 4 x 4 gleichen#Blöcke mit 5 x 5 gleichen§02376§"), 0)
        ' The list is emptied before filling, so list indexes are exactly the numbers stored in
        ' mintWmfLIQ/mintWmfLIA, and one below those in the WmfChoice strings.
        lstWmfs.Items.Clear() ' ausdrücklich gegen Aufbewahren! sonst keine Kontrolle über lst-Index-lin.
        ToolTip1.SetToolTip(lstWmfs, "") ' löscht den Popuptxt der Titelzeile dann
        gPicColls.mPicCollMem.SortedCommentToLst(lstWmfs) ' und lstAuf.
        ' This is set only after the list is filled, so filling does not run the selection
        ' handler.
        mblnInitializeDone = True
        ' These two handlers are wired here and not by Handles; adding Handles as well would run
        ' each click twice.
        AddHandler cmdWmf_0.Click, AddressOf cmdWmf_0_Click
        AddHandler cmdWmf_1.Click, AddressOf cmdWmf_1_Click
    End Sub
    Friend Function CallShow() As Boolean
        'mWmfs: als Ergebnis übergeben und fertigbesorgt kann durch UnLoad diese Instanz nicht
        mblnResult = False
        pnlOrder.Visible = gShow.MemoImages_Order
        OptionsSet()
        ' If nothing is selected, a random entry is chosen, so the preview and the add buttons
        ' have a picture to work with.
        If lstWmfs.SelectedIndex < 0 Then SetLst(lstWmfs, RndInt(0, lstWmfs.Items.Count - 1))
        CmdWmfOKCaption() ' caption je nach MedienlistenAnzahl vorbereiten
        gfrmFrame.ShowWithCmdGen(Me, genuForm.MemoImages)
        '
        Return mblnResult
    End Function
    Public Overloads Property Size() As System.Drawing.Size
        Get
            Return MyBase.Size
        End Get
        Set(ByVal value As System.Drawing.Size)
            SetAutoScaleModeOfSize(Me, value, mblnInitializeDone, genuForm.MemoImages, False) : MyBase.Size = value
        End Set
    End Property
    Public Overloads Property ClientSize() As System.Drawing.Size
        Get
            Return MyBase.ClientSize
        End Get
        Set(ByVal value As System.Drawing.Size)
            SetAutoScaleModeOfClientSize(Me, value, mblnInitializeDone, genuForm.MemoImages, False) : MyBase.ClientSize = value
        End Set
    End Property
    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        BTFActivated(Me, genuForm.MemoImages)
    End Sub
    Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        BTFShown(Me, genuForm.MemoImages)
        MousePointerDefault() ' Arbeitsunterbrechung kann Mauszustand nicht sichern
        gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)
    End Sub
    'UPGRADE_WARNING: Event cmdOK.Click may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ValidateControls(Me)
        ' Each side must end up with at least one picture, so an empty side gets the selected
        ' entry, or a random one if none is selected.
        If mWmfs.ImageCountForQ = 0 Then
            If lstWmfs.SelectedIndex < 0 Then SetLst(lstWmfs, RndInt(0, lstWmfs.Items.Count - 1))
            cmdWmf_0_Click(cmdWmf_0, New System.EventArgs)
        End If
        If mWmfs.ImageCountForA = 0 Then
            If lstWmfs.SelectedIndex < 0 Then SetLst(lstWmfs, RndInt(0, lstWmfs.Items.Count - 1))
            cmdWmf_1_Click(cmdWmf_1, New System.EventArgs)
        End If
        OptionsGet()
        mblnResult = True
        FormHide(Me, genuForm.MemoImages)
    End Sub
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        mblnResult = False
        FormHide(Me, genuForm.MemoImages)
    End Sub
    Private Sub Form_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.HelpButtonClicked
        gHelp.ShowHint(False, gWinOpt)
        ' Cancelling stops the form from entering its built-in help-cursor mode after the hint is
        ' shown.
        e.Cancel = True
    End Sub
    Private Sub cmdWmf_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) 'Bild hinzufügen (Q)
        ' Adds the picture shown from the list to the next free question slot.
        If mintShowWmf < 0 Then Exit Sub
        With mWmfs
            If .mshoNForQ < mintM_FOR_Q Then
                .mshoNForQ += 1S
                .mintForQ(.mshoNForQ) = mintShowWmf
                .mintWmfLIQ(.mshoNForQ) = lstWmfs.SelectedIndex
                If mrecPicForQBounds(.mshoNForQ).IsEmpty Then mrecPicForQBounds(.mshoNForQ) = picForQ(.mshoNForQ).Bounds
                gPicColls.mPicCollMem.ShowPicFile("", ObjStr(lstWmfs.SelectedItem, "", ""), gUser.MergeTempPathFile, picForQ(.mshoNForQ), mrecPicForQBounds(.mshoNForQ))
                picForQ(.mshoNForQ).Visible = True
                CmdWmfOKCaption()
            End If
        End With
    End Sub
    Private Sub cmdWmf_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) 'Bild hinzufügen (A)
        If mintShowWmf < 0 Then Exit Sub
        With mWmfs
            If .mshoNForA < mintM_FOR_A Then
                .mshoNForA += 1S
                .mintForA(.mshoNForA) = mintShowWmf
                .mintWmfLIA(.mshoNForA) = lstWmfs.SelectedIndex
                If mrecPicForABounds(.mshoNForA).IsEmpty Then mrecPicForABounds(.mshoNForA) = picForA(.mshoNForA).Bounds
                gPicColls.mPicCollMem.ShowPicFile("", ObjStr(lstWmfs.SelectedItem, "", ""), gUser.MergeTempPathFile, picForA(.mshoNForA), mrecPicForABounds(.mshoNForA))
                picForA(.mshoNForA).Visible = True
                CmdWmfOKCaption()
            End If
        End With
    End Sub
    Private Sub cmdWmf_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdWmf_2.Click 'Bild entfernen (Q)
        ' Removal does nothing while mintShowWmf is still -1, as it is until a selection has been
        ' shown.
        If mintShowWmf < 0 Then Exit Sub
        With mWmfs
            If .mshoNForQ > 0 Then
                ' Only the last filled slot is removed and zeroed; the WmfChoiceQ getter writes 0
                ' for every slot above the count.
                .mintWmfLIQ(.mshoNForQ) = 0 ' hier wird in LI -> LF
                With picForQ(.mshoNForQ) : .Visible = False : .Image = Nothing : End With
                .mshoNForQ -= 1S
                CmdWmfOKCaption()
            End If
        End With
    End Sub
    Private Sub cmdWmf_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdWmf_3.Click 'Bild entfernen (A)
        If mintShowWmf < 0 Then Exit Sub
        With mWmfs
            If .mshoNForA > 0 Then
                .mintWmfLIA(.mshoNForA) = 0
                With picForA(.mshoNForA) : .Visible = False : .Image = Nothing : End With
                .mshoNForA -= 1S
                CmdWmfOKCaption()
            End If
        End With
    End Sub
    Friend Property WmfChoiceQ() As String ' Summary of all Q-filenames set by LoadObMoved
        Get
            Dim strWmfs As String = ""
            ' The string always has six fields, each followed by "/". Each list index is written
            ' one higher and slots above mshoNForQ as 0, so two pictures give two numbers followed
            ' by four zeros.
            For shoN As Integer = 1 To 6 'n.so: cMemo.mshoNForQ
                strWmfs = strWmfs & DataStr(IIfInt(shoN > mWmfs.mshoNForQ, 0, mWmfs.mintWmfLIQ(shoN) + 1)) & "/"
            Next
            Return strWmfs
        End Get
        Set(ByVal value As String)
            Dim intN As Integer
            ' die Ruhestellung in der klar besorgten Form anzeigen Zur prinzipienlosen Situation führen, aus der die CompCode-Wmfs-Liste geladen werden kann:
            mWmfs.mshoNForQ = 0 : For intN = 1 To 6 : mWmfs.mintWmfLIQ(intN) = 0 : picForQ(intN).Visible = False : picForQ(intN).Image = Nothing : Next
            Do
                ' Reading stops at the first field that is 0 or not a number, so any fields after
                ' it are ignored.
                intN = DataInt(NextStr(value, "/"), 0)
                ' A picture is added only if selecting that list index (one below the number)
                ' succeeded; a number beyond the list is skipped.
                If intN > 0 Then SetLst(lstWmfs, intN - 1) : If lstWmfs.SelectedIndex >= 0 Then cmdWmf_0_Click(cmdWmf_0, New System.EventArgs)
            Loop Until intN = 0
        End Set
    End Property
    Friend Property WmfChoiceA() As String ' Summary of all A-filenames set by LoadObMoved
        Get
            Dim strWmfs As String = ""
            For shoN As Integer = 1 To 6
                strWmfs = strWmfs & DataStr(IIfInt(shoN > mWmfs.mshoNForA, 0, mWmfs.mintWmfLIA(shoN) + 1)) & "/"
            Next
            Return strWmfs
        End Get
        Set(ByVal value As String)
            Dim intN As Integer
            ' die Ruhestellung in der klar besorgten Form anzeigen Zur prinzipienlosen Situation führen, aus der die CompCode-Wmfs-Liste geladen werden kann:
            mWmfs.mshoNForA = 0 : For intN = 1 To 6 : mWmfs.mintWmfLIA(intN) = 0 : picForA(intN).Visible = False : picForA(intN).Image = Nothing : Next
            ' jetzt die Parameter einfügen
            Do
                intN = DataInt(NextStr(value, "/"), 0)
                ' Reading and adding follow the same rules as in WmfChoiceQ.
                If intN > 0 Then SetLst(lstWmfs, intN - 1) : If lstWmfs.SelectedIndex >= 0 Then cmdWmf_1_Click(cmdWmf_1, New System.EventArgs)
            Loop Until intN = 0
        End Set
    End Property
    Private Sub CmdWmfOKCaption() '28.08.07: in VB6 managed. "Feedback"
        DoNothingWith(Me)
    End Sub
    Private Sub lstWmfs_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstWmfs.SelectedIndexChanged
        ' Before the list is filled, selection changes are ignored.
        If Not mblnInitializeDone Then Exit Sub ' im FormLoad wird einmalig die Reaktion indiziert
        Try
            ' nur die Stellung von lst sichern u.anzeigen:
            Dim strWmf As String = ObjStr(lstWmfs.Items.Item(lstWmfs.SelectedIndex), "", "")
            'selektiertes Bild immer anzeigen: (außer bei laufendem Memo-Trainer: da stört das s/w-Werden aufgr. Multimediasteuerung.
            ToolTip1.SetToolTip(lstWmfs, strWmf) ' Popuptext zeigt lstWmfs-Inhalt
            ' The remove buttons check this value and do nothing while it is below zero.
            mintShowWmf = gPicColls.mPicCollMem.ShowPicFile("", strWmf, gUser.MergeTempPathFile, picWmfs, mrecPicWmfsBounds)
        Catch ex As Exception
        End Try
    End Sub
    Friend Sub OptionsSet() 'Option nur zeigen, keine Kontrollen o.ä.
        gWinOpt.SetToFrm(Me)
    End Sub
    Private Sub OptionsGet()
        gWinOpt.GetFromFrm(Me)
    End Sub
    Friend ReadOnly Property HasImages() As Boolean
        Get
            Return lstWmfs.Items.Count > 0
        End Get
    End Property
    Friend Function ImageForQ(ByVal vshoWmfNum As Short) As PictureBox
        Return picForQ(MinMaxSho(vshoWmfNum, 1, 6))
    End Function
    Friend Function ImageForA(ByVal vshoWmfNum As Short) As PictureBox
        Return picForA(MinMaxSho(vshoWmfNum, 1, 6))
    End Function
    Friend ReadOnly Property Wmfs() As clsMemoWmfs
        Get
            Return mWmfs
        End Get
    End Property
    ''' <summary>
    ''' KeyPreview is on, so Enter and Escape act as OK and Cancel even when a child control has
    ''' focus.
    ''' </summary>
    Private Sub frmMemoImages_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Select Case e.KeyChar
            Case ChrW(Keys.Enter)
                cmdOK_Click(Nothing, New System.EventArgs) : e.Handled = True
            Case ChrW(Keys.Escape)
                cmdCancel_Click(Nothing, New System.EventArgs) : e.Handled = True
        End Select
    End Sub
End Class
