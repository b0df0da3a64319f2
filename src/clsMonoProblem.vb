''' <summary>
''' Static wrappers around control members and platform checks, so every call site goes through one
''' place. On this path each wrapper forwards straight to the control, and each check returns a
''' fixed value.
''' </summary>
Friend Class clsMonoProblem

    Private Shared mtriIsMacOrUnix As TriState = TriState.UseDefault
    Private Shared mtriIsWin As TriState = TriState.UseDefault

    ''' <summary>
    ''' Only marks the cell for repaint. The grid redraws it from its current data, and vobjNewValue
    ''' is not written anywhere here.
    ''' </summary>
    Friend Shared Sub DGV_InvalidateCell(ByVal vdgv As DataGridView, _
                                  ByVal vcllDgvCell As DataGridViewCell, _
                                  ByVal vobjNewValue As Object)
        vdgv.InvalidateCell(vcllDgvCell)
    End Sub
    ''' <summary>
    ''' The two overloads differ only in the virtual-grid type. Both only invalidate the row, so the
    ''' extra arguments have no effect here.
    ''' </summary>
    Friend Shared Sub DGV_InvalidateRow(ByVal vdgvVoc As DataGridView, _
                                 ByVal vintRowIndex As Integer, _
                                 ByVal vVirtualDgvVoc As clsVirtualDgvVoc, _
                                 ByVal frm As uctDBEdit)
        vdgvVoc.InvalidateRow(vintRowIndex)
    End Sub
    Friend Shared Sub DGV_InvalidateRow(ByVal vdgvCat As DataGridView, _
                                 ByVal vintRowIndex As Integer, _
                                 ByVal vVirtualDgvCat As clsVirtualDgvCat, _
                                 ByVal frm As uctDBEdit)
        vdgvCat.InvalidateRow(vintRowIndex)
    End Sub
    Friend Shared Sub DGV_InvalidateColumn(ByVal vdgv As DataGridView, _
                                    ByVal vintColumnIndex As Integer, _
                                    ByVal vVirtualDgvVoc As clsVirtualDgvVoc, _
                                    ByVal frm As uctDBEdit)
        vdgv.InvalidateColumn(vintColumnIndex)
    End Sub
    ''' <summary>
    ''' In virtual mode this adds or drops rows to match the count. A negative value makes the grid
    ''' throw.
    ''' </summary>
    Friend Shared Sub DGV_RowCount_set(ByVal vdgv As DataGridView, ByVal vintValue As Integer)
        vdgv.RowCount = vintValue
    End Sub

    ''' <summary>
    ''' Cursor.Current applies to the calling thread's UI. The framework may reset it once mouse
    ''' messages are processed again.
    ''' </summary>
    Friend Shared Property MousePointerCurrent() As Cursor
        Get
            Return System.Windows.Forms.Cursor.Current
        End Get
        Set(ByVal valuevcrCurrent As Cursor)
            Cursor.Current = valuevcrCurrent
        End Set
    End Property

    Friend Shared Sub SPC_SplitterIncrement_set(ByVal vspc As SplitContainer, _
                                                  ByVal vintValue As Integer)
        vspc.SplitterIncrement = vintValue
    End Sub

    Friend Shared Sub RTF_SelectionCharOffset_set(ByVal vrtf As RichTextBox, ByVal vintValue As Integer)
        vrtf.SelectionCharOffset = vintValue
    End Sub
    ''' <summary>
    ''' Mono's getter throws where no text tag lies at the caret (an empty box); that reads as
    ''' Nothing, the value the framework gives for a selection without one font.
    ''' </summary>
    Friend Shared Function RTF_SelectionFont_get(ByVal vrtf As RichTextBox) As Font
        Try
            Return vrtf.SelectionFont
        Catch ex As NullReferenceException
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' As RTF_SelectionFont_get: Mono's getter throws on an empty box, which reads as Color.Empty.
    ''' </summary>
    Friend Shared Function RTF_SelectionColor_get(ByVal vrtf As RichTextBox) As Color
        Try
            Return vrtf.SelectionColor
        Catch ex As NullReferenceException
            Return Color.Empty
        End Try
    End Function
    Friend Shared Sub RTF_SelectionColor_set(ByVal vrtf As RichTextBox, ByVal vcolValue As Color)
        vrtf.SelectionColor = vcolValue
    End Sub
    Friend Shared Sub RTF_SelectedText_set(ByVal vrtf As RichTextBox, ByVal vstrText As String)
        vrtf.SelectedText = (vstrText)
    End Sub
    Friend Shared Function RTF_SelectionBullet_get(ByVal vrtf As RichTextBox) As Boolean
        Return vrtf.SelectionBullet
    End Function
    Friend Shared Sub RTF_SelectionBullet_set(ByVal vrtf As RichTextBox, ByVal vblnValue As Boolean)
        vrtf.SelectionBullet = vblnValue
    End Sub

    Friend Shared Sub RTF_EnableAutoDragDrop_set(ByVal vrtf As RichTextBox, ByVal vblnValue As Boolean)
        vrtf.EnableAutoDragDrop = (vblnValue)
    End Sub
    Friend Shared Function RTF_EnableAutoDragDrop_get(ByVal vrtf As RichTextBox) As Boolean
        Return vrtf.EnableAutoDragDrop
    End Function
    Friend Shared Sub RTF_Rtf_set(ByVal vrtfDest As RichTextBox, ByVal vstrRtfSourceRtf As String)
        vrtfDest.Rtf = RtfEscaped(WithoutLastPar(vstrRtfSourceRtf))
    End Sub
    ''' <summary>
    ''' An RTF string closes its last paragraph with \par, which Windows does not read as a line
    ''' break; Mono does, so a text went into the box with a line break more than it came out with
    ''' (the editor stored "dog" as "dog" & vbLf). Under Mono that last \par is dropped.
    ''' </summary>
    Private Shared Function WithoutLastPar(ByVal vstrRtf As String) As String
        If vstrRtf Is Nothing OrElse Not IsRunningInMono() Then Return vstrRtf
        Dim intPos As Integer = vstrRtf.LastIndexOf("\par", StringComparison.Ordinal)
        If intPos < 0 OrElse vstrRtf.Substring(intPos + 4).Trim(" "c, ControlChars.Cr, ControlChars.Lf, "}"c) <> "" Then Return vstrRtf
        Return vstrRtf.Remove(intPos, 4)
    End Function
    ''' <summary>
    ''' Mono's setter leaves the caret before the pasted text's last character when that text ends
    ''' its line ("Maus" pasted, then "efalle" typed, gave "Mauefalles"); under Mono the caret goes
    ''' to the end of the pasted text, before what followed the selection.
    ''' </summary>
    Friend Shared Sub RTF_SelectedRtf_set(ByVal vrtf As RichTextBox, ByVal vstrText As String)
        Dim intAfter As Integer = vrtf.TextLength - vrtf.SelectionStart - vrtf.SelectionLength
        vrtf.SelectedRtf = RtfEscaped(WithoutLastPar(vstrText))
        If IsRunningInMono() Then vrtf.Select(vrtf.TextLength - intAfter, 0)
    End Sub
    ''' <summary>
    ''' Mono reads the characters above 127 of an RTF string as "?", so under Mono they go in as
    ''' RTF's \uN? escapes (N signed 16 bit): "ä" becomes "\u228?".
    ''' </summary>
    Private Shared Function RtfEscaped(ByVal vstrRtf As String) As String
        If vstrRtf Is Nothing OrElse Not IsRunningInMono() Then Return vstrRtf
        Dim sb As New System.Text.StringBuilder(vstrRtf.Length)
        For Each chrI As Char In vstrRtf
            If AscW(chrI) > 127 Then
                sb.Append("\u" & CStr(CShort(IIf(AscW(chrI) > 32767, AscW(chrI) - 65536, AscW(chrI)))) & "?")
            Else
                sb.Append(chrI)
            End If
        Next
        Return sb.ToString()
    End Function

    Friend Shared Sub CBO_AutoCompleteMode_set(ByVal vcbo As ComboBox, ByVal vacmValue As AutoCompleteMode)
        vcbo.AutoCompleteMode = (vacmValue)
    End Sub
    Friend Shared Function CBO_AutoCompleteMode_get(ByVal vcbo As ComboBox) As AutoCompleteMode
        Return vcbo.AutoCompleteMode
    End Function
    Friend Shared Sub CBO_AutoCompleteSource_set(ByVal vcbo As ComboBox, ByVal vacsValue As AutoCompleteSource)
        vcbo.AutoCompleteSource = (vacsValue)
    End Sub
    Friend Shared Function CBO_AutoCompleteSource_get(ByVal vcbo As ComboBox) As AutoCompleteSource
        Return vcbo.AutoCompleteSource
    End Function

    Friend Shared Function My_User_Name() As String
        Return My.User.Name
    End Function


    Friend Shared Sub Help_ShowHelp_Topic(ByVal vctrControl As Control, _
                                          ByVal vstrURL As String, _
                                          ByVal vnavHelp As HelpNavigator, _
                                          ByVal vstrSite As String)
        System.Windows.Forms.Help.ShowHelp(vctrControl, vstrURL, vnavHelp, vstrSite)
    End Sub
    Friend Shared Sub WBB_DocumentText_set(ByVal vwbb As WebBrowser, ByVal vstrValue As String)
        vwbb.DocumentText = vstrValue
    End Sub


    ''' <summary>
    ''' Mono does not move hidden anchored controls when their form is resized.
    ''' </summary>
    Friend Shared Function AnchorInvisibleProblem() As Boolean
        Return IsRunningInMono()
    End Function

    ''' <summary>
    ''' The alternative location where hidden anchored controls stay behind (AnchorInvisibleProblem).
    ''' </summary>
    Friend Shared Function CorrectLocation(ByVal vintNormalLocation As Integer, ByVal vintAlternativeLocation As Integer) As Integer
        If AnchorInvisibleProblem() Then Return vintAlternativeLocation
        Return vintNormalLocation
    End Function

    ''' <summary>
    ''' Mono's MessageBox makes the running dialog (or the main window) the owner of its box and
    ''' never disposes the box. Left so, the box is finalized at the latest by the program's End,
    ''' and Mono's Form.Dispose(False) then lays its owner out from the finalizer thread, where
    ''' GDI+ fails (the crash at Beenden after Zusatzkategorien › Bearbeiten). Under Mono the forms
    ''' that vfrm owns are disposed.
    ''' </summary>
    Friend Shared Sub FRM_DisposeOwnedForms(ByVal vfrm As Form)
        If Not IsRunningInMono() Then Exit Sub
        For Each frmOwned As Form In vfrm.OwnedForms
            frmOwned.Dispose()
        Next
    End Sub

    Friend Shared Sub FRM_Focus(ByVal vfrm As Form)
        vfrm.Focus()
    End Sub
    Friend Shared Sub FRM_BringToFront(ByVal vfrm As Form)
        vfrm.BringToFront()
    End Sub
    Friend Shared Sub UCT_BringToFront(ByVal vuct As System.Windows.Forms.UserControl)
        vuct.BringToFront()
    End Sub
    ''' <summary>
    ''' True only when the type "Mono.Runtime" resolves. The reflection lookup runs again on every
    ''' call.
    ''' </summary>
    Friend Shared Function IsRunningInMono() As Boolean
        Dim ty As Type = Type.GetType("Mono.Runtime")
        Return (ty IsNot Nothing)
    End Function
    ''' <summary>
    ''' Fixed at False, so InitializeComponent2 always exits at once and TAB_MouseUp is never
    ''' attached.
    ''' </summary>
    Friend Shared Function IsMac() As Boolean
        Dim blnIsMac As Boolean = False
        Return blnIsMac
    End Function
        ''' <summary>
        ''' Fixed at True. Callers that branch on it always take the Windows path.
        ''' </summary>
        Friend Shared Function IsWin() As Boolean
            Dim blnIsWin As Boolean = True
            Return blnIsWin
        End Function

        ''' <summary>
        ''' Always False, so the Enabled-changed workaround is never used.
        ''' </summary>
        Friend Shared Function ControlEnabledChangedProblem() As Boolean
            'sobald vocBasket auf Hidden gesetzt wird, dann wird 
            'vocBasket_Enabled_Changed ausgelöst und dann dabei aber 
            'sofort in Picture_Enabled_Changed gesprungen
            Return False
        End Function

        Friend Shared Sub PicHideBySettingBounds(ByVal vpic As PictureBox)
        End Sub


    ''' <summary>
    ''' Goes through FRM_Text, so Form.Text is never assigned Nothing.
    ''' </summary>
    Friend Shared Sub FRM_Text_set(ByVal frm As Form, ByVal vstrText As String)
        frm.Text = FRM_Text(vstrText)
    End Sub
    ''' <summary>
    ''' Nothing and "" both give "". Any other text, e.g. "Abc", is returned unchanged.
    ''' </summary>
    Friend Shared Function FRM_Text(ByVal vstrText As String) As String
        'Sonst endet das Formular sofort und verursacht eine
        'Argument Exception: Value can not be null.
        'Parameter name: value
        If String.IsNullOrEmpty(vstrText) Then
            Return ""
        End If
        Return vstrText
    End Function
    Friend Shared Sub CTR_ExtraBringToFront(ByVal vctr As Control)
    End Sub
    Friend Shared Sub CTR_ExtraSendToBack(ByVal vctr As Control)
    End Sub

    Friend Shared Function GraphStateJumpProblem() As Boolean
        Return False
    End Function
    Friend Shared Function CreateGraphicsProblem() As Boolean
        Return False
    End Function
    ''' <summary>
    ''' Only writes the form's type name to debug output, and leaves the window style untouched.
    ''' Debug.WriteLine has no effect in builds without DEBUG.
    ''' </summary>
    Friend Shared Sub FRM_SizableToolWindowInit(ByVal frm As Form)
        Debug.WriteLine(frm.GetType.ToString)
    End Sub

    Friend Shared Function WikiPageMayBeSeparatedByLfOnly() As Boolean
        Dim blnWikiPageMayBeSeparatedByLfOnly As Boolean = False
        Return blnWikiPageMayBeSeparatedByLfOnly
    End Function

    Friend Shared Sub InitializeComponent2(ByVal vctrFormOrControl As Control)
        Dim ctr As Control
        If Not IsMac() Then
            'diese Prozedur ist nur aufzurufen, wenn das Run-Time System Mono ist
            Exit Sub
        End If

        If vctrFormOrControl.Controls Is Nothing Then Exit Sub
        For Each ctr In vctrFormOrControl.Controls
            If TypeOf ctr Is TabControl Then
                AddHandler ctr.MouseUp, AddressOf TAB_MouseUp
            End If

            InitializeComponent2(ctr)
        Next
    End Sub
    ''' <summary>
    ''' Repaints the selected page after a mouse-up on a tab strip. Any exception is routed to
    ''' UnexpectedCase with empty text.
    ''' </summary>
    Private Shared Sub TAB_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs)
        Try
            Dim tab As TabControl
            ' Throws if sender is not a TabControl. The Catch below handles that.
            tab = CType(sender, TabControl)

            ' SelectedTab is Nothing when the control has no pages. Nothing is repainted or logged
            ' in that case.
            If tab.SelectedTab IsNot Nothing Then
                tab.SelectedTab.Invalidate()

                LogLine("TabInvalidated: " & tab.Name, False)
            End If
        Catch ex As Exception
            UnexpectedCase("")
        End Try
    End Sub

    Private Shared Function WebBrowserProblem() As Boolean
        Return False
    End Function

    Friend Shared Function HelpCHMProblem() As Boolean
        Return False
    End Function
    Friend Shared Function EDictsForWinOnlyProblem() As Boolean
        'LEO Electronic-Dictionary Software for Windows, Pocket-PC and Palm
        'http://dict.leo.org/ende/index.htm
        'no linux ;-(

        Return False
    End Function

    Friend Shared Function FramePicSouthProblem() As Boolean
        Return False
    End Function
End Class 'clsMonoProblem
