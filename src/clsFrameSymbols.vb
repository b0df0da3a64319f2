' Keeps an ordered row of clsImageButton symbols inside one container control and lays the visible
' ones out horizontally. Symbols are appended with Add, and AddGap flags a wider gap after the
' symbol just added. Show, Hide or SetVisible change a symbol's visibility by its menuType.
' Refresh then measures the visible row, places it by the chosen alignment, and updates control
' visibility and z-order. SetTextAndIPAToolTips fills the tooltips of the four frame text and
' phonetic-script symbols according to the current training type.
Option Explicit On

Friend Class clsFrameSymbols
	
	''' <summary>
	''' Spacing between neighbouring visible symbols; the extra width is added on top of it where a
	''' gap was flagged.
	''' </summary>
	Private Const mintGAP_WIDTH_px As Integer = 3
	Private Const mintEXTRA_GAP_WIDTH_px As Integer = 8
	
	''' <summary>
	''' Both arrays are 1-based up to mintNSymbol; slot 0 is created by ReDim but never used.
	''' mblnGapAfterSymbol(i) marks an extra gap after symbol i.
	''' </summary>
	Private mSymbol() As clsImageButton
	Private mblnGapAfterSymbol() As Boolean
	Private mintNSymbol As Integer
	Private mctrContainer As System.Windows.Forms.Control
	Private mhalAlignment As System.Windows.Forms.HorizontalAlignment
	Private mimlImages As System.Windows.Forms.ImageList
	Private mintBorder_px As Integer
	''' <summary>
	''' Width used for Right alignment. A value of 0 means none is stored yet, and in that case
	''' Refresh reads the container's width once.
	''' </summary>
	Private mintLastContainerWidth_px As Integer
	
	
	Friend Sub New(ByVal vctrContainer As System.Windows.Forms.Control, ByVal vhalAlignment As System.Windows.Forms.HorizontalAlignment, ByVal vimlImages As System.Windows.Forms.ImageList, ByVal vintBorder_px As Integer)
		mctrContainer = vctrContainer
		mhalAlignment = vhalAlignment
		mimlImages = vimlImages
		mintBorder_px = vintBorder_px
		mintLastContainerWidth_px = 0
	End Sub
	
	''' <summary>
	''' Linear search returning the first symbol of that type, or Nothing when none was added.
	''' </summary>
	Friend ReadOnly Default Property Symbol(ByVal veintType As clsImageButton.menuType) As clsImageButton
		Get
			Dim intI As Integer
			Symbol = Nothing
			For intI = 1 To mintNSymbol
				If mSymbol(intI).Type = veintType Then
					Symbol = mSymbol(intI)
					Exit For
				End If
			Next intI
		End Get
	End Property
	
	Friend ReadOnly Property SymbolVisible(ByVal veintType As clsImageButton.menuType) As Boolean
		Get
			Dim lSymbol As clsImageButton
			lSymbol = Symbol(veintType)
			If lSymbol Is Nothing Then
				SymbolVisible = False
			Else
				SymbolVisible = lSymbol.Visible
			End If
		End Get
	End Property
	
	Friend Sub Add(ByVal veintType As clsImageButton.menuType, ByVal vctrControl As System.Windows.Forms.Control, ByVal vmmuMenuItem As System.Windows.Forms.ToolStripMenuItem, ByVal vToolTip As System.Windows.Forms.ToolTip, ByVal vstrImageNameBase As String, Optional ByVal vblnHasInactiveState As Boolean = False)
		Add(New clsImageButton(Me, veintType, vctrControl, vmmuMenuItem, vToolTip, vstrImageNameBase, vblnHasInactiveState))
	End Sub
	
	Friend Sub AddGap()
		' A gap belongs to the preceding symbol, so at least one symbol must exist.
		If mintNSymbol = 0 Then
			UnexpectedCase("")
			Exit Sub
		End If
		mblnGapAfterSymbol(mintNSymbol) = True
	End Sub

	Friend Sub Add(ByVal vSymbol As clsImageButton)
		mintNSymbol = mintNSymbol + 1
		' Both arrays grow by one so their indexes stay in step; the new gap flag starts False.
		ReDim Preserve mSymbol(mintNSymbol)
		ReDim Preserve mblnGapAfterSymbol(mintNSymbol)
		mSymbol(mintNSymbol) = vSymbol
	End Sub
	
	Friend ReadOnly Property ImageList() As System.Windows.Forms.ImageList
		Get
			ImageList = mimlImages
		End Get
	End Property
	
	''' <summary>
	''' Only flags change here; controls are updated when Refresh runs.
	''' </summary>
	Friend Sub HideAll()
		Dim intI As Integer
		
		For intI = 1 To mintNSymbol
			mSymbol(intI).Visible = False
		Next intI
	End Sub
	
	''' <summary>
	''' Like the other Show groups, this neither hides other symbols nor passes a refresh request.
	''' </summary>
	Friend Sub ShowBackPauseStat()
		With Me
			.Show(clsImageButton.menuType.FrameBack)
			.Show(clsImageButton.menuType.FramePause)
			.Show(clsImageButton.menuType.FrameStat)
		End With
	End Sub
	
	Friend Sub ShowOutputBackPreviewPrint()
		With Me
			.Show(clsImageButton.menuType.OutputBack)
			.Show(clsImageButton.menuType.OutputPreview)
			.Show(clsImageButton.menuType.OutputPrint)
		End With
	End Sub
	
	Friend Sub ShowIPA(ByVal vUnitOpt As clsUnitOpt)
		With Me
			.Show(clsImageButton.menuType.FrameIPAQU)
			.Show(clsImageButton.menuType.FrameIPAAN)
		End With
		
		' Fills all four tooltips, including the two text symbols this method does not show.
		SetTextAndIPAToolTips(vUnitOpt)
	End Sub
	
	Friend Sub ShowTextAndIPA(ByVal vUnitOpt As clsUnitOpt)
		With Me
			.Show(clsImageButton.menuType.FrameIPAQU)
			.Show(clsImageButton.menuType.FrameIPAAN)
			.Show(clsImageButton.menuType.FrameTextQU)
			.Show(clsImageButton.menuType.FrameTextAN)
		End With
		
		SetTextAndIPAToolTips(vUnitOpt)
	End Sub
	
	Private Sub SetTextAndIPAToolTips(ByVal vUnitOpt As clsUnitOpt)
		Dim i As Integer
		Dim strTextTTpQU As String
		Dim strTextTTpAN As String
		Dim strIPATTpQU As String
		Dim strIPATTpAN As String
		Dim strShowText As String
		Dim strShowIPA As String
		
		strTextTTpQU = ""
		strTextTTpAN = ""
		strIPATTpQU = ""
		strIPATTpAN = ""
		
		' Pass 1 builds the tooltips for the text symbols, pass 2 those for the phonetic-script
		' symbols. In each pass strShowText ends up as the QU tooltip and strShowIPA as the AN
		' tooltip, whatever their names suggest.
		For i = 1 To 2
			If i = 1 Then
				strShowIPA = Ty("Vertonten Text anzeigen / ausblenden§07721§")
				strShowText = strShowIPA
			Else
				strShowIPA = Ty("Lautschrift einblenden / ausblenden§07722§")
				strShowText = strShowIPA
			End If
			
			' With no unit options, both tooltips keep the plain base string. Otherwise Tx inserts
			' that base string at the ~1 placeholder of a side-specific label.
			If Not vUnitOpt Is Nothing Then
				Select Case vUnitOpt.meintTrainType
					Case genuTT.View, genuTT.Connect, genuTT.Speak
						strShowText = Tx(Ty("V+{{vocabulary}}-Anzeigefelder links: ~1§07723§"), strShowText)
						strShowIPA = Tx(Ty("V+{{vocabulary}}-Anzeigefelder rechts: ~1§07724§"), strShowIPA)
					Case genuTT.Train, genuTT.Super, genuTT.Dictation
						' A Super exam keeps the plain strings, as Search does.
						If (vUnitOpt.meintTrainType = genuTT.Super) And vUnitOpt.IsExam Then
							
						Else
							strShowText = Tx(Ty("Fragefeld: ~1§07725§"), strShowText)
							strShowIPA = Tx(Ty("Antwortfeld: ~1§07726§"), strShowIPA)
						End If
					Case genuTT.MChoice
						strShowText = Tx(Ty("Fragefeld: ~1§07727§"), strShowText)
						strShowIPA = Tx(Ty("Antwortfelder: ~1§07728§"), strShowIPA)
					Case genuTT.Memo
						strShowText = Tx(Ty("Sprache 1: ~1§07729§"), strShowText)
						strShowIPA = Tx(Ty("Sprache 2: ~1§07730§"), strShowIPA)
					Case genuTT.Search
						
					Case genuTT.Cross
						strShowText = Tx(Ty("Fragefelder: ~1§07731§"), strShowText)
						' Only pass 1 gets a fixed puzzle-field string for the answer side; pass 2
						' keeps the plain phonetic string there.
						If i = 1 Then
							strShowIPA = Tx(Ty("Rätselfeld: Text anzeigen / ausblenden§07732§"), strShowIPA)
						End If
					Case genuTT.Type
						strShowText = Tx(Ty("Vorlage: ~1§07733§"), strShowText)
						strShowIPA = Tx(Ty("Eingabefeld: ~1§07734§"), strShowIPA)
						' The labels are still set before the unexpected case is reported.
						UnexpectedCase("")
					Case genuTT.None
						UnexpectedCase("")
					Case Else
						UnexpectedCase("")
				End Select
			End If
			
			If i = 1 Then
				strTextTTpQU = strShowText
				strTextTTpAN = strShowIPA
			Else
				strIPATTpQU = strShowText
				strIPATTpAN = strShowIPA
			End If
		Next i
		
		' Symbol returns Nothing for a type never added, so all four frame text and IPA symbols
		' must exist before this runs.
		Me.Symbol(clsImageButton.menuType.FrameTextQU).ToolTip = strTextTTpQU
		Me.Symbol(clsImageButton.menuType.FrameTextAN).ToolTip = strTextTTpAN
		Me.Symbol(clsImageButton.menuType.FrameIPAQU).ToolTip = strIPATTpQU
		Me.Symbol(clsImageButton.menuType.FrameIPAAN).ToolTip = strIPATTpAN
	End Sub
	
	Friend Sub Show(ByVal veintType As clsImageButton.menuType, Optional ByVal vblnRefresh As Boolean = False)
		SetVisible(veintType, True, vblnRefresh)
	End Sub
	
	Friend Sub Hide(ByVal veintType As clsImageButton.menuType, Optional ByVal vblnRefresh As Boolean = False)
		SetVisible(veintType, False, vblnRefresh)
	End Sub
	
	Friend Sub SetVisible(ByVal veintType As clsImageButton.menuType, ByVal vblnVisible As Boolean, Optional ByVal vblnRefresh As Boolean = False)
		Dim lSymbol As clsImageButton
		
		lSymbol = Symbol(veintType)
		If lSymbol Is Nothing Then
			UnexpectedCase("")
			Exit Sub
		End If
		
		' The per-type setting in gShow can veto showing, but it never forces a symbol visible.
		vblnVisible = vblnVisible And gShow.Symbol(veintType)
		
		' Full-screen buttons get refreshed on the frame on every show request, even when they are
		' already visible.
		If vblnVisible Then
			Select Case lSymbol.Type
				Case clsImageButton.menuType.FrameTrazFullScreen
					gfrmFrame.RefreshCmdGenTrazFullScreen()
				Case clsImageButton.menuType.FrameFullScreen
					gfrmFrame.RefreshCmdGenFullScreen()
			End Select
		End If
		
		' Visible changes only on an actual state change. Without vblnRefresh, the caller must
		' call Refresh for layout and control visibility to follow.
		If vblnVisible <> lSymbol.Visible Then
			lSymbol.Visible = vblnVisible
			If vblnRefresh Then Refresh()
		End If
	End Sub
	
	Friend Sub Refresh(Optional ByVal vintContainerWidth As Integer = 0)
		Dim intI As Integer
		
		Dim lSymbolCount As Integer
		Dim lGapPending As Boolean
		Dim lSymbol As clsImageButton
		Dim lContainerLeft As Integer
		Dim lTotalVisibleSymbolWidth As Integer
		
		'Breite des sichtbaren Containers feststellen
		If vintContainerWidth > 0 Then
			' A positive width from the caller replaces the stored one; otherwise the container's
			' width is read only while none is stored.
			mintLastContainerWidth_px = vintContainerWidth
		ElseIf mintLastContainerWidth_px = 0 Then 
			mintLastContainerWidth_px = mctrContainer.Width
		End If
		
		'Gesamtlänge messen
		lGapPending = False
		' The first pass sums visible widths plus spacing. Gap flags on hidden symbols still
		' count, and a pending gap applies only between two visible symbols, so gaps before the
		' first visible one are dropped. E.g. three visible 24 px symbols with a gap after the
		' first total 24 + 3 + 8 + 24 + 3 + 24 = 86 px.
		lSymbolCount = 0
		lTotalVisibleSymbolWidth = 0
		For intI = 1 To mintNSymbol
			lSymbol = mSymbol(intI)
			If lSymbol.Visible Then
				If lSymbolCount > 0 Then
					lTotalVisibleSymbolWidth = lTotalVisibleSymbolWidth + mintGAP_WIDTH_px
					If lGapPending Then lTotalVisibleSymbolWidth = lTotalVisibleSymbolWidth + mintEXTRA_GAP_WIDTH_px
				End If
				lGapPending = False
				lSymbolCount = lSymbolCount + 1
				lTotalVisibleSymbolWidth = lTotalVisibleSymbolWidth + lSymbol.Control.Width
			End If
			If mblnGapAfterSymbol(intI) Then lGapPending = True
		Next intI
		
		'linkesten sichtbaren Pixel feststellen
		Select Case mhalAlignment
			Case Windows.Forms.HorizontalAlignment.Left
				lContainerLeft = mintBorder_px
			Case Windows.Forms.HorizontalAlignment.Right
				' E.g. a 200 px container, border 4 and 86 px of symbols give a left edge of 110;
				' a row wider than the space available gets a negative start.
				lContainerLeft = mintLastContainerWidth_px - mintBorder_px - lTotalVisibleSymbolWidth
			Case Windows.Forms.HorizontalAlignment.Center
				If vintContainerWidth > 0 Then
					' Centering uses the passed width or the live container width, not the stored
					' one, and ignores the border.
					lContainerLeft = vintContainerWidth \ 2 - lTotalVisibleSymbolWidth \ 2
				Else
					lContainerLeft = mctrContainer.Width \ 2 - lTotalVisibleSymbolWidth \ 2
				End If
		End Select
		
		'Front-to-Back positionieren
		lGapPending = False
		' The second pass repeats the same spacing rules, so positions match the measured total.
		lSymbolCount = 0
		For intI = 1 To mintNSymbol
			lSymbol = mSymbol(intI)
			If lSymbol.Visible Then
				If lSymbolCount > 0 Then
					lContainerLeft = lContainerLeft + mintGAP_WIDTH_px
					If lGapPending Then lContainerLeft = lContainerLeft + mintEXTRA_GAP_WIDTH_px
				End If
				
				'Position abspeichern
				lSymbol.Control.Left = lContainerLeft
				lGapPending = False
				lSymbolCount = lSymbolCount + 1
				lContainerLeft = lContainerLeft + lSymbol.Control.Width
				
				lSymbol.SetMouseOut()
			End If
			' Runs for every symbol, so hidden symbols get their controls hidden here.
			SetCtrVisible(lSymbol.Control, lSymbol.Visible)
			If mblnGapAfterSymbol(intI) Then lGapPending = True
		Next intI
		
		'Back-to-Front anzeigen
		For intI = mintNSymbol To 1 Step -1
			' Walking from last to first leaves the first symbol on top of the z-order where
			' controls overlap.
			lSymbol = mSymbol(intI)
			If lSymbol.Visible Then
				lSymbol.Control.BringToFront()
				Call lSymbol.Control.Invalidate()
			End If
		Next intI
	End Sub
	
	Friend Sub SetMouseOutAll()
		Dim intI As Integer
		' Resets hover state for every symbol, visible or not.
		For intI = 1 To mintNSymbol
			mSymbol(intI).SetMouseOut()
		Next intI
	End Sub
	
	Friend ReadOnly Property Container() As System.Windows.Forms.Control
		Get
			Container = mctrContainer
		End Get
	End Property
End Class
