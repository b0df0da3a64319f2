' Evaluates a finished training unit and shows the result. CallShow receives the activity, unit
' options and system group, collects per-entry evaluations into mAbfEvals, averages their mistakes
' and times, fills the two histogram diagrams and builds the entry list mEvalDir, which
' EvalDirShow draws in the order held by mintEvalDirInd. The two sliders re-run EvalDirCalc2 so
' that each entry's new value is recomputed from the chosen weights, and the header labels re-sort
' the list through clsCompareByCrit. EvalDirCalc1, EvalDirCalc2, CalcEvalDirPos and RefreshVsb
' must run in that order, because each reads what the one before filled in. cmdOK_Click, also
' reached by Enter and by closing the window, writes the new values into the user's train results
' and statistics, passes tutorial units on, and hides the form.
Imports VB = Microsoft.VisualBasic

Friend Class frmEvaluate
    Inherits System.Windows.Forms.Form

    Private Const meintForm As modForms.genuForm = genuForm.Evaluate
    ''' <summary>
    ''' Holds EarlyInitializeDone's result during construction. The Size and ClientSize setters pass
    ''' it on, and the slider and scrollbar handlers ignore events until it is True.
    ''' </summary>
    Private mblnInitializeDone As Boolean
    Private mAct As clsAct
    Private mVF As clsVF
    Private mUnitOpt As clsUnitOpt
    Private mSysGroup As clsSysGroup
    ''' <summary>
    ''' Moment CallShow was called. cmdOK_Click stamps FirstLearned and LastLearned with it, and the
    ''' clipboard export prints it as the end of the unit.
    ''' </summary>
    Private mdtmEvaluateCalled As DateTime
    ''' <summary>
    ''' Shared by list drawing and by caption setup in EvalDirCalc1. Its Font is switched between
    ''' the regular and the styled list font while a row is drawn.
    ''' </summary>
    Private mTextRenderer As New clsTextRenderer(1.0!, 1.0!)
    Private mAbfEvals As New clsAbfEvals
    ''' <summary>
    ''' One row per evaluated entry, one-based. Row i and mAbfEvals.mAbfEval(i) describe the same
    ''' entry; EvalDirShow and the mouse handlers rely on this when they read the VocID from
    ''' mAbfEvals.
    ''' </summary>
    Private mEvalDir() As clsEvalDir
    ''' <summary>
    ''' mintNEvalDir is the number of rows in use. mintMEvalDir is the allocated upper bound, which
    ''' EvalDirCalc1 only ever raises.
    ''' </summary>
    Private mintNEvalDir As Integer
    Private mintMEvalDir As Integer
    Private mblnHalfMistakes As Boolean
    ''' <summary>
    ''' Counts learned entries whose averaged mistake figure is zero; CallShow recounts it for each
    ''' unit.
    ''' </summary>
    Private mintNNoMis As Integer
    ''' <summary>
    ''' 1.2 times the population standard deviation of the learned entries' times, computed in
    ''' CallShow. CalcAbfSumResult divides each entry's distance from the average time by it, and a
    ''' value of 0 switches to a flat half time penalty.
    ''' </summary>
    Private mdblTimeStw As Double
    ''' <summary>
    ''' Average per diagram: index 0 holds mistakes and index 1 holds time. After CallShow caps it
    ''' at the diagram's X maximum, it is drawn as the average mark and also serves as the reference
    ''' time in CalcAbfSumResult.
    ''' </summary>
    Private msngAvVal(1) As Single
    ''' <summary>
    ''' Whether each diagram is shown for the training type. It also decides which stat columns
    ''' appear, and CalcAbfSumResult halves the time weight when the mistakes diagram is hidden.
    ''' </summary>
    Private mblnShowDia(1) As Boolean
    ''' <summary>
    ''' Indexed by menuStatCol values 0 to 5; decides which statistic columns are drawn, labelled
    ''' and exported to the clipboard.
    ''' </summary>
    Private mblnShowStatCol(6) As Boolean
    ''' <summary>
    ''' Display order: position i holds the index into mEvalDir of the row shown i-th. Sorting
    ''' permutes only this array, so mEvalDir and mAbfEvals keep matching indices.
    ''' </summary>
    Private mintEvalDirInd() As Integer
    ''' <summary>
    ''' Total height of all visible rows. CalcEvalDirPos sets it, and RefreshVsb uses it to count
    ''' scroll positions.
    ''' </summary>
    Private mintEvalDirHeight_Px As Integer
    Private mblnEvalDirMade As Boolean
    ''' <summary>
    ''' Re-entrancy guard around EvalDirShow. vsbEvalDir_ValueChanged also skips its repaint while
    ''' the guard is set, because EvalDirShow itself changes the scrollbar.
    ''' </summary>
    Private mblnShowEvalDirRunning As Boolean
    ''' <summary>
    ''' mEvalDir indices of the rows drawn in the last paint, from index 1 up to mshoNEDIcon. The
    ''' mouse handlers hit-test only these rows.
    ''' </summary>
    Private mintEDIconNr() As Integer
    Private mshoNEDIcon As Short
    ''' <summary>
    ''' Position of the hover underline last drawn. A Y of 0 means none is drawn, so the handlers
    ''' know whether an old line must be erased first.
    ''' </summary>
    Private mintLastLineX_Px As Integer
    Private mintLastLineY_Px As Integer
    ''' <summary>
    ''' Pixel layout of the list columns. Every EvalDirShow recomputes it, and the mouse handlers
    ''' reuse it for hit-testing.
    ''' </summary>
    Private mintColsLeft_Px As Integer
    Private mintDirWidth_Px As Integer
    Private mintDirLeft_Px As Integer
    Private mintCaptWidth_Px As Integer
    Private mintColsRight_Px As Integer
    Private mintBookLeft_Px As Integer
    Private mintVocIDLeft_Px As Integer
    Private mintVocIDWidth_Px As Integer
    Private mintBookWidth_Px As Integer
    ''' <summary>
    ''' Set while code changes vsbEvalDir, so that vsbEvalDir_ValueChanged does not reset the hover
    ''' line and repaint.
    ''' </summary>
    Private mblnChangingVsb As Boolean
    ''' <summary>
    ''' Raised around SetTab calls that code makes, as opposed to tab changes made by the user.
    ''' </summary>
    Private mblnChangingTab As Boolean
    ''' <summary>
    ''' Amount each entry adds to its diagram column: 1 for mistakes and 100 for time. Column
    ''' heights are divided by it again when the Y scale is chosen, and it is passed to
    ''' clsDia.Paint.
    ''' </summary>
    Private mintDiaUnit(1) As Integer
    ''' <summary>
    ''' The gap between the two caption columns.
    ''' </summary>
    Private Const mintCAPT_GAP_PX As Integer = 10
    ''' <summary>
    ''' Number of statistic columns, matching menuStatCol and the lblColumn array.
    ''' </summary>
    Private Const mintM_COLS As Integer = 6

    ''' <summary>
    ''' Order of the statistic columns. Its values index mblnShowStatCol and lblColumn and are
    ''' passed to EvalDirShowColText.
    ''' </summary>
    Private Enum menuStatCol
        Mis
        Time
        CurValue
        OldValue
        NewValue
        Tut
    End Enum

    ''' <summary>
    ''' The non-negative values equal those of menuStatCol, so lblColumn_Click can cast a column
    ''' index straight into a criterion. The negative values are the fixed list columns: VocID,
    ''' bookmark and the two languages.
    ''' </summary>
    Private Enum menuSortCrit
        ByVocID = -4
        ByBook = -3
        ByLang2 = -2
        ByLang1 = -1
        ByMis
        ByTime
        ByCurValue
        ByOldValue
        ByNewValue
        ByOldAndNewTutBox
    End Enum

    ''' <summary>
    ''' Orders two rows by one criterion. Rows that tie keep the order they had before this sort
    ''' began, taken from mintLastInd, so sorting by a second column keeps the first one as the
    ''' secondary order.
    ''' </summary>
    Private Class clsCompareByCrit
        Implements IComparer(Of clsEvalDir)

        Friend meintCrit As menuSortCrit
        Friend mCompareInfo As clsCompareInfo
        Friend mblnDescending As Boolean

        Friend Sub New(ByVal veintCrit As menuSortCrit, _
                       ByVal vblnDescending As Boolean, _
                       ByVal vCompareInfo As clsCompareInfo)

            Me.meintCrit = veintCrit
            Me.mblnDescending = vblnDescending
            Me.mCompareInfo = vCompareInfo

        End Sub

        Public Function Compare(ByVal x As clsEvalDir, ByVal y As clsEvalDir) As Integer _
                        Implements IComparer(Of clsEvalDir).Compare

            Dim intCompare As Integer

            ' Tie result taken from the previous positions. For example, x.mintLastInd 3 and
            ' y.mintLastInd 7 give -1, so x stays ahead of y. The criterion below overwrites this
            ' only when the two rows differ.
            If x.mintLastInd < y.mintLastInd Then
                intCompare = -1
            Else
                intCompare = 1
            End If

            Select Case meintCrit

                Case menuSortCrit.ByVocID

                    If x.mintVocID < y.mintVocID Then
                        intCompare = -1
                    ElseIf x.mintVocID > y.mintVocID Then
                        intCompare = 1
                    Else
                        'keep last sort order
                    End If

                Case menuSortCrit.ByBook

                    ' Bookmarked rows come first in ascending order.
                    If x.mblnBookmark And Not y.mblnBookmark Then
                        intCompare = -1
                    ElseIf Not x.mblnBookmark And y.mblnBookmark Then
                        intCompare = 1
                    Else
                        'keep last sort order
                    End If

                Case menuSortCrit.ByLang2

                    ' The caption comparison goes through the language's clsCompareInfo, set up by
                    ' EvalDirSort. Results -1 and 1 decide, and 0 keeps the tie order.
                    Select Case mCompareInfo.Compare(x.mCapt(2).FullText, y.mCapt(2).FullText)
                        Case -1 : intCompare = -1
                        Case 1 : intCompare = 1
                        Case 0 'keep last sort order
                    End Select

                Case menuSortCrit.ByLang1

                    Select Case mCompareInfo.Compare(x.mCapt(1).FullText, y.mCapt(1).FullText)
                        Case -1 : intCompare = -1
                        Case 1 : intCompare = 1
                        Case 0 'keep last sort order
                    End Select

                Case menuSortCrit.ByMis

                    If x.mintMis < y.mintMis Then
                        intCompare = -1
                    ElseIf x.mintMis > y.mintMis Then
                        intCompare = 1
                    Else
                        'keep last sort order
                    End If

                Case menuSortCrit.ByTime

                    If x.mintTime < y.mintTime Then
                        intCompare = -1
                    ElseIf x.mintTime > y.mintTime Then
                        intCompare = 1
                    Else
                        'keep last sort order
                    End If

                Case menuSortCrit.ByCurValue

                    If x.mintCurValue < y.mintCurValue Then
                        intCompare = -1
                    ElseIf x.mintCurValue > y.mintCurValue Then
                        intCompare = 1
                    Else
                        'keep last sort order
                    End If

                Case menuSortCrit.ByOldValue

                    If x.mintOldValue < y.mintOldValue Then
                        intCompare = -1
                    ElseIf x.mintOldValue > y.mintOldValue Then
                        intCompare = 1
                    Else
                        'keep last sort order
                    End If

                Case menuSortCrit.ByNewValue

                    If x.mintNewValue < y.mintNewValue Then
                        intCompare = -1
                    ElseIf x.mintNewValue > y.mintNewValue Then
                        intCompare = 1
                    Else
                        'keep last sort order
                    End If

                ' Orders by the old tutorial box first and uses the new box only when the old
                ' boxes are equal.
                Case menuSortCrit.ByOldAndNewTutBox

                    If x.mshoOldTutBox < y.mshoOldTutBox Then
                        intCompare = -1
                    ElseIf x.mshoOldTutBox > y.mshoOldTutBox Then
                        intCompare = 1
                    ElseIf x.mshoNewTutBox < y.mshoNewTutBox Then
                        intCompare = -1
                    ElseIf x.mshoNewTutBox > y.mshoNewTutBox Then
                        intCompare = 1
                    Else
                        'keep last sort order
                    End If

            End Select

            ' Descending negates the whole result, so tied rows also come out in reverse of their
            ' previous order.
            If mblnDescending Then
                Return -intCompare
            Else
                Return intCompare
            End If

        End Function

    End Class


    ''' <summary>
    ''' Criterion and direction of the last sort; clicking the same header again reverses the
    ''' direction.
    ''' </summary>
    Private meintEvalDirSortCritLast As menuSortCrit
    Private mblnEvalDirSortDownLast As Boolean
#Region " / **** Richtersystem-Kram **** / "
    ''' <summary>
    ''' Style of the list rows, copied from the entry style in the constructor.
    ''' </summary>
    Private mDirStyle As New clsDirStyle(Nothing)

