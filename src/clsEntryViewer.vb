' Shows a preview of an entry in two parts, each drawn by a clsVP into its own PictureBox with its
' own VScrollBar. CallSplit builds the clsVEntry for both parts, either by wrapping plain text in
' entry/word/line markup or by loading a row of the vocabulary table. mintLastVocID records what
' was loaded: 0 for nothing, -1 for plain text, otherwise the row id. CalcLayout and RefreshLayout
' compose and lay out both parts only for a positive id, and Paint draws them or clears the box.
' The visibility flags chosen in the constructor decide which line types CallPPP adds to the
' format.
Option Explicit On

Imports System.Drawing.Graphics

Friend Class clsEntryViewer
  ' complex fields
  Private mpic(1) As PictureBox
  Private mvsb(1) As VScrollBar
  ''' <summary>
  ''' 1-based by part number; index 0 is never filled.
  ''' </summary>
  Private mVP(2) As clsVP ' Part 1 and Part 2
  ' dynamic fields
  Private mblnVisWrdLinNormal As Boolean
  Private mblnVisWrdLinComment As Boolean
  Private mblnVisWrdLinForm As Boolean
  Private mblnVisWrdLinRig As Boolean
  Private mblnVisWrdLinWro As Boolean
  Private mblnVisWrdLinInfo As Boolean
  Private mblnVisWrdLinPuz As Boolean
  Private mblnVisPhrLinNormal As Boolean
  Private mblnVisPhrLinComment As Boolean
  Private mblnVisPhrLinForm As Boolean
  Private mblnVisPhrLinRig As Boolean
  Private mblnVisPhrLinWro As Boolean
  Private mblnVisPhrLinInfo As Boolean
  Private mblnVisPhrLinPuz As Boolean
  ''' <summary>
  ''' Filled at indexes 1 and 2 in the constructor, but read through the genuCT value of the part in
  ''' CalcPart, CallPPP and Paint.
  ''' </summary>
  Private mVPLayoutArgs(2) As clsVPLayoutArgs
  Private mVPLayoutScale As New clsVPLayoutScale
  ''' <summary>
  ''' Compared with the requested id so an unchanged entry is not rebuilt, and tested for &gt; 0
  ''' before any layout or painting.
  ''' </summary>
  Private mintLastVocID As Integer

  ''' <summary>
  ''' Kept private so the viewer can only be built with its picture boxes and scroll bars.
  ''' </summary>
  Private Sub New()
    ' used locally only
  End Sub

  ''' <summary>
  ''' Both views start without a clsVF or options, which Initialize supplies later. The default
  ''' visibility turns on the normal, comment, form and info lines for both words and phrases.
  ''' </summary>
  Friend Sub New(ByVal pic1 As PictureBox, ByVal vsb1 As VScrollBar, ByVal pic2 As PictureBox, ByVal vsb2 As VScrollBar, ByVal vSpellWrong As clsSpellWrong)
    ' user constructor
    mpic(0) = pic1 : mvsb(0) = vsb1
    mpic(1) = pic2 : mvsb(1) = vsb2

    mVPLayoutArgs(1) = New clsVPLayoutArgs(genuCT.QU)
    mVPLayoutArgs(2) = New clsVPLayoutArgs(genuCT.AN)

    mVP(1) = New clsVP
    mVP(2) = New clsVP
    mVP(1).Initialize(Nothing, Nothing, Nothing, gColors, vSpellWrong, gUser, clsPicStyle.menuType.Edit)
    mVP(2).Initialize(Nothing, Nothing, Nothing, gColors, vSpellWrong, gUser, clsPicStyle.menuType.Edit)

    mVPLayoutArgs(1).SetInsetEntryViewer()
    mVPLayoutArgs(2).SetInsetEntryViewer()
    SetPrefsExp()
    SetVisibility(True, True, True, False, False, True, False, _
                  True, True, True, False, False, True, False)
    ClearView()
  End Sub

  ''' <summary>
  ''' Initializes both views again, this time with the real data and options.
  ''' </summary>
  Friend Sub Initialize(ByVal vVF As clsVF, ByVal vUnitOpt As clsUnitOpt, ByVal vOptionsOpt As clsOptionsOpt, ByVal vSpellWrong As clsSpellWrong)
    mVP(1).Initialize(vVF, vUnitOpt, vOptionsOpt, gColors, vSpellWrong, gUser, clsPicStyle.menuType.Edit)
    mVP(2).Initialize(vVF, vUnitOpt, vOptionsOpt, gColors, vSpellWrong, gUser, clsPicStyle.menuType.Edit)
  End Sub

  ''' <summary>
  ''' Any positive id then differs from the last one, so the next CallSplit rebuilds even when not
  ''' forced.
  ''' </summary>
  Friend Sub ClearView()
    mintLastVocID = 0
  End Sub

  Friend Sub SetVisibility( _
  ByVal vblnWrdLinNormal As Boolean, ByVal vblnWrdLinComment As Boolean, ByVal vblnWrdLinForm As Boolean, ByVal vblnWrdLinRig As Boolean, ByVal vblnWrdLinWro As Boolean, ByVal vblnWrdLinInfo As Boolean, ByVal vblnWrdLinPuz As Boolean, _
  ByVal vblnPhrLinNormal As Boolean, ByVal vblnPhrLinComment As Boolean, ByVal vblnPhrLinForm As Boolean, ByVal vblnPhrLinRig As Boolean, ByVal vblnPhrLinWro As Boolean, ByVal vblnPhrLinInfo As Boolean, ByVal vblnPhrLinPuz As Boolean)
    ' Called by Sub New

    mblnVisWrdLinNormal = vblnWrdLinNormal
    mblnVisWrdLinComment = vblnWrdLinComment
    mblnVisWrdLinForm = vblnWrdLinForm
    mblnVisWrdLinRig = vblnWrdLinRig
    mblnVisWrdLinWro = vblnWrdLinWro
    mblnVisWrdLinInfo = vblnWrdLinInfo
    mblnVisWrdLinPuz = vblnWrdLinPuz

    mblnVisPhrLinNormal = vblnPhrLinNormal
    mblnVisPhrLinComment = vblnPhrLinComment
    mblnVisPhrLinForm = vblnPhrLinForm
    mblnVisPhrLinRig = vblnPhrLinRig
    mblnVisPhrLinWro = vblnPhrLinWro
    mblnVisPhrLinInfo = vblnPhrLinInfo
    mblnVisPhrLinPuz = vblnPhrLinPuz
  End Sub

  ''' <summary>
  ''' Each non-empty text becomes a single line of a single word; an empty text gives an empty
  ''' entry. Afterwards mintLastVocID is -1, so CalcLayout, RefreshLayout and Paint treat the view
  ''' as empty.
  ''' </summary>
  Friend Sub CallSplit(ByVal vVF As clsVF, ByVal vstrNormalText1 As String, ByVal vstrNormalText2 As String)
    ' Called by frmDBEdit.Format2Line

    Dim strText As String

    If vstrNormalText1 <> "" Then
      strText = "[ent]" & vbNewLine & _
                " [wrd]" & vbNewLine & _
                "  [lin]" & vstrNormalText1 & "[/lin]" & vbNewLine & _
                " [/wrd]" & vbNewLine & _
                "[/ent]"
      mVP(1).VEntry = New clsVEntry(1, strText, False, False, False, False, Nothing, -1, False, "")
      mVP(1).CreateNewFillIns()
    Else
      mVP(1).VEntry = New clsVEntry(1, "", False, False, False, False, Nothing, -1, False, "")
      mVP(1).CreateNewFillIns()
    End If
    If vstrNormalText2 <> "" Then
      strText = "[ent]" & vbNewLine & _
                " [wrd]" & vbNewLine & _
                "  [lin]" & vstrNormalText2 & "[/lin]" & vbNewLine & _
                " [/wrd]" & vbNewLine & _
                "[/ent]"
      mVP(2).VEntry = New clsVEntry(2, strText, False, False, False, False, Nothing, -1, False, "")
      mVP(2).CreateNewFillIns()
    Else
      mVP(2).VEntry = New clsVEntry(2, "", False, False, False, False, Nothing, -1, False, "")
      mVP(2).CreateNewFillIns()
    End If

    mintLastVocID = -1
  End Sub

  ''' <summary>
  ''' Looks the row up by its primary key with Rows.Find; part 1 takes its text from the clsVF
  ''' default member and part 2 from VEntry2.
  ''' </summary>
  Friend Sub CallSplit(ByVal vVF As clsVF, ByVal vintVocID As Integer, ByVal vblnEvenIfVocIDIsUnchanged As Boolean, ByVal vblnCreateAutoTextRigPuz As Boolean, ByVal vblnCreateAutoTextAudPho As Boolean, ByVal vblnCreateAutoTextPic As Boolean, ByVal vblnOnlyIfExisting As Boolean)
    ' called by RefreshView, TxtMedRead

    Dim rowCurEntry As DataRow

    Try
      ' Called twice with id 42 and vblnEvenIfVocIDIsUnchanged False, the second call returns at
      ' once.
      If vintVocID = mintLastVocID And Not vblnEvenIfVocIDIsUnchanged Then Return

      rowCurEntry = vVF.mdtabVoc.Rows.Find(vintVocID)
      ' A missing row gives two empty entries, but the id is still recorded below.
      If rowCurEntry Is Nothing Then
        mVP(1).VEntry = New clsVEntry(1, "", False, False, False, False, Nothing, -1, False, "")
        mVP(2).VEntry = New clsVEntry(2, "", False, False, False, False, Nothing, -1, False, "")
      Else
        mVP(1).VEntry = New clsVEntry(1, vVF(rowCurEntry), vblnCreateAutoTextRigPuz, vblnCreateAutoTextAudPho, vblnCreateAutoTextPic, vblnOnlyIfExisting, vVF, -1, False, "")
        mVP(2).VEntry = New clsVEntry(2, vVF.VEntry2(rowCurEntry), vblnCreateAutoTextRigPuz, vblnCreateAutoTextAudPho, vblnCreateAutoTextPic, vblnOnlyIfExisting, vVF, -1, False, "")
      End If

      mVP(1).CreateNewFillIns()
      mVP(2).CreateNewFillIns()
      rowCurEntry = Nothing

      mintLastVocID = vintVocID

    Catch ex As Exception
      mVP(1).VEntry = New clsVEntry(1, "", False, False, False, False, Nothing, -1, False, "")
      mVP(2).VEntry = New clsVEntry(2, "", False, False, False, False, Nothing, -1, False, "")
      mVP(1).CreateNewFillIns()
      mVP(2).CreateNewFillIns()
    End Try
  End Sub

  ''' <summary>
  ''' Position 0 puts both scroll bars back at the top.
  ''' </summary>
  Friend Sub CalcLayout(ByVal vVF As clsVF)
    ' called by frmDBEdit.RefreshView/TxtRead

    If mintLastVocID > 0 Then
      CalcPart(vVF, 1, 0)
      CalcPart(vVF, 2, 0)
    End If
  End Sub

  ''' <summary>
  ''' Position -1 keeps each scroll bar at its current relative position.
  ''' </summary>
  Friend Sub RefreshLayout(ByVal vVF As clsVF)
    If mintLastVocID > 0 Then
      CalcPart(vVF, 1, -1)
      CalcPart(vVF, 2, -1)
    End If
  End Sub

  Private Sub CalcPart(ByVal vVF As clsVF, ByVal vintIPart As Integer, ByVal vshoVsbPosition As Short)
    ' called by CalcLayout, RefreshLayout

    Dim shoV As Short
    Dim blnListFillInColumns As Boolean
    Dim uCurPart As genuCT
    Dim sngVsbValue As Single

    ' Converts the 1-based part number into the 0-based index of its picture box and scroll bar.
    shoV = MinMaxSho(CShort(vintIPart - 1), 0, 1)
    blnListFillInColumns = True

    ' 0 means top and 1 means end; otherwise the current position becomes a fraction of the last
    ' reachable value. With Maximum 100 and LargeChange 10, a Value of 45 gives 45/91, or about
    ' 0.49.
    Select Case vshoVsbPosition
      Case 0 : sngVsbValue = 0
      Case 1 : sngVsbValue = 1
      Case Else
        sngVsbValue = 0
        If mVP(vintIPart).mblnUseVsb Then
          sngVsbValue = CSng(mvsb(shoV).Value / (mvsb(shoV).Maximum - mvsb(shoV).LargeChange + 1))
        End If
    End Select

    uCurPart = CTOfPart(vintIPart)
    ' CallPPP already composes and lays out the part; the part is then laid out a second time
    ' here, and both calls pass False for the layout flag.
    CallPPP(vVF, vintIPart)
    mVP(vintIPart).Layout(uCurPart, mpic(shoV), mVPLayoutArgs(uCurPart), mVPLayoutScale, Not blnListFillInColumns, gColors)
    ' Sets the scroll bar from the new layout and the fraction saved above.
    mVP(vintIPart).MakeVsbText(mvsb(shoV), sngVsbValue)

    mpic(shoV).Visible = True
    mpic(shoV).Invalidate()
  End Sub

  Private Sub CallPPP(ByVal vVF As clsVF, ByVal vintIPart As Integer)
    ' called by CalcPart
    Dim uCurPart As genuCT, menuAddOnPartOld As clsAbf.menuCont

    Dim oPPFormat As New clsVPComposeFormat, shoOrd As Short = 0
    Dim shoV As Short
    ' Same 0-based index as in CalcPart.
    shoV = MinMaxSho(CShort(vintIPart - 1), 0, 1)

    ''''''''''''''''''''''''''''''''''''''''''''''''''
    ' 1. Definition der Formatierung (Ausstattung)
    ''''''''''''''''''''''''''''''''''''''''''''''''''

    'Schriftzuge
    '------------
    menuAddOnPartOld = clsAbf.menuCont.Translation

    ' Zeilen
    oPPFormat.mLinMain.SetValues(False, "", "", "")
    ' The main word line is always added; the main phrase line only if a normal, comment or form
    ' flag for phrases is on.
    oPPFormat.mLinMain.AddType(False, False, True, clsVPComposeFormat.ExistingSep, clsVPComposeFormat.ExistingSep, "", 1, 1000000)
    If mblnVisPhrLinNormal Or mblnVisPhrLinComment Or mblnVisPhrLinForm Then
      oPPFormat.mLinMain.AddType(True, False, True, clsVPComposeFormat.ExistingSep, clsVPComposeFormat.ExistingSep, "", 1, 1000000)
    End If
    ' The word add-ons are shown as " (a; b)" and include only the types whose flag is on; with
    ' the constructor defaults this is only Inf.
    If mblnVisWrdLinRig Or mblnVisWrdLinWro Or mblnVisWrdLinInfo Or mblnVisWrdLinPuz Then
      oPPFormat.mLinAddOfWrd.SetValues(False, " (", "; ", ")")
      If mblnVisWrdLinRig Then oPPFormat.mLinAddOfWrd.AddType(genuAT.Rig, False, True, "= " & clsVPComposeFormat.ExistingSep, clsVPComposeFormat.ExistingSep, "", 1, 1000000)
      If mblnVisWrdLinWro Then oPPFormat.mLinAddOfWrd.AddType(genuAT.Wro, False, True, Ty("nicht:§04361§") & " " & clsVPComposeFormat.ExistingSep, ", ", "", 1, 1000000)
      If mblnVisWrdLinInfo Then oPPFormat.mLinAddOfWrd.AddType(genuAT.Inf, False, True, clsVPComposeFormat.ExistingSep, clsVPComposeFormat.ExistingSep, "", 1, 1000000)
      If mblnVisWrdLinPuz Then oPPFormat.mLinAddOfWrd.AddType(genuAT.Puz, False, True, "# " & clsVPComposeFormat.ExistingSep, ", ", "", 1, 1000000)
    End If
    ' Same as for words, using the phrase flags.
    If mblnVisPhrLinRig Or mblnVisPhrLinWro Or mblnVisPhrLinInfo Or mblnVisPhrLinPuz Then
      oPPFormat.mLinAddOfPhr.SetValues(False, " (", "; ", ")")
      If mblnVisPhrLinRig Then oPPFormat.mLinAddOfPhr.AddType(genuAT.Rig, False, True, "= " & clsVPComposeFormat.ExistingSep, clsVPComposeFormat.ExistingSep, "", 1, 1000000)
      If mblnVisPhrLinWro Then oPPFormat.mLinAddOfPhr.AddType(genuAT.Wro, False, True, Ty("nicht:§04362§") & " " & clsVPComposeFormat.ExistingSep, ", ", "", 1, 1000000)
      If mblnVisPhrLinInfo Then oPPFormat.mLinAddOfPhr.AddType(genuAT.Inf, False, True, clsVPComposeFormat.ExistingSep, clsVPComposeFormat.ExistingSep, "", 1, 1000000)
      If mblnVisPhrLinPuz Then oPPFormat.mLinAddOfPhr.AddType(genuAT.Puz, False, True, "# " & clsVPComposeFormat.ExistingSep, ", ", "", 1, 1000000)
    End If

    ' Medien
    oPPFormat.SetLinMediaForTrain(True, False, False, True, vVF.Stys)

    ' Luecken
    oPPFormat.SetGapStyle(True, True, clsVP.menuGapCont.Solution, clsVP.menuGapStyle.Block, "", "")

    ' Symbol-Hinweisstil
    oPPFormat.SetMedStyle(True, False, clsVP.menuMedStyle.SmallSymbol, clsVP.menuIPAStyle.Text, True, clsVP.menuSortStyle.Delete, "")

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' 2. Ausfuehrung der Formatierung (Positionierung der Fuelltoken etc.)
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    mVP(vintIPart).Compose(genuCT.Irrelevant, oPPFormat, clsVP.menuGapWizard.CreateFillIns, shoOrd, menuAddOnPartOld, False)
    uCurPart = CTOfPart(vintIPart)
    ' Lays out the composed part into its picture box using the layout arguments of that part.
    mVP(vintIPart).Layout(uCurPart, mpic(shoV), mVPLayoutArgs(uCurPart), mVPLayoutScale, False, gColors)
  End Sub

  ''' <summary>
  ''' Sets the scale and alignment the viewer starts with, until CalcExp replaces them.
  ''' </summary>
  Private Sub SetPrefsExp()
    ' Called by Sub New
    mVPLayoutScale.CalcExpEntryViewer()
    mVPLayoutArgs(1).SetAlignmentEntryViewer(1.0!)
    mVPLayoutArgs(2).SetAlignmentEntryViewer(1.0!)
  End Sub

  ''' <summary>
  ''' Replaces the starting values with a scale and alignment taken from the data's styles and the
  ''' options.
  ''' </summary>
  Friend Sub CalcExp(ByVal vVF As clsVF, ByVal vOptionsOpt As clsOptionsOpt)
    ' called by frmDBEdit.EditPanel1_FontSets
    mVPLayoutScale.CalcExpCon(vVF, vOptionsOpt)
    mVPLayoutArgs(1).SetAlignmentCon(vOptionsOpt, vVF.Stys(clsStys.menuParaFactType.MemoCross))
    mVPLayoutArgs(2).SetAlignmentCon(vOptionsOpt, vVF.Stys(clsStys.menuParaFactType.MemoCross))
  End Sub

  Friend Sub Paint(ByVal vintIPart As Integer, ByVal g As Graphics, Optional ByVal vMedsToHighlight As clsVMeds = Nothing)
    ' called by PicSleCol_Paint, PicCopied_Paint, frmDBEdit.CallCopyFrom_Paint, frmDBEdit.PicMed_Paint
    Dim intV As Integer
    Dim uCurPart As genuCT
    Dim blnHighlightFrame As Boolean

    intV = vintIPart - 1

    ' With no entry, or with the -1 of plain text, the picture box is only filled with its back
    ' color.
    If mintLastVocID <= 0 Then
      ' Bildschirm loeschen
      g.Clear(mpic(intV).BackColor)
    Else
      uCurPart = CTOfPart(vintIPart)
      blnHighlightFrame = False
      ' Draws from the scroll position of the part's own scroll bar, at scale 1 and without a
      ' highlight frame.
      mVP(vintIPart).Paint(uCurPart, False, g, mvsb(intV), 0, 0, mVPLayoutArgs(uCurPart), clsVPPaintArgs.menuOutOfCanvasAction.PrintIfPartlyVisible, mpic(intV).ClientRectangle.Width, mpic(intV).ClientRectangle.Height, blnHighlightFrame, "", "", False, False, False, True, 1.0!, mpic(intV).BackColor, Nothing, -1, Nothing, 0, 1.0!, 1.0!, vMedsToHighlight)
    End If
  End Sub

  Friend Function VP(ByVal vintIPart As Integer) As clsVP
    ' Part numbers other than 1 or 2 return Nothing.
    If vintIPart <> 1 And vintIPart <> 2 Then Return Nothing
    Return mVP(vintIPart)
  End Function

  Friend Function PrinOfMouseDownPos(ByVal vintIPart As Integer, ByVal vintX As Integer, ByVal vintY As Integer) As clsPrin
    Dim sho As Integer
    sho = vintIPart - 1
    ' There is no range check here, so vintIPart must be 1 or 2.
    PrinOfMouseDownPos = mVP(vintIPart).PrinOfMouseDownPos(vintX, vintY, mVPLayoutArgs(CTOfPart(vintIPart)))
  End Function

  ''' <summary>
  ''' 1 maps to QU and any other value maps to AN.
  ''' </summary>
  Private Function CTOfPart(ByVal vintPart As Integer) As genuCT
    ' Rückgabe der jeweiligen Konstanten des Teils

    If vintPart = 1 Then
      CTOfPart = genuCT.QU
    Else
      CTOfPart = genuCT.AN
    End If
  End Function
End Class
