' Printer settings dialog with four numeric margin boxes, OK and Cancel, a button for the system
' print dialog and a test page. CallShow copies the current gPrinter settings into the form before
' showing it. OK reads the form back into gPrinter and saves it to the personal location, while
' Cancel and Escape only hide the form. The test page frames the printable area with a black
' rectangle and prints centred explanatory lines, so the gap between paper edge and rectangle
' shows the non-printable margin. mblnInitializeDone stays at its early value during construction
' and is passed to the Size and ClientSize setters.
Imports System.Windows.Forms
Imports System.Drawing.Printing

Friend Class frmPrinter
    Inherits System.Windows.Forms.Form
    Const meintForm As modForms.genuForm = modForms.genuForm.Printer

    Private mblnInitializeDone As Boolean
    Friend mTxtMarginR As clsTxtNum
    Friend mTxtMarginL As clsTxtNum
    Friend mTxtMarginT As clsTxtNum
    Friend mTxtMarginB As clsTxtNum

    Public Sub New()
        MyBase.New()

        'Dieser Aufruf ist für den Windows-Formular-Designer erforderlich.
        InitializeComponent()
        clsMonoProblem.InitializeComponent2(Me)

        ' All four margin boxes are wrapped with identical arguments, so a change to their limits
        ' or formatting has to be repeated on each of these lines.
        mTxtMarginR = New clsTxtNum(txtMarginR, True, True, True, 0, 5, 0.1, 1, 0.5, "", " ", True, 1, False)
        mTxtMarginL = New clsTxtNum(txtMarginL, True, True, True, 0, 5, 0.1, 1, 0.5, "", " ", True, 1, False)
        mTxtMarginT = New clsTxtNum(txtMarginT, True, True, True, 0, 5, 0.1, 1, 0.5, "", " ", True, 1, False)
        mTxtMarginB = New clsTxtNum(txtMarginB, True, True, True, 0, 5, 0.1, 1, 0.5, "", " ", True, 1, False)

        mblnInitializeDone = EarlyInitializeDone()

        Ty(Me, ToolTip1, genuForm.Printer, Ty("Drucker-Einstellungen§03018§"), clsUserInterface.menuResolveMode.FirstTime)

        gColors.NewColors(Me, genuForm.Printer, clsColors.menuResolveMode.FirstTime)

        ' StandardPrintController prints without the status dialog that the default controller
        ' shows while a job is spooled.
        pdoc.PrintController = New StandardPrintController

        ' Set last, so the size setters only see True once colours, texts and the print controller
        ' are in place.
        mblnInitializeDone = True
    End Sub

    Friend Sub CallShow()
        ' Loaded on every show, so values left in the boxes after a Cancel are replaced by the
        ' stored settings.
        OptionsSet()

        gfrmFrame.ShowWithCmdGen(Me, genuForm.Printer)
    End Sub

    Public Overloads Property Size() As System.Drawing.Size
        Get
            Return MyBase.Size
        End Get
        Set(ByVal Value As System.Drawing.Size)
            ' The helper runs before the base assignment, so it sees the new size while the form
            ' still has the old one.
            SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, genuForm.Printer, False)
            MyBase.Size = Value
        End Set
    End Property

    Public Overloads Property ClientSize() As System.Drawing.Size
        Get
            Return MyBase.ClientSize
        End Get
        Set(ByVal Value As System.Drawing.Size)
            SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, genuForm.Printer, False)
            MyBase.ClientSize = Value
        End Set
    End Property
    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        BTFActivated(Me, genuForm.Printer)
    End Sub

    Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        BTFShown(Me, genuForm.Printer)

        MousePointerDefault()


        gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)
    End Sub

    Private Sub Form_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Escape takes the same path as Cancel, and marking it handled stops further key
        ' processing.
        If e.KeyChar = Chr(Keys.Escape) Then
            cmdCancel_Click(cmdCancel, New System.EventArgs())
            e.Handled = True
        End If
    End Sub

    Private Sub Form_HelpButtonClicked(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.HelpButtonClicked
        gHelp.ShowHint(False, gWinOpt)
        ' Cancelling stops the default question-mark help cursor mode after the hint is shown.
        e.Cancel = True
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        HideForm()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' The form must be read into gPrinter before Save, or the previous values would be
        ' written.
        OptionsGet()
        gPrinter.Save(gInstallInfo, clsFile.menuLocation.Personal, gUser)
        HideForm()
    End Sub

    Private Sub cmdPrintDlg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintDlg.Click
        ' A fresh PrinterSettings object means the dialog opens on the default printer each time,
        ' and its result is not used here.
        gfrmFrame.dlgPrint.PrinterSettings = New System.Drawing.Printing.PrinterSettings
        gfrmFrame.dlgPrint.ShowDialog()
    End Sub
    Private Sub cmdTestPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTestPage.Click
        ' Print raises QueryPageSettings and then PrintPage for each page of the job.
        pdoc.Print()
    End Sub
    Private Sub RefreshOptions()
        DoNothingWith(Me)
    End Sub
    Private Sub HideForm()
        FormHide(Me, genuForm.Printer)
    End Sub

    Private Sub OptionsSet()
        gPrinter.SetToFrm(Me)
    End Sub
    Private Sub OptionsGet()
        gPrinter.GetFromFrm(Me)
    End Sub

    Private Sub pdoc_QueryPageSettings(ByVal sender As Object, ByVal e As System.Drawing.Printing.QueryPageSettingsEventArgs) Handles pdoc.QueryPageSettings
        ' Forces portrait for every page this document prints.
        e.PageSettings.Landscape = False
    End Sub

    Private Sub pdoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles pdoc.PrintPage
        Try
            gPrinter.OriginAtPrintableArea(e)
            Dim sngScaleX As Single
            ' The printable area size is multiplied by Dpi/100; at 600 dpi the factor is 6, so a
            ' width of 800 becomes 4800.
            sngScaleX = e.Graphics.DpiX / 100

            Dim sngScaleY As Single
            sngScaleY = e.Graphics.DpiY / 100

            Dim sngPaperWidth As Single
            sngPaperWidth = gPrinter.PrintableArea(e.PageSettings).Width
            Dim sngPaperHeight As Single
            sngPaperHeight = gPrinter.PrintableArea(e.PageSettings).Height
            If e.PageSettings.Landscape Then
                SwapSng(sngPaperWidth, sngPaperHeight)
            End If

            Dim intPaperWidth As Integer
            intPaperWidth = CInt(sngPaperWidth * sngScaleX)
            Dim intPaperHeight As Integer
            intPaperHeight = CInt(sngPaperHeight * sngScaleY)

            Dim sngBorderX As Single
            Dim sngBorderY As Single
            Dim penBlack As System.Drawing.Pen
            ' The border is 3 and the pen 6 in device units, converted back by the scale: at 600
            ' dpi the border is 0.5 and the pen 1. Zero dpi falls back to unscaled values instead
            ' of dividing by zero.
            If sngScaleX > 0 And sngScaleY > 0 Then
                sngBorderX = 3 / sngScaleX
                sngBorderY = 3 / sngScaleY
                penBlack = New System.Drawing.Pen(clsColors.PrintColorBlack, 6 / sngScaleX)
            Else
                sngBorderX = 3
                sngBorderY = 3
                penBlack = New System.Drawing.Pen(clsColors.PrintColorBlack, 6)
            End If
            ' The pen is centred on the outline, so a half-width equal to the border puts its
            ' outer edge exactly on the printable area's edge.
            e.Graphics.DrawRectangle(penBlack, sngBorderX, sngBorderY, sngPaperWidth - 2 * sngBorderX, sngPaperHeight - 2 * sngBorderY)
            penBlack.Dispose()

            Dim strLines() As String
            ' '#' marks line breaks inside the translated text.
            strLines = Split(Ty("Der nicht bedruckbare Bereich ist #der Abstand zwischen dem Rand des Papiers #und den Kanten des schwarzen Rechtecks.§03019§"), "#")

            Dim intPrintY As Integer
            ' Text starts a tenth of the way down the scaled height.
            intPrintY = CInt(intPaperHeight * 0.1)

            Dim txrLine As clsTextRenderer
            txrLine = New clsTextRenderer(sngScaleX, sngScaleY)
            txrLine.Font = NewSecureFont("Arial", 12, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
            Dim strLine As String
            For Each strLine In strLines
                txrLine.Text = strLine
                Dim intPrintX As Integer
                ' Integer division centres each line, and a line wider than the page gets a
                ' negative x.
                intPrintX = (intPaperWidth - txrLine.Width) \ 2
                txrLine.DrawText(e.Graphics, intPrintX, intPrintY, clsColors.PrintColorBlack)
                intPrintY = intPrintY + txrLine.Height
            Next

        Catch ex As System.Exception
            ' Any exception while drawing is reported, and the page is still closed below.
            ErrorMsg(genuErrorLevel.High, ex, "", Ty("Fehler{{error}} beim Drucken der Testseite§03020§"))
        End Try

        ' The test always prints exactly one page.
        e.HasMorePages = False
    End Sub
End Class