#End Region

#Region " / **** Diagramme **** / "

    Private Const mshoDIA_MIS As Short = 0
    Private Const mshoDIA_TIME As Short = 1


    ' / **** Diagramm **** / 

    Private mDia(1) As clsDia
    ' / **** Skalen für Diagramm **** / 

    Private mDiaSkals(1) As clsDiaSkals
    ' / **** Sind Diagramme angezeigt? **** / 

    Private blnDiagramShow(1) As Boolean
    ''' <summary>
    ''' Control arrays filled in the constructor from the designer controls; lblLang uses only
    ''' indices 1 and 2.
    ''' </summary>
    Friend lblAxis(1) As Label
    Friend lblDiagram(1) As Label
    Friend picDiagram(1) As PictureBox
    Friend lblColumn(5) As Label
    Friend lblLang(2) As Label
#End Region

    ' / -------------------------------- **** Code **** ----------------------------------------- / 


    ' / --------------------------------- **** Init **** --------------------------------------- / 
    Public Sub New()
        ' Builds the control arrays, diagram objects, fixed texts, colors and tooltips once;
        ' CallShow fills in the content for each unit later.
        MyBase.New()
        InitializeComponent()
        clsMonoProblem.InitializeComponent2(Me)

        lblAxis(0) = lblAxis_0
        lblAxis(1) = lblAxis_1
        lblDiagram(0) = lblDiagram_0
        lblDiagram(1) = lblDiagram_1
        picDiagram(0) = picDiagram_0
        picDiagram(1) = picDiagram_1
        lblColumn(0) = lblColumn_0
        lblColumn(1) = lblColumn_1
        lblColumn(2) = lblColumn_2
        lblColumn(3) = lblColumn_3
        lblColumn(4) = lblColumn_4
        lblColumn(5) = lblColumn_5
        lblLang(1) = lblLang_1
        lblLang(2) = lblLang_2


        ' The flag takes EarlyInitializeDone's result for the rest of construction. It is forced
        ' to True at the end, once the diagrams and list style exist.
        mblnInitializeDone = EarlyInitializeDone()

        ' Index 0 is the mistakes diagram and index 1 the time diagram, matching mshoDIA_MIS and
        ' mshoDIA_TIME.
        mDiaSkals(mshoDIA_MIS) = New clsDiaSkals(clsDia.menuType.Mis)
        mDiaSkals(mshoDIA_TIME) = New clsDiaSkals(clsDia.menuType.Time)
        mDia(mshoDIA_MIS) = New clsDia(clsDia.menuType.Mis)
        mDia(mshoDIA_TIME) = New clsDia(clsDia.menuType.Time)
        Ty(Me, ToolTip1, genuForm.Evaluate, Ty("Auswertung des V+trainings§01158§"), clsUserInterface.menuResolveMode.FirstTime)
        ' Room for 21 drawn-row entries; EvalDirShow grows the array when more rows fit on screen.
        ReDim mintEDIconNr(20)

        ToolTip1.SetToolTip(picDiagram(0), Ty("Diese Grafik fasst zusammen, wie viele Fehler Sie beim Trainieren der V+n{{vocabulary}} gemacht haben.§01159§"))
        ToolTip1.SetToolTip(picDiagram(1), Ty("Diese Grafik fasst zusammen, wie lange Sie die V+n{{vocabulary}} während der Lektion bearbeitet haben.§01160§"))
        ToolTip1.SetToolTip(lblAxis(0), Ty("Diese Grafik fasst zusammen, wie viele Fehler Sie beim Training gemacht haben.§01161§") & " " & Ty("Ein Balken bei 20%, der '12 V+einträge hoch' ist, zeigt z.B. an, dass Sie 12 der trainierten V+einträge zu 20% falsch beantwortet haben.§01162§"))

        lblInfoConnect.Text = Ty("Ein Fehler wird jedes Mal gezählt, wenn Sie einen Eintrag entweder falsch oder gar nicht verbunden haben oder wenn Sie auf 'Vorsagen' geklickt haben.§01163§")
        lblInfoMemo.Text = Ty("Je häufiger Sie eine Karte mit einer falschen Karte umgedreht haben, obwohl die richtige Karte bereits bekannt war, desto mehr Fehler erhalten Sie für dieses Kartenpaar.§01164§")
        lblInfoSearchPuzzle.Text = Ty("Jeder fehlende, überzählige oder falsche Buchstabe in den von Ihnen markierten Wörtern zählt als ein Fehler. Bei vorgesagten Wörtern ist die Fehlerzahl gleich der Buchstabenzahl.§01165§")
        lblInfoCrossword.Text = Ty("Nur vollständig eingetragene Wörter werden gewertet. Jeder falsche oder vorgesagte Buchstabe zählt als ein Fehler.§01166§")

        gColors.NewColors(Me, genuForm.Evaluate, clsColors.menuResolveMode.FirstTime)

        Icon = gfrmFrame.Icon
        Call clsHelp.SetHintImg(Me, picHint)
        mblnChangingTab = True
        SetTab(tabEval, 0)
        mblnChangingTab = False
        mblnEvalDirMade = False

        Dim shoCDia As Short
        ' Each diagram and its scale set take colors and size from their picture box; CallShow
        ' measures them again for each unit.
        For shoCDia = 0 To 1
            picDiagram(shoCDia).BackColor = gColors(clsColors.menuType.DiaBg)
            picDiagram(shoCDia).ForeColor = gColors(clsColors.menuType.DiaCoor)
            mDiaSkals(shoCDia).GetSize(picDiagram(shoCDia))
            mDia(shoCDia).GetSize(picDiagram(shoCDia))
        Next

        ' One per entry for mistakes and 100 per entry for time (see mintDiaUnit).
        mintDiaUnit(0) = 1
        mintDiaUnit(1) = 100

        ' Copy of the entry style with no inset, so the VocID column starts at the left edge.
        ' msngSizeUse starts at the base size, and EvalDirCalc1 adjusts it by the list size
        ' option.
        mDirStyle.CopyFrom(gDirStyles.mDirStyleEntry)
        mDirStyle.mintInset = 0
        mDirStyle.msngSizeUse = mDirStyle.msngSize

        mblnInitializeDone = True

    End Sub


    ''' <summary>
    ''' Fills the form for one finished unit and shows it. All results are computed inside the Try.
    ''' If anything fails, an error message appears and the form is still shown with whatever was
    ''' filled in before the failure.
    ''' </summary>
    Friend Sub CallShow(ByVal vAct As clsAct, ByVal vUnitOpt As clsUnitOpt, ByVal vSysGroup As clsSysGroup)
        Dim shoCDia As Short
        Dim dblTime As Double
        Dim Q As Double
        Dim R As Double
        Dim intI As Integer
        Dim intJ As Integer
        Dim T As Integer
        Dim X As Integer
        Dim intNAvail As Integer
        Dim X1 As Integer
        Dim shoCLang As Short
        Dim AbfEval As clsAbfEval

        mAct = vAct
        mVF = vAct.mVF

        mUnitOpt = vUnitOpt
        mSysGroup = vSysGroup

        mdtmEvaluateCalled = Now

        ' The row count and the made flag are reset first, so paint and layout events that arrive
        ' before EvalDirCalc1 finishes see an empty list.
        mintNEvalDir = 0
        mblnEvalDirMade = False
        mblnChangingTab = True

        ' The tab pages are rebuilt on each call; the detailed page is added only when
        ' gShow.Eval_Detailed is set.
        With tabEval.TabPages
            .Clear()
            .Add(tpgGeneral)

            If (gShow.Eval_Detailed) Then .Add(tpgDetailed)


        End With

        SetTab(tabEval, 0)
        pnlSettings.Visible = gShow.Eval_Settings
        mblnChangingTab = False

        Try
            MousePointerHourglass()

            lblLearned.Text = ""
            lblPoints.Text = ""

            ' Both diagrams are hidden until their values are computed further down; DiaShow draws
            ' nothing while blnDiagramShow is False.
            blnDiagramShow(0) = False
            picDiagram(0).Invalidate()
            blnDiagramShow(1) = False
            picDiagram(1).Invalidate()

            ' Window options are applied per training type; OptionsGet in cmdOK_Click stores them
            ' back under the same type.
            OptionsSet()

            gStatus.Show(mAct, gUser)

            ' Window title, heading and count caption depend on the training type; types not
            ' listed use the general texts.
            Select Case mUnitOpt.meintTrainType

                Case genuTT.Memo

                    SetFrmTitle(Me, genuForm.Evaluate, Ty("Auswertung des Memo-Spiels§01167§"))
                    lblTitle.Text = Ty("Auswertung des Memo-Spiels§01168§")
                    lblLearnedCapt.Text = Ty("Anzahl der gefundenen V+einträge:§01169§")

                Case genuTT.Search

                    SetFrmTitle(Me, genuForm.Evaluate, Ty("Auswertung des Suchrätsels§01170§"))
                    lblTitle.Text = Ty("Auswertung des Suchrätsels§01171§")
                    lblLearnedCapt.Text = Ty("Anzahl der gefundenen V+einträge:§01172§")

                Case genuTT.Cross

                    SetFrmTitle(Me, genuForm.Evaluate, Ty("Auswertung des Kreuzworträtsels§01173§"))
                    lblTitle.Text = Ty("Auswertung des Kreuzworträtsels§01174§")
                    lblLearnedCapt.Text = Ty("Anzahl der eingetragenen V+einträge:§01175§")

                Case genuTT.Connect

                    SetFrmTitle(Me, genuForm.Evaluate, Ty("Auswertung V+einträge zuordnen§01176§"))
                    lblTitle.Text = Ty("Auswertung des V+trainings§01177§")
                    lblLearnedCapt.Text = Ty("Anzahl der gelernten V+einträge:§01178§")

                Case genuTT.View, genuTT.Super

                    SetFrmTitle(Me, genuForm.Evaluate, Ty("Auswertung V+n{{vocabulary}} ansehen§01179§"))
                    lblTitle.Text = Ty("Auswertung des V+trainings§01180§")
                    lblLearnedCapt.Text = Ty("Anzahl der trainierten V+einträge:§01181§")

                Case Else

                    SetFrmTitle(Me, genuForm.Evaluate, Ty("Auswertung des V+trainings§01182§"))
                    lblTitle.Text = Ty("Auswertung des V+trainings§01183§")
                    lblLearnedCapt.Text = Ty("Anzahl der trainierten V+einträge:§01184§")
            End Select

            intI = lblMisAvgCapt.Top - lblLearnedCapt.Top

            ' View has no mistakes figure, so its average is hidden and the time average moves
            ' into that place. The time diagram below then follows it.
            Select Case mUnitOpt.meintTrainType
                Case genuTT.View
                    lblMisAvgCapt.Visible = False
                    lblMisAvg.Visible = False
                    lblMisAvgPerc.Visible = False
                    lblTimeAvgCapt.Left = lblMisAvgCapt.Left
                    lblTimeAvg.Left = lblMisAvg.Left
                Case Else
                    lblMisAvgCapt.Visible = True
                    lblMisAvg.Visible = True
                    lblMisAvgPerc.Visible = True
                    lblTimeAvgCapt.Left = lblPointsCapt.Left
                    lblTimeAvg.Left = lblPoints.Left
            End Select


            Select Case mUnitOpt.meintTrainType
                Case genuTT.View, genuTT.Super
                    lblTimeAvgCapt.Text = Ty("Durchschnittliche Ansichtszeit in Sek.:§01185§")
                    lblDiagram(mshoDIA_TIME).Text = Ty("Ansichtszeit§01186§")
                    Call ToolTip1.SetToolTip(lblColumn(1), Ty("Trainingszeit, die in der Lektion auf diesen V+eintrag verwendet wurde (in Sekunden) [Klick = sortieren]§01187§"))

                Case Else
                    lblTimeAvgCapt.Text = Ty("Durchschnittliche Beantwortungszeit in Sek.:§01188§")
                    lblDiagram(mshoDIA_TIME).Text = Ty("Beantwortungszeit§01189§")
                    Call ToolTip1.SetToolTip(lblColumn(1), Ty("Beantwortungszeit, die Sie bis zum Anzeigen der Lösung durchschnittlich benötigt haben (in Sekunden) [Klick = sortieren]§01190§"))

            End Select


            ' The time diagram, its title and its axis label are aligned with the time-average
            ' caption, wherever the previous step placed it.
            lblDiagram(1).Left = lblTimeAvgCapt.Left
            picDiagram(1).Left = lblTimeAvgCapt.Left
            lblAxis(1).Left = lblTimeAvgCapt.Left


            ' At most one explanation label is visible: one each for the three puzzle types and
            ' Connect, none for the other types.
            lblInfoCrossword.Visible = (mUnitOpt.meintTrainType = genuTT.Cross)
            lblInfoSearchPuzzle.Visible = (mUnitOpt.meintTrainType = genuTT.Search)
            lblInfoMemo.Visible = (mUnitOpt.meintTrainType = genuTT.Memo)
            lblInfoConnect.Visible = (mUnitOpt.meintTrainType = genuTT.Connect)

            ' View shows only time, the three puzzle types show only mistakes, and all other types
            ' show both.
            Select Case mUnitOpt.meintTrainType

                Case genuTT.View

                    mblnShowDia(mshoDIA_MIS) = False
                    mblnShowDia(mshoDIA_TIME) = True

                Case genuTT.Super, genuTT.Train, genuTT.Connect, _
                     genuTT.Dictation, genuTT.MChoice, genuTT.Speak

                    mblnShowDia(mshoDIA_MIS) = True
                    mblnShowDia(mshoDIA_TIME) = True

                Case genuTT.Memo, genuTT.Search, genuTT.Cross

                    mblnShowDia(mshoDIA_MIS) = True
                    mblnShowDia(mshoDIA_TIME) = False

                Case Else

                    mblnShowDia(mshoDIA_MIS) = True
                    mblnShowDia(mshoDIA_TIME) = True
            End Select

            For shoCDia = 0 To 1
                lblDiagram(shoCDia).Visible = mblnShowDia(shoCDia)
                picDiagram(shoCDia).Visible = mblnShowDia(shoCDia)
                lblAxis(shoCDia).Visible = mblnShowDia(shoCDia)
            Next

            chkTutSelRepeat.Visible = (mUnitOpt.mblnThisIsTutUnit)
            SetChk(chkTutSelRepeat, False)

            ' The mistake and time columns follow the diagrams; the tutorial column exists only in
            ' tutorial units.
            mblnShowStatCol(menuStatCol.Mis) = mblnShowDia(mshoDIA_MIS)
            mblnShowStatCol(menuStatCol.Time) = mblnShowDia(mshoDIA_TIME)
            mblnShowStatCol(menuStatCol.CurValue) = True
            mblnShowStatCol(menuStatCol.OldValue) = True
            mblnShowStatCol(menuStatCol.NewValue) = True
            mblnShowStatCol(menuStatCol.Tut) = mUnitOpt.mblnThisIsTutUnit

            ' Without any learned entry the unit's total time is zeroed. The total is later used
            ' for the puzzle types' average and is passed to the statistics in cmdOK_Click.
            If mUnitOpt.mintLearned < 1 Then mUnitOpt.mintTimeSum = 0

            ' One evaluation per entry, read from the unit's query records and the system group.
            mAbfEvals.GetFromAbf(mUnitOpt.mAbfs, mSysGroup)

            For intI = 1 To mAbfEvals.mintNAbfEval
                With mAbfEvals.mAbfEval(intI)
                    ' Time sum per query, rounded half up: a sum of 751 over 2 queries gives
                    ' Int(375.5 + 0.5) = 376.
                    If .mintNAbf > 0 Then .mintTime = Int(.mintTime / .mintNAbf + 0.5)
                End With
            Next

            For intI = 1 To mAbfEvals.mintNAbfEval
                With mAbfEvals.mAbfEval(intI)
                    ' With more than one try, the mistake figure is averaged per try, so 150 over
                    ' 3 tries gives 50. The query types also average their time per try, while
                    ' View and Super keep the time. An entry with no try counts as having no
                    ' mistakes.
                    Select Case .mintTry
                        Case Is <= 0
                            .mintMis = 0
                        Case 1
                            'keep mintMis and mintTime of abf
                        Case Else
                            .mintMis = .mintMis / .mintTry
                            Select Case mUnitOpt.meintTrainType
                                Case genuTT.View, genuTT.Super
                                    'keep mintTime of abf
                                Case genuTT.Train, genuTT.Connect, genuTT.Dictation, genuTT.MChoice, genuTT.Speak
                                    .mintTime = .mintTime / .mintTry
                            End Select
                    End Select
                End With
            Next


            ' The learned count is recounted from the evaluations, replacing whatever value the
            ' unit held.
            mUnitOpt.mintLearned = 0
            mintNNoMis = 0
            For intI = 1 To mAbfEvals.mintNAbfEval
                With mAbfEvals.mAbfEval(intI)
                    If .mblnLearned Then
                        mUnitOpt.mintLearned = mUnitOpt.mintLearned + 1
                        If .mintMis = 0 Then mintNNoMis = mintNNoMis + 1
                    End If
                End With
            Next

            ' The label shows the real count. Afterwards the count is raised to at least 1, so the
            ' averages and the spread below never divide by zero.
            lblLearned.Text = CultStr(mUnitOpt.mintLearned, True)
            If mUnitOpt.mintLearned < 1 Then mUnitOpt.mintLearned = 1

            ' / * * * Diagramme vorbereiten * * * / 

            For shoCDia = 0 To 1
                ' The scale candidates lose the previous unit's temporary values. Each diagram's
                ' origin is placed at 15 percent of the box width and 82 percent of its height.
                mDiaSkals(shoCDia).ClearTempValues()
                mDiaSkals(shoCDia).GetSize(picDiagram(shoCDia))

                mDia(shoCDia).GetSize(picDiagram(shoCDia))
                mDia(shoCDia).mintOffsetX = 0.15 * picDiagram(shoCDia).ClientRectangle.Width
                mDia(shoCDia).mintOffsetY = 0.82 * picDiagram(shoCDia).ClientRectangle.Height
            Next

            ' / **** X-Achse Fehlerquotient von 0-100 Prozent **** / 

            lblPoints.Text = CultStr(mUnitOpt.mintPoints, True)
            ' Mistakes axis: -5 to 105 percent over 85 percent of the box width, with ticks every
            ' 10 and numbers every 20. Each blur margin is 4 of the 110 axis units converted to
            ' pixels; for example, a 440 px axis gives 16 px.
            With mDia(mshoDIA_MIS).mDiaSkalX
                .mintWidth_Px = 0.85 * picDiagram(mshoDIA_MIS).ClientRectangle.Width
                .msngMin = -5 : .msngMax = 105
                .mintBlurLeft_Px = mDia(mshoDIA_MIS).mDiaSkalX.mintWidth_Px * 4 / 110
                .mintBlurRight_Px = -mDia(mshoDIA_MIS).mDiaSkalX.mintWidth_Px * 4 / 110
                .msngSkal1 = 0 : .msngSkalDif = 10
                .msngNum1 = 0 : .msngNumDif = 20
            End With
            mDia(mshoDIA_MIS).mDiaSkalX.CalcUnitsPerPix()

            ' Each candidate time X scale will count the learned entries whose time lies beyond
            ' its maximum.
            For X = 1 To mDiaSkals(mshoDIA_TIME).mintNDiaX
                mDiaSkals(mshoDIA_TIME).mDiaX(X).mintOverflow = 0
            Next X

            msngAvVal(1) = 0 '  Zeit
            msngAvVal(0) = 0 '  Miss

            Q = 0
            R = 0
            For intI = 1 To mAbfEvals.mintNAbfEval
                AbfEval = mAbfEvals.mAbfEval(intI)

                With AbfEval
                    If .mblnLearned Then

                        For X = 1 To mDiaSkals(mshoDIA_TIME).mintNDiaX
                            If .mintTime > mDiaSkals(mshoDIA_TIME).mDiaX(X).msngMax _
                                Then mDiaSkals(mshoDIA_TIME).mDiaX(X).mintOverflow = mDiaSkals(mshoDIA_TIME).mDiaX(X).mintOverflow + 1
                        Next X

                        ' Sums for the averages. Q and R collect the sum of squares and the sum of
                        ' times for the spread.
                        msngAvVal(1) = msngAvVal(1) + .mintTime

                        msngAvVal(0) = msngAvVal(0) + .mintMis
                        dblTime = .mintTime
                        Q = Q + dblTime * dblTime
                        R = R + dblTime
                    End If
                End With

            Next intI
            ' Population spread times 1.2. Times 100 and 300 give Q = 100000 and R = 400, so
            ' sqrt((2*100000 - 160000) / 4) = 100 and mdblTimeStw = 120.
            mdblTimeStw = Math.Sqrt((mUnitOpt.mintLearned * Q - R * R) / (mUnitOpt.mintLearned * mUnitOpt.mintLearned)) * 1.2

            ' Takes the first candidate time scale that no learned entry overflows (the limit
            ' mintLearned * 0 is 0). When every candidate overflows, it takes the last one.
            X1 = 0
            Do
                X1 = X1 + 1
            Loop Until mDiaSkals(mshoDIA_TIME).mDiaX(X1).mintOverflow <= mUnitOpt.mintLearned * 0 Or X1 = mDiaSkals(mshoDIA_TIME).mintNDiaX
            mDia(mshoDIA_TIME).mDiaSkalX.CopyFrom(mDiaSkals(mshoDIA_TIME).mDiaX(X1))

            ' The three puzzle types use the unit's total time instead; the division below turns
            ' it into time per learned entry.
            Select Case mUnitOpt.meintTrainType
                Case genuTT.Search, genuTT.Memo, genuTT.Cross
                    msngAvVal(mshoDIA_TIME) = mUnitOpt.mintTimeSum
            End Select

            If mUnitOpt.mintLearned > 0 Then
                msngAvVal(0) = msngAvVal(0) / mUnitOpt.mintLearned
                msngAvVal(1) = msngAvVal(1) / mUnitOpt.mintLearned
            Else
                msngAvVal(0) = 0
                msngAvVal(1) = 0
            End If

            ' Mistakes are truncated to one decimal, so 12.37 shows as 12.3. Time is kept in
            ' hundredths of a second, so an average of 1234 shows as 12.34.
            lblMisAvg.Text = CultStr(Int(msngAvVal(0) * 10) / 10)
            lblTimeAvg.Text = CultStr(Int(msngAvVal(1)) / 100)

            For shoCDia = 0 To 1
                ' The average mark and every learned entry's value are capped at the axis maximum.
                ' The capped values stay in mAbfEvals, so the list rows and CalcAbfSumResult see
                ' them too.
                If msngAvVal(shoCDia) > mDia(shoCDia).mDiaSkalX.msngMax Then msngAvVal(shoCDia) = mDia(shoCDia).mDiaSkalX.msngMax

                For intI = 1 To mAbfEvals.mintNAbfEval
                    AbfEval = mAbfEvals.mAbfEval(intI)
                    With AbfEval
                        If .mblnLearned Then
                            Select Case shoCDia
                                Case 0
                                    .mintMis = MinInt(.mintMis, mDia(0).mDiaSkalX.msngMax)
                                Case 1
                                    .mintTime = MinInt(.mintTime, mDia(1).mDiaSkalX.msngMax)
                            End Select
                        End If
                    End With
                Next

                mDia(shoCDia).ClearValues()

                For intI = 1 To mAbfEvals.mintNAbfEval
                    AbfEval = mAbfEvals.mAbfEval(intI)
                    With AbfEval
                        If .mblnLearned Then
                            Select Case shoCDia
                                Case 0
                                    ' Mistakes fall into 10-percent bins before they are mapped to
                                    ' a pixel: 37 becomes 10*Int(4.2) = 40, which is 45 units
                                    ' right of the -5 origin, divided by units per pixel. Time
                                    ' maps directly. X is an integer, so the pixel position is
                                    ' rounded.
                                    X = (10 * Int((.mintMis + 5) / 10) - mDia(shoCDia _
                                        ).mDiaSkalX.msngMin) / mDia(shoCDia).mDiaSkalX.msngUnitsPerPix
                                Case 1
                                    X = (.mintTime - mDia(shoCDia).mDiaSkalX.msngMin _
                                        ) / mDia(shoCDia).mDiaSkalX.msngUnitsPerPix
                            End Select
                            ' Entries mapped outside the axis width are left out of the column
                            ' heights.
                            If X >= 0 And X <= mDia(shoCDia).mDiaSkalX.mintWidth_Px Then
                                mDia(shoCDia).mintVal(X) = mDia(shoCDia).mintVal(X) _
                                                                    + mintDiaUnit(shoCDia)
                            End If

                        End If
                    End With


                Next intI
                Select Case shoCDia
                    Case 1
                        ' Only the time curve is blurred; mistakes keep their separate 10-percent
                        ' bars.
                        mDia(1).Blur()
                End Select


                ' The Y scale is chosen the same way as the time X scale. Each candidate counts
                ' the pixel columns whose height, in entries, exceeds its maximum, and the first
                ' candidate with none wins. The first candidate itself is never used; index 2
                ' replaces it.
                For intJ = 1 To mDiaSkals(shoCDia).mintNDiaY
                    mDiaSkals(shoCDia).mDiaY(intJ).mintOverflow = 0
                Next intJ

                For intI = 1 To mDia(shoCDia).mDiaSkalX.mintWidth_Px
                    For X = 1 To mDiaSkals(shoCDia).mintNDiaY
                        If mDia(shoCDia).mintVal(intI) / mintDiaUnit(shoCDia) > mDiaSkals(shoCDia _
                                ).mDiaY(X).msngMax Then
                            mDiaSkals(shoCDia).mDiaY(X).mintOverflow = mDiaSkals(shoCDia).mDiaY(X).mintOverflow + 1
                        End If
                    Next X
                Next intI

                intJ = 0
                Do
                    intJ = intJ + 1
                Loop Until mDiaSkals(shoCDia).mDiaY(intJ).mintOverflow <= mUnitOpt.mintLearned * 0
                If intJ = 1 Then intJ = 2
                mDia(shoCDia).mDiaSkalY.CopyFrom(mDiaSkals(shoCDia).mDiaY(intJ))

                blnDiagramShow(shoCDia) = True
                picDiagram(shoCDia).Invalidate()

            Next shoCDia

            ' The order matters: rows must exist before their values are blended, positions depend
            ' on the rows' visibility, and the scrollbar needs the positions.
            EvalDirCalc1()
            EvalDirCalc2()
            CalcEvalDirPos()
            RefreshVsb()
            RefreshHsbMisTimeLabels()
            RefreshHsbThisPrevLabels()
            ' A new unit always starts at the top of the list.
            vsbEvalDir.Value = vsbEvalDir.Minimum
            picEvalDir.Invalidate()
            mblnEvalDirMade = True

        Catch ex As Exception
            ErrorMsg(genuErrorLevel.Medium, ex, "", Ty("Fehler{{error}} beim Auswerten der Lektion§01191§"))
        End Try

        ' Reached after an error too, so the form is shown in every case.
        gfrmFrame.ShowWithCmdGen(Me, genuForm.Evaluate)
    End Sub

    ''' <summary>
    ''' Shadows Size so that each new size first passes through SetAutoScaleModeOfSize, together
    ''' with the initialization flag, before the base form is resized.
    ''' </summary>
    Public Shadows Property Size() As System.Drawing.Size
        Get
            Return MyBase.Size
        End Get
        Set(ByVal value As System.Drawing.Size)
            SetAutoScaleModeOfSize(Me, value, mblnInitializeDone, genuForm.Evaluate, False)
            MyBase.Size = value
        End Set
    End Property

    Public Shadows Property ClientSize() As System.Drawing.Size
        Get
            Return MyBase.ClientSize
        End Get
        Set(ByVal value As System.Drawing.Size)
            SetAutoScaleModeOfClientSize(Me, value, mblnInitializeDone, genuForm.Evaluate, False)
            MyBase.ClientSize = value
        End Set
    End Property

#Region " / **** Form **** / "
    Private Sub Form_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated

        BTFActivated(Me, genuForm.Evaluate)
    End Sub

    Private Sub Form_Shown(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Shown
        BTFShown(Me, genuForm.Evaluate)
        ' The hourglass cursor set in CallShow ends once the form is shown.
        MousePointerDefault()

        gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)
        SecureSetFocus(cmdOK)
    End Sub
#End Region

    ' / ---------- **** Diagramm anzeigen **** --------- / 
    Private Sub DiaShow(ByVal g As Graphics, ByVal vshoCDia As Short)

        If Not blnDiagramShow(vshoCDia) Then Exit Sub


        mDia(vshoCDia).Paint(g, mintDiaUnit(vshoCDia), msngAvVal(vshoCDia), mblnHalfMistakes)

        ' / **** Tastatur **** / 


    End Sub
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        ' Pending edits are committed, and the window options are saved under this training type,
        ' before the results are written.
        ValidateControls(Me)
        OptionsGet()
        ' The learned entries take their new values into the user's results, which are saved, and
        ' the unit is counted in the user's statistics; an entry without a result before (learned
        ' for the first time) counts as a learned entry of the user, and the session is counted
        ' as the editor counts it. The user file is saved, as the memo saves it.
        For intI As Integer = 1 To mintNEvalDir
            ' Rows are looked up by VocID. Entries that are not learned, and entries whose
            ' vocabulary row no longer exists, are skipped.
            Dim RowVoc As DataRow = mVF.mdtabVoc.Rows.Find(mEvalDir(intI).mintVocID)
            If mEvalDir(intI).mblnIsLearned AndAlso RowVoc IsNot Nothing Then
                With gUser.mTrainResults.ItemOfHash(clsVF.Hash(RowVoc), True)
                    ' In this single-line If, both statements after Then depend on the condition,
                    ' so the learned counter rises only for an entry with no earlier units.
                    If .Units = 0 Then .FirstLearned = mdtmEvaluateCalled : gUser.mintVocLearn += 1
                    .LastLearned = mdtmEvaluateCalled
                    ' For learned rows mintNewValue lies in 1 to 100, because EvalDirCalc2 clamps
                    ' it, so it fits a Byte.
                    .Value = CByte(mEvalDir(intI).mintNewValue)
                    .Units = CShort(.Units + 1)
                End With
            End If
        Next
        ' A memo's unit and points are booked by clsMemoPlayer.GivePoints, on every seated player.
        If mUnitOpt.meintTrainType <> genuTT.Memo Then gUser.AddToStat(1, mUnitOpt.mintTimeSum, mUnitOpt.mintLearned, 0, mUnitOpt.mintPoints, True, False, mUnitOpt.IsExam, False, mUnitOpt.mblnThisIsTutUnit, mUnitOpt.meintTrainType)
        ' The session counter is raised at most once per login, however many units are evaluated.
        If gUser.mintSession = gUser.mintSessionAtLogin Then gUser.mintSession += 1
        gUser.SaveTrainResults()
        SaveUser(gUser)
        ' A tutorial unit hands its evaluation (new boxes and dates) and its points to the tutor,
        ' unless the same entries are to be trained once more; the tutor then builds the next unit.
        If mUnitOpt.mblnThisIsTutUnit And Not BlnOfChk(chkTutSelRepeat) And Me.Visible Then
            mAct.mTutorial.Points += mUnitOpt.mintPoints
            ' The tutorial evaluation is written with False as the last argument here;
            ' EvalDirCalc2 passes True.
            mAct.mTutorial.WriteToAsk(mAbfEvals, True, 0, False)
            mAct.mTutorial.EvaluateEnd()
            mAct.SaveVFOpt(True)
            gNotify.TutUnit_mblnNextUnit = True
        End If
        FormHide(Me, genuForm.Evaluate)
    End Sub

    ''' <summary>
    ''' Enter (character 13) acts like OK.
    ''' </summary>
    Private Sub frmEvaluate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Dim eventArgs As System.Windows.Forms.KeyPressEventArgs = e
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then cmdOK_Click(Nothing, Nothing) : eventArgs.Handled = True

    End Sub

    ''' <summary>
    ''' A close by the user is turned into OK and then cancelled, so closing the window still books
    ''' the results, and the form is hidden rather than closed.
    ''' </summary>
    Private Sub frmEvaluate_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If UserIsClosing(Me, eventArgs) Then
            Call cmdOK_Click(Nothing, Nothing)
            eventArgs.Cancel = True
        End If

    End Sub
    Private Sub frmEvaluate_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles MyBase.Layout
        If mblnInitializeDone Then
            If WindowState = FormWindowState.Minimized Then Exit Sub
            If Not LayoutAffectsControl(e, Me) Then Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Once the list exists and the form is visible, a size change of the list box recounts the
    ''' scroll positions and repaints.
    ''' </summary>
    Private Sub picEvalDir_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles picEvalDir.Layout
        If Not Me.Visible Or Not mblnEvalDirMade Then Exit Sub
        If Not LayoutAffectsControl(e, picEvalDir) Then Exit Sub
        RefreshVsb()
        picEvalDir.Invalidate()
    End Sub

    Private Sub OptionsSet()
        gWinOpt.SetToFrm(Me, mUnitOpt.meintTrainType)
    End Sub

    Private Sub OptionsGet()
        gWinOpt.GetFromFrm(Me, mUnitOpt.meintTrainType)
    End Sub

    ''' <summary>
    ''' Draws the visible part of the entry list. It lays out the columns and positions the headers,
    ''' then draws each row, starting from the first visible row scrolled to, until rows fall below
    ''' the box. It also records the drawn rows for hit-testing and sets the scrollbar's large
    ''' change.
    ''' </summary>
    Private Sub EvalDirShow(ByVal g As Graphics)
        If mblnShowEvalDirRunning Then Exit Sub

        mblnShowEvalDirRunning = True

        ' Marker appended to captions that are cut to fit their column.
        Dim strEMPTY As String = " " & Ty("...§01192§")
        ' Width of each statistic column, scaled through Pix.
        Dim intStatColWidth_Px As Integer = Pix(45)
        Dim shoCCol As Short
        With picEvalDir
            ' With no rows, the box is only cleared and all column headers are hidden.
            If (mintNEvalDir = 0) Then
                g.Clear(gColors(clsColors.menuType.ChapDir))
                For shoCCol = 0 To 5
                    lblColumn(shoCCol).Visible = False
                Next
                mblnShowEvalDirRunning = False
                Exit Sub
            End If

            Dim intICol As Integer
            Dim intColumn As Integer
            Dim shoNShown As Short = 0
            For intICol = 0 To 5
                If mblnShowStatCol(intICol) Then shoNShown += 1
            Next

            mintVocIDLeft_Px = mDirStyle.mintInset
            mintVocIDWidth_Px = 40

            mintBookLeft_Px = mintVocIDLeft_Px + mintVocIDWidth_Px + 5
            mintBookWidth_Px = 16

            Dim intOldDirWidth_Px As Integer = mintDirWidth_Px
            ' The statistics sit either left of the captions or at the right edge. Example at the
            ' right edge, with width 600, five 45 px columns and inset 0: the columns start at
            ' 375, the captions at 66 (40 + 5 + 16 + 5), the caption area is 304 px, and each
            ' caption column is (304 - 0 - 5 - 10) \ 2 = 144 px.
            If gWinOpt.mblnFiltStatsLeft Then
                mintColsLeft_Px = mintBookLeft_Px + mintBookWidth_Px + 5

                mintDirLeft_Px = mintColsLeft_Px + shoNShown * intStatColWidth_Px + 5
                mintDirWidth_Px = .ClientRectangle.Width - mintDirLeft_Px
                mintColsRight_Px = mintDirLeft_Px - 5
            Else
                mintColsLeft_Px = .ClientRectangle.Width - shoNShown * intStatColWidth_Px

                mintDirLeft_Px = mintBookLeft_Px + mintBookWidth_Px + 5
                mintDirWidth_Px = mintColsLeft_Px - 5 - mintDirLeft_Px
                mintColsRight_Px = .ClientRectangle.Width - 5
            End If
            ' The two caption columns share the caption area, separated by mintCAPT_GAP_PX.
            mintCaptWidth_Px = (mintDirWidth_Px - mDirStyle.mintInset - 5 - mintCAPT_GAP_PX) \ 2


            lblVocID.Left = picEvalDir.Left + mintVocIDLeft_Px
            lblBook.Left = picEvalDir.Left + mintBookLeft_Px
            lblLang(1).Left = picEvalDir.Left + mintDirLeft_Px + mDirStyle.mintInset + 5
            lblLang(2).Left = picEvalDir.Left + mintDirLeft_Px + mDirStyle.mintInset + 5 + mintCaptWidth_Px + mintCAPT_GAP_PX
            lblLang(1).Text = mVF.Lang(1).Caption
            lblLang(2).Text = mVF.Lang(2).Caption

            With mAct
                Dim intI As Integer
                Dim shoCLang As Short
                ' Captions recompute their cut length only when the caption area changed width or
                ' no width was known before.
                If (mintDirWidth_Px <> intOldDirWidth_Px) Or intOldDirWidth_Px < 0 Then
                    For intI = 1 To mintNEvalDir
                        For shoCLang = 1 To 2
                            mEvalDir(intI).mCapt(shoCLang).WidthChanged()
                        Next shoCLang
                    Next intI
                End If

                ' Each shown header is centered over its column; intColumn counts only the shown
                ' columns.
                intColumn = -1
                For intICol = 0 To 5
                    Dim intColLeft As Integer
                    If mblnShowStatCol(intICol) Then
                        intColumn = intColumn + 1
                        intColLeft = picEvalDir.Left + mintColsLeft_Px + intColumn * intStatColWidth_Px
                        lblColumn(intICol).Left = intColLeft + intStatColWidth_Px \ 2 - lblColumn(intICol).Width \ 2
                        lblColumn(intICol).Visible = True
                    Else
                        lblColumn(intICol).Visible = False
                    End If
                Next


                Dim lngLastLineY_Px As Integer
                Dim intColor As Color
                Dim intColX As Integer

                Dim lngTop_Px As Integer

                Dim lngBottom_Px As Integer

                ' Finds the display position of the vsbEvalDir.Value-th visible row by walking the
                ' display order. A Value of 1 gives the first visible row, and position 1 is used
                ' when Value is below 1.
                Dim intIDir As Integer = 1
                Dim lngICurVisible As Integer = 0
                Dim lngI As Integer = 0
                While (lngICurVisible < vsbEvalDir.Value) And (lngI < mintNEvalDir)
                    lngI = lngI + 1
                    If mEvalDir(mintEvalDirInd(lngI)).mblnVisib Then
                        lngICurVisible = lngICurVisible + 1
                        intIDir = lngI
                    End If
                End While

                ' Rows are drawn relative to the top of that row. Drawing stops at the first row
                ' whose top lies more than one box height further down.
                lngTop_Px = mEvalDir(mintEvalDirInd(intIDir)).mintTop
                lngBottom_Px = lngTop_Px + picEvalDir.ClientRectangle.Height

                Dim lngNVisibleDir As Integer = 0
                mshoNEDIcon = 0
                g.Clear(gColors(clsColors.menuType.ChapDir))

                For intI = intIDir To mintNEvalDir

                    ' From here on intColumn is an index into mEvalDir and mAbfEvals, not a
                    ' column.
                    intColumn = mintEvalDirInd(intI)


                    With mEvalDir(intColumn)
                        If .mintTop > lngBottom_Px Then Exit For
                        If Not .mblnVisib Then GoTo ContinueFor
                        lngNVisibleDir = lngNVisibleDir + 1

                        mTextRenderer.Font = mDirStyle.mfntText
                        ' The row's positions inside the box are stored on the row; the mouse
                        ' handlers read them to find the row under the pointer.
                        .mintCurX = mintDirLeft_Px + mDirStyle.mintInset + 5
                        .mintCurY = .mintTop - lngTop_Px + mDirStyle.mintDistBefore

                        For shoCLang = 1 To 2

                            With .mCapt(shoCLang)
                                Dim strCapt As String
                                .CalcCutLen(mTextRenderer, mintCaptWidth_Px, strEMPTY)
                                ' The second language column starts one caption width plus the gap
                                ' further right.
                                intColX = mEvalDir(intColumn).mintCurX + IIfInt(shoCLang = 2, mintCaptWidth_Px + mintCAPT_GAP_PX, 0)
                                lngLastLineY_Px = mEvalDir(intColumn).mintCurY
                                strCapt = .Text(strEMPTY)
                                ' Languages marked as mirrored are right-aligned inside their
                                ' caption column.
                                If mVF.mblnAlignMirror(shoCLang) Then
                                    intColX = intColX + (mintCaptWidth_Px - mTextRenderer.Width(strCapt))
                                End If
                                mTextRenderer.DrawText(g, strCapt, intColX, lngLastLineY_Px, gColors(clsColors.menuType.ChapDirText))
                            End With

                        Next shoCLang
                        intColX = mDirStyle.mintInset
                        ' Records the drawn row for hit-testing; when the array is full it grows
                        ' with 10 spare slots.
                        mshoNEDIcon = mshoNEDIcon + 1
                        If mshoNEDIcon > UBound(mintEDIconNr) Then
                            ReDim Preserve mintEDIconNr(mshoNEDIcon + 10)
                        End If
                        mintEDIconNr(mshoNEDIcon) = intColumn

                        Dim strVocID As String
                        Dim intIndent As Integer
                        Dim dirFilterSort As clsFilterSort

                        ' The VocID is drawn in the regular style and right-aligned in its 40 px
                        ' field.
                        mTextRenderer.Font = NewSecureFont(mDirStyle.mfntText, FontStyle.Regular)
                        strVocID = CultStr(mAbfEvals.mAbfEval(intColumn).mintVocID)
                        intIndent = mTextRenderer.Width(strVocID)

                        intColX = mintVocIDLeft_Px + MaxInt(mintVocIDWidth_Px - intIndent, 0)

                        lngLastLineY_Px = .mintCurY

                        mTextRenderer.DrawText(g, strVocID, intColX, lngLastLineY_Px, gColors(clsColors.menuType.ChapDirText))

                        ' An "x" centered in the bookmark column marks bookmarked entries; entries
                        ' without a filter-sort item show none.
                        dirFilterSort = mAct.mFilterSorts.ItemOfVocID(mAbfEvals.mAbfEval(intColumn).mintVocID, False)

                        If Not dirFilterSort Is Nothing Then

                            If dirFilterSort.Bookmark Then
                                strVocID = "x"
                                intIndent = mTextRenderer.Width(strVocID)

                                intColX = mintBookLeft_Px + (mintBookWidth_Px - intIndent) \ 2

                                lngLastLineY_Px = .mintCurY
                                mTextRenderer.DrawText(g, strVocID, intColX, lngLastLineY_Px, gColors(clsColors.menuType.ChapDirText))
                            End If

                        End If

                        mTextRenderer.Font = NewSecureFont(mDirStyle.mfntText, mDirStyle.mfntText.Style)

                        ' Any nonzero count of shown columns counts as True here.
                        If shoNShown Then
                            intColX = mintColsLeft_Px
                            For shoCCol = 0 To 5
                                If Not mblnShowStatCol(shoCCol) Then Continue For
                                intColor = New System.Drawing.Color

                                strVocID = EvalDirShowColText(mEvalDir(intColumn), shoCCol, intColor, "--", "%")

                                Dim colTextToShow As Color

                                ' Style option 4 chooses text, color or both. A color box is
                                ' filled unless the style is text only or no color was returned;
                                ' the default Color compares equal to Nothing.
                                If gWinOpt.meintFiltStatColType(4) <> clsChapDirs.menuStatColType.Text And intColor <> Nothing Then
                                    Dim intColBoxX_Px As Integer = intColX + 2
                                    Dim intColBoxY_Px As Integer = .mintCurY - 2
                                    Dim intColBoxWidth_Px As Integer = intStatColWidth_Px - 5
                                    Dim intColBoxHeight_Px As Integer = mDirStyle.mintHeight - mDirStyle.mintDistAfter + IIfInt(gWinOpt.meintFiltStatColType(4) <> clsChapDirs.menuStatColType.Color, 1, 0)

                                    Using brsColBox As New SolidBrush(intColor)
                                        g.FillRectangle(brsColBox, intColBoxX_Px, intColBoxY_Px, intColBoxWidth_Px, intColBoxHeight_Px)
                                    End Using

                                    colTextToShow = gColors(clsColors.menuType.ChapDirText)
                                Else
                                    colTextToShow = gColors(clsColors.menuType.ChapDirText)
                                End If

                                ' Text is drawn unless the style is color only and a color exists.
                                If gWinOpt.meintFiltStatColType(4) <> clsChapDirs.menuStatColType.Color Or intColor = Nothing Then
                                    ' The tutorial column is centered. Other values get two
                                    ' leading spaces per character that the text is short of five,
                                    ' so "7%" gets 6 spaces and "100%" gets 2, which roughly
                                    ' right-aligns them.
                                    If shoCCol = 5 Then
                                        intColX = intColX + (intStatColWidth_Px - mTextRenderer.Width(strVocID)) \ 2 + Pix(1)
                                    Else
                                        strVocID = VB.Left("          ", MinMaxInt(10 - 2 * Len(strVocID), 0, 10)) & strVocID
                                        intColX = intColX
                                    End If

                                    lngLastLineY_Px = .mintCurY
                                    mTextRenderer.DrawText(g, strVocID, intColX, lngLastLineY_Px, colTextToShow)
                                End If

                                intColX = intColX + intStatColWidth_Px

                            Next
                        End If

                    End With

