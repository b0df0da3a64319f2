' Handles disposal for the user control and declares its child controls as fields. Dispose
' releases the component container only on an explicit dispose, then always defers to the base
' class. The base class also disposes the child controls that belong to the control. Each control
' field is declared WithEvents, so event handlers elsewhere in the class can attach through
' Handles clauses. The fields are Public, which means other code can also reach and replace them.
Imports System.Drawing.Drawing2D
Partial Friend Class uctDBEdit
    Inherits System.Windows.Forms.UserControl

    'UserControl Überschreibungen löschen Code zum Bereinigen der Komponentenliste.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' A True argument means the call came through Dispose(), so managed objects may still be
        ' touched. A False argument comes from finalization, where the container is skipped and
        ' only the base cleanup runs.
        If disposing Then
            ' The container can be Nothing when no component needing it was created. This guard
            ' avoids a NullReferenceException in that case.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' This runs on both paths and after the container is released. Without it, the window
        ' handle and the child controls held in the Controls collection would not be disposed.
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' Reassigning a WithEvents field unhooks its Handles-clause handlers from the old instance and
    ''' hooks them to the new one. Each field stays Nothing until it is assigned.
    ''' </summary>
    Public WithEvents cmdChange As System.Windows.Forms.Button
    Public WithEvents cmdFilter As System.Windows.Forms.Button
    Public WithEvents cmdSort As System.Windows.Forms.Button
    Public WithEvents cmdView As System.Windows.Forms.Button
    Public WithEvents chkApplyFilter As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' These three combo boxes differ only by their numeric suffix. Declaring them in descending
    ''' order has no effect on how they behave.
    ''' </summary>
    Public WithEvents cboCatTable_3 As System.Windows.Forms.ComboBox
    Public WithEvents cboCatTable_2 As System.Windows.Forms.ComboBox
    Public WithEvents cboCatTable_1 As System.Windows.Forms.ComboBox
    Public WithEvents lblHeight As System.Windows.Forms.Label
    Public WithEvents lblDisplay As System.Windows.Forms.Label
    Public WithEvents lblEntry As System.Windows.Forms.Label
    Public WithEvents lblLine As System.Windows.Forms.Label
    Public WithEvents lblGap As System.Windows.Forms.Label
    Public WithEvents cmdHeightSmaller As System.Windows.Forms.Button
    Public WithEvents cmdShow As System.Windows.Forms.Button
    Public WithEvents cmdDisplaySmaller As System.Windows.Forms.Button
    Public WithEvents chkView1 As System.Windows.Forms.CheckBox
    Public WithEvents chkMed1 As System.Windows.Forms.CheckBox
    Public WithEvents chkAdd1 As System.Windows.Forms.CheckBox
    Public WithEvents chkWrd1 As System.Windows.Forms.CheckBox
    Public WithEvents cmdNext As System.Windows.Forms.Button
    Public WithEvents picSpecialChar As System.Windows.Forms.PictureBox
    Public WithEvents cmdPrev As System.Windows.Forms.Button
    Public WithEvents cboStyle As System.Windows.Forms.ComboBox
    Public WithEvents lblNum As System.Windows.Forms.Label
    Public WithEvents pnlEdit As System.Windows.Forms.Panel
    Public WithEvents vsbNum As System.Windows.Forms.VScrollBar
    Public WithEvents cmdHeightNormal As System.Windows.Forms.Button
    Public WithEvents cmdHeightLarger As System.Windows.Forms.Button
    Public WithEvents cmdDisplayNormal As System.Windows.Forms.Button
    Public WithEvents cmdDisplayLarger As System.Windows.Forms.Button
    ''' <summary>
    ''' The order of these field declarations sets neither tab order nor z-order. Those come from
    ''' TabIndex and from the order in which controls are added to a Controls collection.
    ''' </summary>
    Public WithEvents vsbWrd2 As System.Windows.Forms.VScrollBar
    Public WithEvents txtWrdSep_2_1 As System.Windows.Forms.TextBox
    Public WithEvents lblWrd_2_1 As System.Windows.Forms.Label
    Public WithEvents lblWrd2Capt As System.Windows.Forms.Label
    Public WithEvents pnlWrd2 As System.Windows.Forms.Panel
    Public WithEvents txtWrdLines As System.Windows.Forms.TextBox
    Public WithEvents txtAddLines As System.Windows.Forms.TextBox
    Public WithEvents txtCatLines As System.Windows.Forms.TextBox
    Public WithEvents cmdRemoveLine As System.Windows.Forms.Button
    Public WithEvents cmdRemoveGap As System.Windows.Forms.Button
    Public WithEvents cmdInfoTable As System.Windows.Forms.Button
    Public WithEvents cmdAddSort As System.Windows.Forms.Button
    Public WithEvents vsbWrd1 As System.Windows.Forms.VScrollBar
    Public WithEvents txtWrdSep_1_1 As System.Windows.Forms.TextBox
    Public WithEvents lblWrd_1_1 As System.Windows.Forms.Label
    Public WithEvents lblWrd1Capt As System.Windows.Forms.Label
    Public WithEvents pnlWrd1 As System.Windows.Forms.Panel
    Public WithEvents cmdDeleteEntry As System.Windows.Forms.Button
    Public WithEvents cmdAddLine As System.Windows.Forms.Button
    Public WithEvents cmdAddGap As System.Windows.Forms.Button
    Public WithEvents cmdAddEntry As System.Windows.Forms.Button
    Public WithEvents cmdDict As System.Windows.Forms.Button
    ''' <summary>
    ''' Names like these with two numeric parts are plain separate fields, not control-array
    ''' elements. Code must name each one directly, because Visual Basic cannot index them.
    ''' </summary>
    Public WithEvents txtAddSep_1_1 As System.Windows.Forms.TextBox
    Public WithEvents vsbAdd1 As System.Windows.Forms.VScrollBar
    Public WithEvents hsbAdd1 As System.Windows.Forms.HScrollBar
    Public WithEvents lblAdd_1_1 As System.Windows.Forms.Label
    Public WithEvents lblAdd1Num As System.Windows.Forms.Label
    Public WithEvents lblAdd1Capt As System.Windows.Forms.Label
    Public WithEvents pnlAdd1 As System.Windows.Forms.Panel
    Public WithEvents vsbAdd2 As System.Windows.Forms.VScrollBar
    Public WithEvents txtAddSep_2_1 As System.Windows.Forms.TextBox
    Public WithEvents hsbAdd2 As System.Windows.Forms.HScrollBar
    Public WithEvents lblAdd_2_1 As System.Windows.Forms.Label
    Public WithEvents lblAdd2Num As System.Windows.Forms.Label
    Public WithEvents lblAdd2Capt As System.Windows.Forms.Label
    Public WithEvents pnlAdd2 As System.Windows.Forms.Panel
    Public WithEvents cmdMed1 As System.Windows.Forms.Button
    ''' <summary>
    ''' Only suffixes 4 and 0 are declared here for this name pattern. Any reference to another
    ''' suffix would not compile against this class.
    ''' </summary>
    Public WithEvents txtMed_1_4 As System.Windows.Forms.TextBox
    Public WithEvents txtMed_1_0 As System.Windows.Forms.TextBox
End Class
