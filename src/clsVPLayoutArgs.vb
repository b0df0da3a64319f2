''' <summary>
''' Layout arguments for one content type: an inset around the content in pixels, an X/Y alignment
''' pair and a paragraph factor. Construct with the content type, then call one SetInset* and one
''' SetAlignment* for the display context. The alignment setters branch on meintCT, so the type
''' chosen at construction decides which option they read.
''' </summary>
Friend Class clsVPLayoutArgs
    Friend meintCT As genuCT
    Friend mshoAlX As Short
    Friend mshoAlY As Short
    Friend mintInsetX_Px As Int32
    Friend mintInsetY_Px As Int32
    Friend msngParaFact As Single

    Friend Sub New(ByVal veintCT As genuCT)
        meintCT = veintCT
    End Sub

    ''' <summary>
    ''' Print output has no inset around the content.
    ''' </summary>
    Friend Sub SetInsetPrint()
        mintInsetX_Px = Pix(0)
        mintInsetY_Px = Pix(0)
    End Sub

    Friend Sub SetInsetCrossword()
        mintInsetX_Px = Pix(3)
        mintInsetY_Px = Pix(3)
    End Sub

    Friend Sub SetInsetEdit()
        mintInsetX_Px = Pix(14)
        mintInsetY_Px = Pix(14)
    End Sub

    Friend Sub SetInsetMemo()
        mintInsetX_Px = Pix(14)
        mintInsetY_Px = Pix(14)
    End Sub

    Friend Sub SetInsetEntryViewer()
        mintInsetX_Px = Pix(14)
        mintInsetY_Px = Pix(14)
    End Sub

    Friend Sub SetInsetMemoSmall()
        mintInsetX_Px = Pix(2)
        mintInsetY_Px = Pix(2)
    End Sub

    ''' <summary>
    ''' Inset is a twentieth of the client size, clamped by MinMaxInt to between Pix(4) and Pix(14);
    ''' CInt rounds halves to even, so a width of 250 gives 12.5 and then 12.
    ''' </summary>
    Friend Sub SetInsetAccordingToPicSize(ByVal picNN As PictureBox)
        mintInsetX_Px = MinMaxInt(CInt(picNN.ClientRectangle.Width / 20), Pix(4), Pix(14))
        mintInsetY_Px = MinMaxInt(CInt(picNN.ClientRectangle.Height / 20), Pix(4), Pix(14))
    End Sub

    ''' <summary>
    ''' Same clamp as SetInsetAccordingToPicSize, but from a thirtieth of the given size; e.g. a
    ''' width of 300 gives 10 before clamping.
    ''' </summary>
    Friend Sub SetInsetSmartMobile(ByVal vintWidth_px As Int32, ByVal vintHeight_px As Int32)
        mintInsetX_Px = MinMaxInt(CInt(vintWidth_px / 30), Pix(4), Pix(14))
        mintInsetY_Px = MinMaxInt(CInt(vintHeight_px / 30), Pix(4), Pix(14))
    End Sub

    ''' <summary>
    ''' QU and TR share the question alignment, MC is fixed at 0,0, and any other type reaches
    ''' UnexpectedCase with the alignment left as it was, though the paragraph factor is still
    ''' stored.
    ''' </summary>
    Friend Sub SetAlignmentAbf(ByVal vOptionsOpt As clsOptionsOpt, ByVal vsngParaFact As Single)
        Select Case meintCT
            Case genuCT.QU, genuCT.TR
                mshoAlX = clsOptionsOpt.AlignX(vOptionsOpt.mshoAlignQAbf)
                mshoAlY = clsOptionsOpt.AlignY(vOptionsOpt.mshoAlignQAbf)
            Case genuCT.AN
                mshoAlX = clsOptionsOpt.AlignX(vOptionsOpt.mshoAlignAAbf)
                mshoAlY = clsOptionsOpt.AlignY(vOptionsOpt.mshoAlignAAbf)
            Case genuCT.MC
                mshoAlX = 0
                mshoAlY = 0
            Case Else
                UnexpectedCase("")
        End Select
        msngParaFact = vsngParaFact
    End Sub

    ''' <summary>
    ''' Same branching as SetAlignmentAbf, but read from the gap alignment options.
    ''' </summary>
    Friend Sub SetAlignmentGap(ByVal vOptionsOpt As clsOptionsOpt, ByVal vsngParaFact As Single)
        Select Case meintCT
            Case genuCT.QU, genuCT.TR
                mshoAlX = clsOptionsOpt.AlignX(vOptionsOpt.mshoAlignQGap)
                mshoAlY = clsOptionsOpt.AlignY(vOptionsOpt.mshoAlignQGap)
            Case genuCT.AN
                mshoAlX = clsOptionsOpt.AlignX(vOptionsOpt.mshoAlignAGap)
                mshoAlY = clsOptionsOpt.AlignY(vOptionsOpt.mshoAlignAGap)
            Case genuCT.MC
                mshoAlX = 0
                mshoAlY = 0
            Case Else
                UnexpectedCase("")
        End Select
        msngParaFact = vsngParaFact
    End Sub

    ''' <summary>
    ''' Only QU and AN are handled here, so TR and MC reach UnexpectedCase.
    ''' </summary>
    Friend Sub SetAlignmentCon(ByVal vOptionsOpt As clsOptionsOpt, ByVal vsngParaFact As Single)
        Select Case meintCT
            Case genuCT.QU
                mshoAlX = clsOptionsOpt.AlignX(vOptionsOpt.mshoAlignQCon)
                mshoAlY = clsOptionsOpt.AlignY(vOptionsOpt.mshoAlignQCon)
            Case genuCT.AN
                mshoAlX = clsOptionsOpt.AlignX(vOptionsOpt.mshoAlignACon)
                mshoAlY = clsOptionsOpt.AlignY(vOptionsOpt.mshoAlignACon)
            Case Else
                UnexpectedCase("")
        End Select
        msngParaFact = vsngParaFact
    End Sub

    Friend Sub SetAlignmentEdit(ByVal vsngParaFact As Single)
        mshoAlX = 0
        mshoAlY = 0
        msngParaFact = vsngParaFact
    End Sub

    ''' <summary>
    ''' QU and AN both use the fixed alignment code 3 instead of an option.
    ''' </summary>
    Friend Sub SetAlignmentEntryViewer(ByVal vsngParaFact As Single)
        Select Case meintCT
            Case genuCT.QU
                mshoAlX = clsOptionsOpt.AlignX(3)
                mshoAlY = clsOptionsOpt.AlignY(3)
            Case genuCT.AN
                mshoAlX = clsOptionsOpt.AlignX(3)
                mshoAlY = clsOptionsOpt.AlignY(3)
            Case Else
                UnexpectedCase("")
        End Select
        msngParaFact = vsngParaFact
    End Sub

    ''' <summary>
    ''' Fixed alignment and paragraph factor, whatever meintCT is.
    ''' </summary>
    Friend Sub SetAlignmentMemoSmall()
        mshoAlX = 2
        mshoAlY = 2
        msngParaFact = 1.1
    End Sub

    ''' <summary>
    ''' Fixed values for a title that ignore meintCT: X is 0, Y is 2.
    ''' </summary>
    Friend Sub SetAlignmentSmartMobileTitle()
        mshoAlX = 0
        mshoAlY = 2
        msngParaFact = 1.2
    End Sub

End Class