ContinueFor:
                Next intI


                ' After the clear, the hover underline is drawn again where it was.
                If (mintLastLineY_Px <> Pix(0)) Then
                    clsChapDirs.DrawLine(g, picEvalDir, gColors(clsColors.menuType.ChapDirMouseLine), mintLastLineX_Px, mintLastLineY_Px, gWinOpt.mblnFiltStatsLeft)

                End If

                ' One page of scrolling is one row less than the number of rows drawn in this
                ' paint.
                If (lngNVisibleDir > 1) Then
                    mblnChangingVsb = True
                    ScrollBarLarge(vsbEvalDir, lngNVisibleDir - 1)
                    mblnChangingVsb = False
                End If
            End With

            mblnShowEvalDirRunning = False

        End With


    End Sub


    ''' <summary>
    ''' Returns the text of one statistic cell for a row, with its background color in rcolBFCol;
    ''' the default Color means no box. vstrEMPTY replaces values that do not apply, and vstrPERCENT
    ''' is appended to numeric values.
    ''' </summary>
    Private Function EvalDirShowColText(ByVal vEvalDir As clsEvalDir, ByVal veintStatCol As menuStatCol, ByRef rcolBFCol As Color, Optional ByVal vstrEMPTY As String = "", Optional ByVal vstrPERCENT As String = "%") As String

        rcolBFCol = New Color()

        ' Time is divided by 100 into seconds and is shown only for learned rows.
        If veintStatCol = menuStatCol.Time Then
            If vEvalDir.mblnIsLearned Then
                Return (CultStr(vEvalDir.mintTime / 100, 1, True))
            Else
                Return (vstrEMPTY)
            End If
        End If

        ' Mistakes and this unit's value exist only for learned rows.
        If (veintStatCol = menuStatCol.Mis Or veintStatCol = menuStatCol.CurValue) And Not vEvalDir.mblnIsLearned Then
            Return (vstrEMPTY)
        End If

        Dim intValue As Integer

        Select Case veintStatCol

            Case menuStatCol.Mis
                intValue = vEvalDir.mintMis

            Case menuStatCol.CurValue
                intValue = vEvalDir.mintCurValue

            Case menuStatCol.OldValue
                intValue = vEvalDir.mintOldValue

            Case menuStatCol.NewValue
                intValue = vEvalDir.mintNewValue

            Case menuStatCol.Tut
                'keep last value and ColBG
        End Select


        ' An old or new value of 0 means there is no value yet, so the cell shows as empty.
        If (intValue = 0) And (veintStatCol = menuStatCol.OldValue Or veintStatCol = menuStatCol.NewValue) Then
            Return (vstrEMPTY)
        Else
            Dim shoOldTB As Integer
            Dim shoNewTB As Integer

            If veintStatCol = menuStatCol.Tut Then

                shoOldTB = vEvalDir.mshoOldTutBox
                shoNewTB = vEvalDir.mshoNewTutBox

                ' A new box of -1 means no box, and an old box of 0 compares as box 1. Falling
                ' gets Result_5, rising past the last box gets Result_1, rising gets Result_2, and
                ' staying gets Result_3. For example, old 0 and new 1 compare 1 with 1 and get
                ' Result_3.
                If shoNewTB = -1 Then
                    Return (vstrEMPTY)
                Else
                    Dim intOldTB As Integer = IIfInt(shoOldTB = 0, 1, shoOldTB)
                    If intOldTB > shoNewTB Then
                        rcolBFCol = gColors(clsColors.menuType.Result_5)
                    ElseIf intOldTB < shoNewTB Then
                        If shoNewTB > mAct.mTutorial.TutSys.mintNBox Then
                            rcolBFCol = gColors(clsColors.menuType.Result_1)
                        Else
                            rcolBFCol = gColors(clsColors.menuType.Result_2)
                        End If
                    Else
                        rcolBFCol = gColors(clsColors.menuType.Result_3)
                    End If

                    Return (EvalDirShowColTextTutBox(shoOldTB) & " -> " & EvalDirShowColTextTutBox(shoNewTB))
                End If
            Else
                ' Value columns take the color of their value on the chosen scale; the mistakes
                ' column stays uncolored.
                Select Case veintStatCol
                    Case menuStatCol.CurValue, menuStatCol.OldValue, menuStatCol.NewValue
                        rcolBFCol = gDirStyles.ColorOfVal(intValue, gWinOpt.shoFiltColorScale)
                    Case Else
                        'no new value for rcolBFCol
                End Select

                Return (CultStr(intValue) & vstrPERCENT)
            End If
        End If

    End Function

    ''' <summary>
    ''' Box 0 and boxes above the tutorial's box count get fixed texts; the others show their
    ''' number.
    ''' </summary>
    Private Function EvalDirShowColTextTutBox(ByVal vintTutBox As Integer) As String

        Select Case vintTutBox
            Case 0
                Return Ty("V{{orrat}}§01195§")
            Case Is > mAct.mTutorial.TutSys.mintNBox
                Return Ty("G{{elernt}}§01196§")
            Case Else
                Return (CultStr(vintTutBox))
        End Select
    End Function

    Private Sub lblBook_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblBook.Click

        EvalDirSort(menuSortCrit.ByBook)
    End Sub

    ''' <summary>
    ''' The column index comes from the label's name and is cast directly, relying on menuSortCrit
    ''' and menuStatCol sharing the values 0 to 5.
    ''' </summary>
    Private Sub lblColumn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblColumn_0.Click, lblColumn_1.Click, lblColumn_2.Click, lblColumn_3.Click, lblColumn_4.Click, lblColumn_5.Click
        Dim shoCol As Short = IndexOfName(CType(eventSender, Label).Name)

        EvalDirSort(CType(shoCol, menuSortCrit))

    End Sub

    Private Sub lblLang_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblLang_1.Click, lblLang_2.Click
        Dim shoCLang As Short = IndexOfName(CType(eventSender, Label).Name)

        If shoCLang = 1 Then
            EvalDirSort(menuSortCrit.ByLang1)

        Else
            EvalDirSort(menuSortCrit.ByLang2)

        End If


    End Sub


    Private Sub lblVocID_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblVocID.Click

        EvalDirSort(menuSortCrit.ByVocID)

    End Sub

    ''' <summary>
    ''' Toggles the bookmark when a press lands in a drawn row's bookmark column, with 5 px of slack
    ''' on each side. The filter-sort item is created when missing, and the row's copy is updated so
    ''' that sorting by bookmark sees the change.
    ''' </summary>
    Private Sub picEvalDir_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles picEvalDir.MouseDown

        If mintNEvalDir = 0 Then Exit Sub

        If mshoNEDIcon <= 0 Then Exit Sub

        With eventArgs

            Dim shoI As Short
            For shoI = 1 To mshoNEDIcon

                Dim intColumn As Integer = mintEDIconNr(shoI)

                Dim intColY_Px As Integer = .Y - mEvalDir(intColumn).mintCurY
                ' A row is hit when the pointer lies between mintDistBefore above the row's text
                ' position and one row height below it.
                If intColY_Px + mDirStyle.mintDistBefore > 0 And intColY_Px < mDirStyle.mintHeight Then
                    Dim intX As Integer = mintBookLeft_Px
                    If .X + 5 > intX And .X - 5 < intX + mintBookWidth_Px Then
                        Dim intVocID As Integer = mAbfEvals.mAbfEval(intColumn).mintVocID
                        Dim dirFilterSort As clsFilterSort = mAct.mFilterSorts.ItemOfVocID(intVocID, True)

                        dirFilterSort.Bookmark = Not dirFilterSort.Bookmark
                        mEvalDir(intColumn).mblnBookmark = dirFilterSort.Bookmark

                        picEvalDir.Invalidate()
                    End If
                End If
            Next

        End With

    End Sub

    ''' <summary>
    ''' Underlines the row under the pointer and shows, as a tooltip, the full caption of the column
    ''' under the pointer. Leaving all drawn rows removes both.
    ''' </summary>
    Private Sub picEvalDir_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles picEvalDir.MouseMove


        If mintNEvalDir = 0 Then Exit Sub


        If Not gWinOpt.mblnFiltChapUnderline Then

            EvalDirNoLine()
            Exit Sub
        End If


        If mshoNEDIcon <= 0 Then Exit Sub


        With eventArgs

            Dim shoI As Short
            For shoI = 1 To mshoNEDIcon

                Dim intColumn As Integer = mintEDIconNr(shoI)

                Dim intColY_Px As Integer = .Y - mEvalDir(intColumn).mintCurY
                If intColY_Px + mDirStyle.mintDistBefore > 0 And intColY_Px < mDirStyle.mintHeight Then

                    Dim strToolTip_txt As String
                    strToolTip_txt = ""

                    Dim intX As Integer = mEvalDir(intColumn).mintCurX
                    ' The tooltip is set only over one of the two caption columns; the gap and the
                    ' other columns give an empty tooltip.
                    If .X > intX And .X < intX + mintCaptWidth_Px Then
                        strToolTip_txt = mEvalDir(intColumn).mCapt(1).ToolTipText
                    ElseIf .X > intX + mintCaptWidth_Px + mintCAPT_GAP_PX And .X < intX + 2 * mintCaptWidth_Px + mintCAPT_GAP_PX Then
                        strToolTip_txt = mEvalDir(intColumn).mCapt(2).ToolTipText
                    End If

                    ' The line starts at x 0 at the row's bottom. An old line is first erased by
                    ' drawing it in the background color, and nothing is redrawn while the pointer
                    ' stays on the same row.
                    Dim intX1_Px As Integer = 0
                    Dim lngY1_Px As Integer = mEvalDir(intColumn).mintCurY + mDirStyle.mintHeight - mDirStyle.mintDistAfter - 1
                    If lngY1_Px <> mintLastLineY_Px Then
                        If mintLastLineY_Px <> 0 Then
                            clsChapDirs.DrawOrInvalidateLine(picEvalDir, gColors(clsColors.menuType.ChapDir), mintLastLineX_Px, mintLastLineY_Px, gWinOpt.mblnFiltStatsLeft)
                        End If

                        clsChapDirs.DrawOrInvalidateLine(picEvalDir, gColors(clsColors.menuType.ChapDirMouseLine), intX1_Px, lngY1_Px, gWinOpt.mblnFiltStatsLeft)
                        mintLastLineX_Px = intX1_Px
                        mintLastLineY_Px = lngY1_Px
                    End If
                    ToolTip1.SetToolTip(picEvalDir, strToolTip_txt)

                    Exit Sub

                End If
            Next

        End With

        EvalDirNoLine()

    End Sub

    ''' <summary>
    ''' Removes the tooltip and the underline, and marks that no line is drawn.
    ''' </summary>
    Private Sub EvalDirNoLine()

        ToolTip1.SetToolTip(picEvalDir, "")
        If mintLastLineY_Px <> 0 Then
            clsChapDirs.DrawOrInvalidateLine(picEvalDir, gColors(clsColors.menuType.ChapDir), mintLastLineX_Px, mintLastLineY_Px, gWinOpt.mblnFiltStatsLeft)
        End If
        mintLastLineX_Px = 0
        mintLastLineY_Px = 0
    End Sub

    ''' <summary>
    ''' Fills mEvalDir from the evaluations, the user's train results, the bookmarks and the
    ''' tutorial boxes, and resets the display order. Errors are caught and end the fill early.
    ''' </summary>
    Private Sub EvalDirCalc1()
        Dim RowVoc As DataRow

        Try
            Dim intColumn As Integer

            ' The arrays only grow. A larger unit allocates fresh rows for indices 0 to the new
            ' bound; a smaller one reuses the existing objects and overwrites their fields.
            If mAbfEvals.mintNAbfEval > mintMEvalDir Then
                mintMEvalDir = mAbfEvals.mintNAbfEval

                ReDim mEvalDir(mintMEvalDir)

                For intColumn = 0 To mintMEvalDir
                    mEvalDir(intColumn) = New clsEvalDir()
                Next intColumn
                ReDim mintEvalDirInd(mintMEvalDir)
            End If

            ' The list font size moves up the size table by two steps for each step of the list
            ' size option.
            mDirStyle.msngSizeUse = gFontSizes.Size(gFontSizes.IndexOfSize(mDirStyle.msngSize) + 2 * gWinOpt.mshoFiltDirStyleSizeAdd)

            mTextRenderer.Font = mDirStyle.mfntText
            ' Row height = space before + height of "M" + space after.
            mDirStyle.mintHeight = mDirStyle.mintDistBefore + mTextRenderer.Height("M") + mDirStyle.mintDistAfter

            mintNEvalDir = 0
            For intColumn = 1 To mAbfEvals.mintNAbfEval
                With mAbfEvals.mAbfEval(intColumn)
                    Dim intIDir As Integer = intColumn
                    Dim intVocID As Integer = .mintVocID
                    ' The OrEmpty lookups return an item even when none is stored, so the fields
                    ' below can be read without Nothing checks. A missing vocabulary row uses a
                    ' new clsTrainResult.
                    Dim dirFilterSort As clsFilterSort = mAct.mFilterSorts.ItemOfVocIDOrEmptyItem(intVocID)
                    Dim TrainResult As clsTrainResult
                    RowVoc = mVF.mdtabVoc.Rows.Find(intVocID)
                    If RowVoc Is Nothing Then
                        TrainResult = New clsTrainResult()
                    Else
                        TrainResult = gUser.mTrainResults.ItemOfHashOrEmptyItem(clsVF.Hash(RowVoc))
                    End If

                    With mEvalDir(intIDir)
                        .mintVocID = intVocID
                        .mintMis = mAbfEvals.mAbfEval(intColumn).mintMis
                        .mintTime = mAbfEvals.mAbfEval(intColumn).mintTime
                        .mintOldValue = TrainResult.Value
                        ' Age since the last learning, as a difference of IntOfDtm values clamped
                        ' to 0 to 9999.
                        .mintOldAge = MinMaxInt(IntOfDtm(Now) - IntOfDtm(TrainResult.LastLearned), 0, 9999)
                        .mblnIsLearned = mAbfEvals.mAbfEval(intColumn).mblnLearned
                        ' Reads the row being filled (intIDir equals intColumn), so only learned
                        ' entries are visible.
                        .mblnVisib = mEvalDir(intColumn).mblnIsLearned
                        .mblnBookmark = dirFilterSort.Bookmark
                        ' Both boxes start at the current tutorial box; EvalDirCalc2 replaces the
                        ' new box.
                        If mUnitOpt.mblnThisIsTutUnit Then
                            Dim TutResult As clsTutResult = mAct.mTutResults.ItemOfVocIDOrEmptyItem(intVocID)
                            .mshoOldTutBox = TutResult.TutBox
                            .mshoNewTutBox = TutResult.TutBox
                        Else
                            .mshoOldTutBox = 0
                            .mshoNewTutBox = 0
                        End If
                    End With

                    ' Identity order, so the list starts unsorted after each fill.
                    mintEvalDirInd(intIDir) = intIDir
                End With
            Next intColumn
            mintNEvalDir = mAbfEvals.mintNAbfEval

            ' Captions are set in a second pass, once all rows exist. Rows whose vocabulary row is
            ' gone keep their captions unchanged.
            If mVF.mdtabVoc.Rows.Count > 0 Then

                Dim shoCLang As Short

                For intIDir As Integer = 1 To mintNEvalDir
                    With mEvalDir(intIDir)
                        RowVoc = mVF.mdtabVoc.Rows.Find(.mintVocID)
                        If RowVoc Is Nothing Then GoTo ContinueFor

                        For shoCLang = 1 To 2
                            .mCapt(shoCLang).SetText(mVF.VCaption(shoCLang, RowVoc), mTextRenderer)
                        Next shoCLang
                    End With
ContinueFor:
                Next intIDir
            End If

            RowVoc = Nothing

        Catch ex As Exception
            RowVoc = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Recomputes each row's value for this unit and its blended new value from the two sliders.
    ''' CallShow and both slider handlers call it.
    ''' </summary>
    Private Sub EvalDirCalc2()
        If mintNEvalDir <= 0 Then Exit Sub

        CalcAbfSumResult()
        If mUnitOpt.mblnThisIsTutUnit Then
            ' The tutorial evaluation is written with True as the last argument; the loop below
            ' reads each evaluation's mshoNewTutBox.
            mAct.mTutorial.WriteToAsk(mAbfEvals, True, 0, True)
        End If


        Dim intOldResult As Integer
        Dim intNewResult As Integer
        Dim intResult As Integer
        Dim intColumn As Integer
        Dim intI As Integer
        Dim AbfEval As clsAbfEval
        Dim EvalDir As clsEvalDir
        ' The slider value is the weight of earlier units, in percent.
        Dim sngPrev As Single = hsbThisPrev.Value / 100
        Dim sngThis As Single = 1 - sngPrev

        For intI = 1 To mAbfEvals.mintNAbfEval
            AbfEval = mAbfEvals.mAbfEval(intI)
            intColumn = intI
            EvalDir = mEvalDir(intColumn)

            intOldResult = EvalDir.mintOldValue
            intNewResult = AbfEval.mshoResult
            ' Learned rows blend the old and new values: old 60 and new 90 with weight 0.3 give
            ' 0.3*60 + 0.7*90 = 81. A weight of 1 keeps the old value, and an old value of 0 takes
            ' the new one. The result is clamped to at least 1, so a learned row never shows as
            ' empty. Rows that were not learned keep their old value.
            If EvalDir.mblnIsLearned Then
                If sngPrev = 1 Then
                    intResult = MinMaxInt(intOldResult, 0, 100)
                ElseIf intOldResult = 0 Then
                    intResult = MinMaxInt(intNewResult, 1, 100)
                Else
                    intResult = MinMaxInt(sngPrev * intOldResult + sngThis * intNewResult, 1, 100)
                End If
            Else
                intResult = intOldResult
            End If


            With EvalDir
                ' For a row that was not learned, mshoResult is -1. EvalDirShowColText never shows
                ' it, because it returns the empty text for such rows.
                .mintCurValue = intNewResult
                .mintNewValue = intResult
                .mshoNewTutBox = AbfEval.mshoNewTutBox
            End With
        Next

    End Sub


    ''' <summary>
    ''' Stacks the visible rows in display order; a hidden row gets the top of the next visible row
    ''' and takes no height. Example with row height 20: visible, hidden, visible give tops 0, 20,
    ''' 20.
    ''' </summary>
    Private Sub CalcEvalDirPos()
        Dim intActual As Integer
        Dim lngTop_Px As Integer
        Dim intI As Integer

        lngTop_Px = 0

        For intI = 1 To mintNEvalDir
            intActual = mintEvalDirInd(intI)
            mEvalDir(intActual).mintTop = lngTop_Px
            If mEvalDir(intActual).mblnVisib Then lngTop_Px = lngTop_Px + mDirStyle.mintHeight
        Next

        mintEvalDirHeight_Px = lngTop_Px

    End Sub

    ''' <summary>
    ''' Counts the visible rows whose top lies above the limit of total height minus box height plus
    ''' one row; those rows are the scroll positions. Example: 10 rows of 20 px in a 100 px box give
    ''' a limit of 120 and 6 positions.
    ''' </summary>
    Private Sub RefreshVsb()
        Dim intActual As Integer
        Dim intI As Integer
        Dim intBottom_Px As Integer
        Dim blnVisib As Boolean
        Dim intLargeChange As Integer

        With vsbEvalDir

            With picEvalDir
                intBottom_Px = mintEvalDirHeight_Px - .ClientRectangle.Height + 1 * mDirStyle.mintHeight

                intLargeChange = 0

                For intI = 1 To mintNEvalDir
                    intActual = mintEvalDirInd(intI)
                    blnVisib = ((mEvalDir(intActual).mblnVisib))
                    If blnVisib And mEvalDir(intActual).mintTop < intBottom_Px Then intLargeChange = intLargeChange + 1
                Next

            End With

            mblnChangingVsb = True

            ' With one position or fewer and the bar at 1, the bar is hidden.
            If (intLargeChange <= 1) And (.Value = 1) Then
                .Visible = False
            Else
                If intLargeChange = 0 Then intLargeChange = 1

                If Not .Visible Then
                    .Visible = True
                End If

                If .Value > intLargeChange Then .Value = intLargeChange

                ' A scrollbar's largest reachable Value is Maximum - LargeChange + 1, so Maximum
                ' is set to make that equal to the count of positions.
                If (.Maximum - .LargeChange + 1) <> intLargeChange Then .Maximum = intLargeChange + .LargeChange - 1

                .Refresh()
            End If
            mblnChangingVsb = False
        End With

    End Sub

    ' / **** Ergebnis der Lektion erzeugen (in abfEval.mshoResult) **** / 
    Private Sub CalcAbfSumResult()
        ' Computes each learned entry's result for this unit in 0 to 100, into mshoResult: 100
        ' minus the weighted mistakes minus a time penalty. With hsbMisTime at 30, mistakes weigh
        ' 0.7 and time costs at most 30 points, so 20 percent mistakes at average time give 100 -
        ' (14 + 15) = 71. Entries not learned get -1.
        Dim sngMinMis As Single
        Dim sngMinTime As Single

        sngMinMis = (100 - hsbMisTime.Value) / 100
        sngMinTime = hsbMisTime.Value
        ' Without a mistakes diagram (View), the time penalty is halved.
        If Not mblnShowDia(mshoDIA_MIS) Then sngMinTime = sngMinTime / 2

        Dim intI As Integer
        Dim AbfEval As clsAbfEval

        For intI = 1 To mAbfEvals.mintNAbfEval

            AbfEval = mAbfEvals.mAbfEval(intI)

            With AbfEval

                If .mblnLearned Then

                    If mdblTimeStw = 0 Then
                        .mshoResult = MinMaxSho(CShort(100 - (sngMinMis * (.mintMis) + (sngMinTime * 0.5))), 0, 100)
                    Else
                        ' The time factor is 0.5 at the average time and reaches 0 or 1 at
                        ' mdblTimeStw / 2 below or above it. The sum is rounded by CShort and then
                        ' clamped.
                        .mshoResult = MinMaxSho(CShort(100 - (sngMinMis * (.mintMis) + sngMinTime * MinMaxSng(0.5 + (.mintTime - msngAvVal(1)) / mdblTimeStw, 0, 1))), 0, 100)
                    End If

                Else

                    .mshoResult = -1
                End If
            End With


        Next intI

    End Sub
    ''' <summary>
    ''' Sorts the display order by one criterion. A new criterion starts ascending and first saves
    ''' each row's current position into mintLastInd as the tie order. Repeating the criterion flips
    ''' the direction and keeps the saved positions.
    ''' </summary>
    Private Sub EvalDirSort(ByVal veintSortCrit As menuSortCrit)
        Dim intI As Integer
        Dim blnDescending As Boolean

        If mintNEvalDir = 0 Then Exit Sub

        If veintSortCrit = meintEvalDirSortCritLast Then
            blnDescending = Not mblnEvalDirSortDownLast
        Else
            blnDescending = False
            For intI = 1 To mintNEvalDir
                mEvalDir(mintEvalDirInd(intI)).mintLastInd = intI
            Next intI
        End If

        Dim CompareInfo As clsCompareInfo

        ' Only the language criteria need a culture comparison, built from the language's ISO
        ' code.
        Select Case veintSortCrit
            Case menuSortCrit.ByLang1
                CompareInfo = New clsCompareInfo(mVF.Lang(1).ISOLang)
            Case menuSortCrit.ByLang2
                CompareInfo = New clsCompareInfo(mVF.Lang(2).ISOLang)
            Case Else
                CompareInfo = Nothing
        End Select

        clsSort(Of clsEvalDir).Sort(mintEvalDirInd, 1, mEvalDir, 1, mintNEvalDir, New clsCompareByCrit(veintSortCrit, blnDescending, CompareInfo), True, Nothing, 0, 100)
        meintEvalDirSortCritLast = veintSortCrit
        mblnEvalDirSortDownLast = blnDescending
        ' The tops change with the order, so positions are recomputed before the repaint.
        CalcEvalDirPos()
        picEvalDir.Invalidate()
    End Sub



