' Recomputes the colors of every control on a form and recolors frame symbol images. NewColors
' first collects the root container and all its descendants into an array, level by level. It then
' walks that array backwards, choosing by the control's three-letter name prefix which color
' properties to pass through NewColor. Each property helper reads the original color from the
' control or from the clsControlTag held in Tag, records it when asked, and writes the mapped
' color only if it differs. Shared helpers provide color interpolation and fixed print colors.
Option Strict On
Option Explicit On

Imports VB = Microsoft.VisualBasic

Imports System.Drawing
Imports System.Windows.Forms

Partial Friend Class clsColors



    ''' <summary>
    ''' The mode decides where original colors come from: FirstTime uses live colors and no tag,
    ''' FirstTimeStoreColors records live colors into each control's tag, and RefreshFromTag
    ''' recomputes from those recorded colors instead of from colors an earlier call may already
    ''' have changed. Under On Error Resume Next any failing statement is skipped and processing
    ''' goes on.
    ''' </summary>
    Friend Sub NewColors(ByVal frm As ContainerControl, _
    ByVal veintForm As genuForm, _
    Optional ByVal veintMode As menuResolveMode = menuResolveMode.FirstTime)

        'Neuberechnung aller Farben für alle Kontrollelemente

        On Error Resume Next

        ' Set before any work, so the form counts as processed even if later steps fail.
        FormNewColorsDone(veintForm) = True


        Dim ctrl As Control
        Dim lngMax As Integer
        Dim lngMaxOld As Integer
        Dim lngI As Integer
        Dim aryCtrl() As Control

        'ctrl-Ary muss schon jetzt mit frm gefüllt werden,
        'da sonst bei recht wenigen Kontrollen das Formular vergessen wird
        lngMaxOld = 1
        ' The array is used from index 1, so element 0 stays empty; lngMaxOld is its current upper
        ' bound and lngMax the last filled slot.
        ReDim aryCtrl(lngMaxOld)
        lngMax = 1
        aryCtrl(lngMax) = frm

        'Alle Kontrollelemente auflisten
        lngI = 0
        ' lngI reads while lngMax appends, giving a breadth-first listing that ends when reading
        ' catches up. Example: a form with two panels holding three controls each reaches lngMax 3
        ' after the form, 9 after both panels, and the loop stops at lngI 9.
        Do While lngI < lngMax
            lngI = lngI + 1
            With aryCtrl(lngI)
                If .Controls.Count > 0 Then
                    For Each ctrl In aryCtrl(lngI).Controls
                        ' Contained forms are not listed, so neither they nor their children are
                        ' recolored here.
                        If TypeOf ctrl Is Form = False Then
                            lngMax = lngMax + 1
                            ' Capacity grows 20 past the need. Example: with bound 1, adding the
                            ' second control makes the bound 22, and the next growth happens at
                            ' the 23rd entry.
                            If lngMax > lngMaxOld Then
                                'einen "Sicherheitspuffer schaffen
                                lngMaxOld = lngMax + 20
                                ReDim Preserve aryCtrl(lngMaxOld)
                            End If
                            aryCtrl(lngMax) = ctrl
                        End If
                    Next ctrl
                End If
            End With
        Loop

        ' Processing runs in reverse listing order, so children are handled before their
        ' containers and the root form comes last.
        lngI = lngMax
        Do While lngI >= 1
            Dim ctrlL As clsControlTag
            ctrlL = Nothing
            With aryCtrl(lngI)
                ' In FirstTime ctrlL stays Nothing, so the helpers neither read nor store tag
                ' colors. If Tag holds another type, the cast fails and, under Resume Next, ctrlL
                ' stays Nothing.
                Select Case veintMode
                    Case menuResolveMode.FirstTime
                    Case menuResolveMode.FirstTimeStoreColors, menuResolveMode.RefreshFromTag
                        If .Tag Is Nothing Then
                            ctrlL = New clsControlTag
                            .Tag = ctrlL
                        Else
                            ctrlL = CType(.Tag, clsControlTag)
                        End If
                    Case Else
                        UnexpectedCase("")
                End Select
                Dim strName As String
                strName = .Name
                ' A leading underscore is dropped, so a name like "_txtInput" is classified as
                ' "txt".
                If StrBeginsWith(strName, "_", True) Then
                    strName = Mid(strName, 2)
                End If
                ' Names whose prefix matches no case below get no color change at all.
                Select Case LCase(Left(strName, 3))
                    Case "frm", "mdi", "uct"
                        'Formulare mit jeweils allen Kontrollelementen
                        Call NewColorsBackColor(aryCtrl(lngI), False, veintMode, ctrlL)
                        Call NewColorsForeColor(aryCtrl(lngI), False, veintMode, ctrlL)
                    Case "lab", "lbl", "txt", "chk", "opt", "cbo", "lst", "lvw", "drv", "dir", "fil", "dbg", "tpg", _
                    "dud", "nud", "pnl", "grp"
                        'manche Kontrollelemente auslassen und Sonderfarben bei nächsten Case beachten
                        Call NewColorsBackColor(aryCtrl(lngI), False, veintMode, ctrlL)
                        Call NewColorsForeColor(aryCtrl(lngI), False, veintMode, ctrlL)
                    Case "cmd"
                        Dim blnForCmd As Boolean
                        ' Buttons get the button-specific mapping (True) except on the form named
                        ' frmFrame, where they are mapped like ordinary controls.
                        blnForCmd = (frm.Name = "frmFrame")
                        Call NewColorsBackColor(aryCtrl(lngI), Not blnForCmd, veintMode, ctrlL)
                        Call NewColorsForeColor(aryCtrl(lngI), Not blnForCmd, veintMode, ctrlL)
                        Dim cmd As Button
                        cmd = CType(aryCtrl(lngI), Button)
                        With cmd
                            ' Hover and pressed colors from FlatAppearance are only used by flat
                            ' buttons, so other styles skip them.
                            If .FlatStyle = FlatStyle.Flat Then
                                Call NewColorsMouseDownBackColor(cmd, Not blnForCmd, veintMode, ctrlL)
                                Call NewColorsMouseOverBackColor(cmd, Not blnForCmd, veintMode, ctrlL)
                            End If
                        End With
                    Case "rtf", "mns", "pic"
                        Call NewColorsBackColor(aryCtrl(lngI), False, veintMode, ctrlL)
                    Case "dgv"
                        ' A DataGridView's visible empty area uses BackgroundColor, which is
                        ' separate from BackColor.
                        Call NewColorsBackgroundColor(CType(aryCtrl(lngI), DataGridView), veintMode, ctrlL)

                    Case "tab"
                        'Kein Test nötig
                    Case "dia", "hsb", "upd", "vsb", "mnu", "dat", "tim", "mmc", "dlg", "pgb", "ppr", "wbr"
                        'bleiben unverändert
                End Select
            End With
            lngI = lngI - 1
        Loop

    End Sub

    ''' <summary>
    ''' Every property helper follows the same pattern: choose the original color, optionally store
    ''' it in the tag under its own key, map it with NewColor, and assign only when the result
    ''' differs. Tag reads and writes happen only when a tag is supplied.
    ''' </summary>
    Private Sub NewColorsBackColor(ByVal vctrControl As Control, ByVal vblnForCmd As Boolean, _
    ByVal veintMode As menuResolveMode, ByVal vTag As clsControlTag)

        'Eigenschaft testen und ändern

        Dim colOrg As Color
        Dim objCol As Color

        If veintMode = menuResolveMode.RefreshFromTag And (Not (vTag Is Nothing)) Then
            colOrg = vTag.ValueCol(clsControlTag.menuKeyCol.BackColor)
        Else
            colOrg = vctrControl.BackColor
        End If
        If veintMode = menuResolveMode.FirstTimeStoreColors And (Not (vTag Is Nothing)) Then
            vTag.ValueCol(clsControlTag.menuKeyCol.BackColor) = colOrg
        End If
        objCol = NewColor(colOrg, vblnForCmd)
        ' Skipping the assignment when nothing changed avoids setting the property and the repaint
        ' that may follow.
        If Not objCol.Equals(colOrg) Then vctrControl.BackColor = objCol

    End Sub

    Private Sub NewColorsForeColor(ByVal vctrControl As Control, ByVal vblnForCmd As Boolean, _
    ByVal veintMode As menuResolveMode, ByVal vTag As clsControlTag)

        'Eigenschaft testen und ändern

        Dim colOrg As Color
        Dim objCol As Color

        If veintMode = menuResolveMode.RefreshFromTag And (Not (vTag Is Nothing)) Then
            colOrg = vTag.ValueCol(clsControlTag.menuKeyCol.ForeColor)
        Else
            colOrg = vctrControl.ForeColor
        End If
        If veintMode = menuResolveMode.FirstTimeStoreColors And (Not (vTag Is Nothing)) Then
            vTag.ValueCol(clsControlTag.menuKeyCol.ForeColor) = colOrg
        End If
        objCol = NewColor(colOrg, vblnForCmd)
        If Not objCol.Equals(colOrg) Then vctrControl.ForeColor = objCol

    End Sub

    Private Sub NewColorsBackgroundColor(ByVal vdgv As DataGridView, _
    ByVal veintMode As menuResolveMode, ByVal vTag As clsControlTag)

        'Eigenschaft testen und ändern

        Dim colOrg As Color
        Dim objCol As Color
        If veintMode = menuResolveMode.RefreshFromTag And (Not (vTag Is Nothing)) Then
            colOrg = vTag.ValueCol(clsControlTag.menuKeyCol.DgvBackgroundColor)
        Else
            colOrg = vdgv.BackgroundColor
        End If
        If veintMode = menuResolveMode.FirstTimeStoreColors And (Not (vTag Is Nothing)) Then
            vTag.ValueCol(clsControlTag.menuKeyCol.DgvBackgroundColor) = colOrg
        End If
        ' The grid background is always mapped with the non-button setting.
        objCol = NewColor(colOrg, False)
        If Not objCol.Equals(colOrg) Then vdgv.BackgroundColor = objCol

    End Sub

    Private Sub NewColorsMouseOverBackColor(ByVal vcmdButton As Button, ByVal vblnForCmd As Boolean, _
    ByVal veintMode As menuResolveMode, ByVal vTag As clsControlTag)

        'Eigenschaft testen und ändern

        Dim colOrg As Color
        Dim objCol As Color
        If veintMode = menuResolveMode.RefreshFromTag And (Not (vTag Is Nothing)) Then
            colOrg = vTag.ValueCol(clsControlTag.menuKeyCol.CmdMouseOverBackColor)
        Else
            colOrg = vcmdButton.FlatAppearance.MouseOverBackColor
        End If
        If veintMode = menuResolveMode.FirstTimeStoreColors And (Not (vTag Is Nothing)) Then
            vTag.ValueCol(clsControlTag.menuKeyCol.CmdMouseOverBackColor) = colOrg
        End If
        objCol = NewColor(colOrg, vblnForCmd)
        If Not objCol.Equals(colOrg) Then vcmdButton.FlatAppearance.MouseOverBackColor = objCol

    End Sub

    Private Sub NewColorsMouseDownBackColor(ByVal vcmdButton As Button, ByVal vblnForCmd As Boolean, _
    ByVal veintMode As menuResolveMode, ByVal vTag As clsControlTag)

        'Eigenschaft testen und ändern

        Dim colOrg As Color
        Dim objCol As Color
        If veintMode = menuResolveMode.RefreshFromTag And (Not (vTag Is Nothing)) Then
            colOrg = vTag.ValueCol(clsControlTag.menuKeyCol.CmdMouseDownBackColor)
        Else
            colOrg = vcmdButton.FlatAppearance.MouseDownBackColor
        End If
        If veintMode = menuResolveMode.FirstTimeStoreColors And (Not (vTag Is Nothing)) Then
            vTag.ValueCol(clsControlTag.menuKeyCol.CmdMouseDownBackColor) = colOrg
        End If
        objCol = NewColor(colOrg, vblnForCmd)
        If Not objCol.Equals(colOrg) Then vcmdButton.FlatAppearance.MouseDownBackColor = objCol

    End Sub


    ''' <summary>
    ''' Blends linearly from the first color to the second by the fraction vsngTrans. Values at or
    ''' below 0 return the first color and at or above 1 the second, both with their own alpha. In
    ''' between each channel is Col1 + t*(Col2 - Col1), rounded by CInt, e.g. red 0 to 200 with t
    ''' 0.25 gives 50; the result is built without alpha, so it is opaque.
    ''' </summary>
    Friend Shared Function ColTransition(ByVal vcolCol1 As Color, ByVal vcolCol2 As Color, _
    ByVal vsngTrans As Single) As Color

        'Wandelt Farbe vollständig in andere Farbe über

        Dim sngTemp As Single
        Dim lngRed As Integer
        Dim lngGreen As Integer
        Dim lngBlue As Integer
        Dim colTemp As Color

        sngTemp = vsngTrans
        Select Case sngTemp
            Case Is <= 0
                'vollständig Anfangswert nehmen
                colTemp = vcolCol1
            Case Is >= 1
                'vollständig Endwert nehmen
                colTemp = vcolCol2
            Case Else
                'teilweise übernehmen
                lngRed = CInt(vcolCol1.R + vsngTrans * (CDbl(vcolCol2.R) - CDbl(vcolCol1.R)))
                lngGreen = CInt(vcolCol1.G + vsngTrans * (CDbl(vcolCol2.G) - CDbl(vcolCol1.G)))
                lngBlue = CInt(vcolCol1.B + vsngTrans * (CDbl(vcolCol2.B) - CDbl(vcolCol1.B)))
                colTemp = Color.FromArgb(lngRed, lngGreen, lngBlue)
        End Select
        ColTransition = colTemp

    End Function

    ''' <summary>
    ''' Always black.
    ''' </summary>
    Friend Shared Function ClearColor() As Color

        ClearColor = Color.Black

    End Function

    Friend Shared Function PrintColorBlack() As Color

        PrintColorBlack = Color.Black

    End Function
    Friend Shared Function PrintColorWhite() As Color

        PrintColorWhite = Color.White

    End Function
    ''' <summary>
    ''' Returns the shared stock pen from Pens rather than a new Pen object.
    ''' </summary>
    Friend Shared Function PrintPenBlack() As Pen

        PrintPenBlack = Pens.Black

    End Function


    ''' <summary>
    ''' True when either frame symbol color differs from its constant default, so symbol images need
    ''' recoloring.
    ''' </summary>
    Friend ReadOnly Property FrameSymbolColorsChanged() As Boolean
        Get
            If Me.Item(menuType.FrameSymbolBlue) <> mcolFRAME_SYMBOL_BLUE Then Return True
            If Me.Item(menuType.FrameSymbolYellow) <> mcolFRAME_SYMBOL_YELLOW Then Return True
            Return False
        End Get
    End Property

    ''' <summary>
    ''' vimgGenCopy must hold the unmodified images at the same indexes as the ImageList. Because
    ''' each image is rebuilt from that copy rather than from the current list entry, repeated calls
    ''' do not apply the transformation twice.
    ''' </summary>
    Friend Sub ChangeSymbolColors(ByVal vimlGen As ImageList, ByVal vimgGenCopy() As Image)

        'veraendert Kopie der Ursprungsdateien
        'vimgGenCopy muss schon die Originaldateien enthalten

        Dim lngI As Integer
        Dim clsBmp As clsBitmap

        If Me.FrameSymbolColorsChanged Then
            'Kopien nach Orginal übertragen und Sonderfarben erzeugen
            For lngI = 0 To vimlGen.Images.Count - 1
                ' Black and the list's transparent color are handed to clsBitmap alongside the
                ' source image; an image whose load fails keeps its current list entry.
                clsBmp = New clsBitmap(vimgGenCopy(lngI), Color.Black, vimlGen.TransparentColor)
                If clsBmp.LoadSuccess Then
                    clsBmp.Transform(gColors)
                    clsBmp.Save(vimlGen, lngI)
                End If
            Next lngI
        Else
            'Kopien nach Orginal übertragen
            For lngI = 0 To vimlGen.Images.Count - 1
                ' With default symbol colors the untouched copies are simply restored.
                vimlGen.Images(lngI) = vimgGenCopy(lngI)
            Next lngI
        End If

    End Sub
    ''' <summary>
    ''' Sets a button's normal, hover and pressed background colors from the three frame symbol
    ''' entries of this color set.
    ''' </summary>
    Friend Sub ChangeSymbolBackColors(ByVal cmd As Button)

        With cmd
            .BackColor = Me(Vokabeltrainer.clsColors.menuType.FrameSymbolNorm)
            .FlatAppearance.MouseOverBackColor = Me(Vokabeltrainer.clsColors.menuType.FrameSymbolMove)
            .FlatAppearance.MouseDownBackColor = Me(Vokabeltrainer.clsColors.menuType.FrameSymbolDown)
        End With

    End Sub

End Class
