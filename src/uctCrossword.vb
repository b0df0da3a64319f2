' Designer-generated partial class that declares the child controls and state fields of a Windows
' Forms user control. The controls include four text picture boxes, four vertical scroll bars and
' four word-count labels, each numbered 0 to 3. The control also has a crossword panel with a
' picture box, "to find" and "found" list boxes, direction buttons, a menu strip with font-size
' items, and an IME text box with a check box. Dispose releases the designer's component container
' before handing off to the base UserControl.
Option Strict On
Option Explicit On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class uctCrossword
    Inherits System.Windows.Forms.UserControl

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The components container stays Nothing when the designer added no non-visual components,
        ' so it is checked first. When disposing is False the call comes from finalization, and
        ' managed components are left alone.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base Dispose runs on every path, whether or not the components container existed.
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The ToolTip is declared without WithEvents, so no Handles clauses can be attached to it.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents picSpecialChar As System.Windows.Forms.PictureBox
    Public WithEvents vsbText_3 As System.Windows.Forms.VScrollBar
    Public WithEvents vsbText_2 As System.Windows.Forms.VScrollBar
    Public WithEvents vsbText_1 As System.Windows.Forms.VScrollBar
    Public WithEvents vsbText_0 As System.Windows.Forms.VScrollBar
    Public WithEvents picText_0 As System.Windows.Forms.PictureBox
    Public WithEvents picText_1 As System.Windows.Forms.PictureBox
    Public WithEvents picText_2 As System.Windows.Forms.PictureBox
    Public WithEvents picText_3 As System.Windows.Forms.PictureBox
    Public WithEvents lblWordsLeft_0 As System.Windows.Forms.Label
    Public WithEvents lblWordsLeft_1 As System.Windows.Forms.Label
    Public WithEvents lblWordsLeft_2 As System.Windows.Forms.Label
    Public WithEvents lblWordsLeft_3 As System.Windows.Forms.Label
    Public WithEvents pnlCrossword As System.Windows.Forms.Panel
    Public WithEvents cmdBackToSearch As System.Windows.Forms.Button
    Public WithEvents cmdAutoFind As System.Windows.Forms.Button
    Public WithEvents lstToFind As System.Windows.Forms.ListBox
    Public WithEvents lstFound As System.Windows.Forms.ListBox
    Public WithEvents lblToFind As System.Windows.Forms.Label
    Public WithEvents lblFound As System.Windows.Forms.Label
    Public WithEvents pnlSearchPuzzle As System.Windows.Forms.Panel
    Public WithEvents picCrossword As System.Windows.Forms.PictureBox
    Friend WithEvents mnsMain As System.Windows.Forms.MenuStrip
    Friend WithEvents mmuUnit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuCancel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuOptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuFont As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuText As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuMistakes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuFontSize_0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuFontSize_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents imlArrow As System.Windows.Forms.ImageList
    ''' <summary>
    ''' There are four direction buttons, while the image keys below cover eight arrow directions.
    ''' </summary>
    Friend WithEvents cmdDirec_0 As System.Windows.Forms.Button
    Friend WithEvents cmdDirec_1 As System.Windows.Forms.Button
    Friend WithEvents cmdDirec_2 As System.Windows.Forms.Button
    Friend WithEvents cmdDirec_3 As System.Windows.Forms.Button
    Friend WithEvents mmuFontSize_4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuFontSize_5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtIMEField As System.Windows.Forms.TextBox
    Friend WithEvents chkIMEField As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' This constant fixes which genuForm value this control stands for. Being Const, it cannot
    ''' change at run time.
    ''' </summary>
    Private Const meintForm As genuForm = genuForm.Crossword
    
    ''' <summary>
    ''' This flag starts as False, the Boolean default, until code sets it.
    ''' </summary>
    Private mblnInitializeDone As Boolean
    
    Private mAct As clsAct
    Private mVF As clsVF
    Private mUnitOpt As clsUnitOpt
    Private mAbfs As clsAbfs
    
    ''' <summary>
    ''' These eight key strings name one arrow bitmap each, up to left-up. A lookup by key in
    ''' imlArrow finds an image only if the stored key matches the string exactly.
    ''' </summary>
    Private Const mstrIMAGE_KEY_ARROW_UP As String = "ArrowUp.bmp"
    Private Const mstrIMAGE_KEY_ARROW_RIGHT_UP As String = "ArrowRightUp.bmp"
    Private Const mstrIMAGE_KEY_ARROW_RIGHT As String = "ArrowRight.bmp"
    Private Const mstrIMAGE_KEY_ARROW_RIGHT_DOWN As String = "ArrowRightDown.bmp"
    Private Const mstrIMAGE_KEY_ARROW_DOWN As String = "ArrowDown.bmp"
    Private Const mstrIMAGE_KEY_ARROW_LEFT_DOWN As String = "ArrowLeftDown.bmp"
    Private Const mstrIMAGE_KEY_ARROW_LEFT As String = "ArrowLeft.bmp"
    Private Const mstrIMAGE_KEY_ARROW_LEFT_UP As String = "ArrowLeftUp.bmp"
    Private mVP_PAINT_BORDER As clsVPPaintBorderArgs
       
    Private mHalfAnswer As clsHalf
    Private mVPAnswer As clsVP
    Private mSpecialChar As clsSpecialChar
    
    ''' <summary>
    ''' Until it is assigned, this field holds Date.MinValue, the Visual Basic default for Date.
    ''' </summary>
    Private mdtmPauseBeginDate As Date
    ''' <summary>
    ''' This flag and the other Boolean fields below it all start as False.
    ''' </summary>
    Private mblnChangingVsb As Boolean
    Private mblnChanging As Boolean
    
    ''' <summary>
    ''' These counts are Friend so other types in the assembly can read them. Because they are
    ''' Const, their values (6, 4 and 5) are compiled into each place that uses them.
    ''' </summary>
    Friend Const mintN_FONT_SIZE As Integer = 6
    Friend Const mintN_TEXT_POS As Integer = 4
    Friend Const mintN_TEXT_SIZE As Integer = 5
    
    Private mblnCalculating As Boolean
    Private mblnShowPositionBusy As Boolean
    
End Class