#Region " / **** Eventprozeduren (Menus, Controls, ...) **** / "

#Region " / *** Eventprozeduren Diagramme *** / "
    Private Sub _picDiagram_0_Paint(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.PaintEventArgs) Handles picDiagram_0.Paint
        With eventArgs
            .Graphics.Clear(gColors(clsColors.menuType.DiaBg))
            Call DiaShow(.Graphics, 0)
        End With
    End Sub
    Private Sub _picDiagram_1_Paint(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.PaintEventArgs) Handles picDiagram_1.Paint
        With eventArgs
            .Graphics.Clear(gColors(clsColors.menuType.DiaBg))
            Call DiaShow(.Graphics, 1)
        End With
    End Sub
#End Region


    Private Sub picEvalDir_Paint(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.PaintEventArgs) Handles picEvalDir.Paint
        With eventArgs
            EvalDirShow(.Graphics)
        End With
    End Sub

    ''' <summary>
    ''' Changing the mistake/time weight recomputes every row and repaints; the event is ignored
    ''' during construction.
    ''' </summary>
    Private Sub hsbMisTime_ValueChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles hsbMisTime.ValueChanged
        If Not (mblnInitializeDone) Then Exit Sub

        RefreshHsbMisTimeLabels()
        EvalDirCalc2()

        picEvalDir.Invalidate()
    End Sub

    ''' <summary>
    ''' Changing the weight of earlier units recomputes every row's blended value and repaints; the
    ''' event is ignored during construction.
    ''' </summary>
    Private Sub hsbThisPrev_ValueChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles hsbThisPrev.ValueChanged
        If Not (mblnInitializeDone) Then Exit Sub

        RefreshHsbThisPrevLabels()
        EvalDirCalc2()

        picEvalDir.Invalidate()
    End Sub

    Private Sub RefreshHsbMisTimeLabels()
        ' The labels show complementary shares; for example, slider value 30 gives 70% for
        ' mistakes and 30% for time.
        lblMisShare.Text = Ty("Fehlerquotient§01197§") & "  " & Tx(Ty("~1%§08262§"), CultStr(100 - hsbMisTime.Value))
        lblTimeShare.Text = Tx(Ty("~1%§08263§"), CultStr(hsbMisTime.Value)) & "  " & Ty("Beantwortungszeit§01198§")
    End Sub

    Private Sub RefreshHsbThisPrevLabels()
        lblThisShare.Text = Ty("diese Lektion§01199§") & "  " & Tx(Ty("~1%§08264§"), CultStr(100 - hsbThisPrev.Value))
        lblPrevShare.Text = Tx(Ty("~1%§08265§"), CultStr(hsbThisPrev.Value)) & "  " & Ty("frühere Lektionen§01200§")
    End Sub

    ''' <summary>
    ''' A scroll by the user forgets the hover line, which the clear in EvalDirShow removes anyway,
    ''' and repaints.
    ''' </summary>
    Private Sub vsbEvalDir_ValueChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles vsbEvalDir.ValueChanged

        If Not mblnInitializeDone Then Exit Sub
        If Not mblnChangingVsb And Not (mblnShowEvalDirRunning) Then
            mintLastLineX_Px = 0
            mintLastLineY_Px = 0
            picEvalDir.Invalidate()
        End If
    End Sub

#Region " / *** Eventprozeduren Commands *** / "
    ''' <summary>
    ''' Setting Cancel stops the default help-button handling after the hint is shown.
    ''' </summary>
    Private Sub Form_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.HelpButtonClicked
        Call gHelp.ShowHint(False, gWinOpt)
        e.Cancel = True
    End Sub

    Private Sub imgHint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles picHint.Click
        gHelp.ShowHint(False, gWinOpt)
    End Sub


    ''' <summary>
    ''' Copies the visible rows, in display order, as tab-separated text: a header block, one line
    ''' of column titles, then one line per row. Missing values become empty text, and no percent
    ''' sign is added.
    ''' </summary>
    Private Sub cmdEvalDirToClipboard_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEvalDirToClipboard.Click
        If (mintNEvalDir = 0) Then
            MsgBox(Ty("Keine Einträge gefunden!§09792§"))
            Exit Sub
        End If


        Dim X As Integer
        Dim intI As Integer
        Dim intNShown As Integer
        Dim sb As New System.Text.StringBuilder


        Dim strBeginDateTime As String = CultStr(mUnitOpt.mdtmBeginDateTime, True)

        sb.AppendLine(String.Concat(Ty("V+datei:§09793§"), vbTab, mAct.mstrFolder, " - ", mAct(False)))
        sb.AppendLine(String.Concat(Ty("Trainingstyp:§09794§"), vbTab, gfrmFrame.NameOfTrainType(mUnitOpt.meintTrainType)))
        sb.AppendLine(String.Concat(Ty("Beginn der Lektion:§09795§"), vbTab, strBeginDateTime))
        sb.AppendLine(String.Concat(Ty("Ende der Lektion:§09796§"), vbTab, CultStr(mdtmEvaluateCalled, True)))
        sb.AppendLine(String.Concat(Ty("Punktzahl:§09797§"), vbTab, DataStr(mUnitOpt.mintPoints)))


        sb.AppendLine()

        sb.Append(lblVocID.Text)
        sb.Append(vbTab & Ty("Lesezeichen§09799§"))
        sb.Append(vbTab & mVF.Lang(1).Caption)
        sb.Append(vbTab & mVF.Lang(2).Caption)

        Dim strColumn As String

        ' Titles are written only for the shown statistic columns, in the same order as the values
        ' below.
        For intI = 0 To mintM_COLS - 1
            If Not mblnShowStatCol(intI) Then Continue For
            Select Case intI
                Case 0 : strColumn = Ty("Fehler in Prozent§09800§")
                Case 1 : strColumn = Ty("Zeit in Sekunden§09801§")
                Case 2 : strColumn = Ty("Lektionswertung (0-100)§09802§")
                Case 3 : strColumn = Ty("Alte Wertung (0-100)§09803§")
                Case 4 : strColumn = Ty("Gesamtwertung (0-100)§09804§")
                Case 5 : strColumn = Ty("Fläche im Tutorsystem§09805§")
                Case Else : UnexpectedCase("") : strColumn = lblColumn(intI).Text
            End Select
            sb.Append(vbTab & strColumn)
        Next

        sb.AppendLine()

        For intI = 1 To mintNEvalDir
            X = mintEvalDirInd(intI)
            With mEvalDir(X)
                ' Hidden (not learned) rows are left out, so the count in the message equals the
                ' rows written.
                If Not .mblnVisib Then Continue For

                intNShown += 1

                sb.Append(DataStr(mAbfEvals.mAbfEval(X).mintVocID))
                sb.Append(vbTab)

                Dim dirFilterSort As clsFilterSort
                dirFilterSort = mAct.mFilterSorts.ItemOfVocID(mAbfEvals.mAbfEval(X).mintVocID, False)
                If Not dirFilterSort Is Nothing Then
                    If dirFilterSort.Bookmark Then sb.Append("x")
                End If

                Dim shoCLang As Short
                For shoCLang = 1 To 2
                    sb.Append(vbTab & .mCapt(shoCLang).FullText())
                Next shoCLang

                For intCol As Short = 0 To mintM_COLS - 1
                    If mblnShowStatCol(intCol) Then
                        sb.Append(vbTab & EvalDirShowColText(mEvalDir(X), intCol, Nothing, "", ""))
                    End If
                Next

                sb.AppendLine()
            End With
        Next

        Clipboard.SetText(sb.ToString)

        MsgBox(Tx(Ty("Die Einzelauswertung mit ~1 Einträgen wurde in die Zwischenablage kopiert und kann jetzt z.B. in eine Excel-Tabelle eingefügt werden.§09806§"), _
                    CultStr(intNShown, True)))

    End Sub


#End Region
#End Region

End Class
