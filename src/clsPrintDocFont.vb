''' <summary>
''' Pairs a font with a kind number (1 to 6, as in menuType) for one part of a printed document.
''' ToString and Description turn the pair into display text, and Change lets the user replace the
''' font. Change works through the shared font dialog on gfrmFrame and then has the given
''' uctPrintDoc refresh its font descriptions. ToPrintDocStyle hands the current font on to a new
''' clsPrintDocStyle.
''' </summary>
Friend Class clsPrintDocFont
    
    '# MenuTags 09222 = menuType .Title
    '# MenuTags 09223 = menuType .HeaderAndFooter
    '# MenuTags 09224 = menuType .TableLevel1
    '# MenuTags 09225 = menuType .TableLevel2
    '# MenuTags 09226 = menuType .TableLevel3OrHigher
    '# MenuTags 09227 = menuType .TableEntry
    
    ' --- declarations ---

    Friend mfntFont As Font
    ''' <summary>
    ''' Expected to hold a menuType value; any value outside 1 to mintN_TYPE makes ToString call
    ''' UnexpectedCase and return an empty string.
    ''' </summary>
    Friend mintType As Integer
    
    ' --- types ---
    
    Friend Enum menuType
        Title = 1
        HeaderAndFooter = 2
        TableLevel1 = 3
        TableLevel2 = 4
        TableLevel3OrHigher = 5
        TableEntry = 6
    End Enum
    
    ' --- constants ---
    
    Friend Const mintN_TYPE As Integer = 6
    Friend Const mintM_TYPE As Integer = 64
    
    ' --- constructor ---
    
    Friend Sub New(ByVal vfntFont As Font, ByVal vintType As Integer)
    
        mfntFont = vfntFont
        mintType = vintType
        
    End Sub
    
    ' --- interface and properties ---
    
    Public Overrides Function ToString() As String

        If mintType < 1 Or mintType > mintN_TYPE Then
            UnexpectedCase("")
            Return ""
        End If

        ' Each case number equals a menuType value, and the number inside each string matches that
        ' value's MenuTags entry at the top of the class.
        Select Case mintType

        Case 1
            Return Ty("Überschrift§09222§")

        Case 2
            Return Ty("Fußzeile§09223§")

        Case 3
            Return Ty("Tabelle, Ebene 1§09224§")

        Case 4
            Return Ty("Tabelle, Ebene 2§09225§")

        Case 5
            Return Ty("Tabelle, Ebene 3 oder höher§09226§")

        Case 6
            Return Ty("Tabelle, V+eintrag§09227§")

        Case Else
            UnexpectedCase("")
            Return ""

        End Select

    End Function

    Friend ReadOnly Property Description() As String
        Get

            Dim builder As New System.Text.StringBuilder()

            ' With no font there is nothing to describe, so the result is empty rather than an
            ' exception.
            If mfntFont Is Nothing Then
                Return ""
            End If

            ' The ~1 and ~2 placeholders take the font name and size. Each style word then follows
            ' with a leading space, in the order bold, italic, underline, strikeout; a bold italic
            ' font gets two words.
            builder.Append(Tx(Ty("~1 ~2 Punkt§09228§"), mfntFont.Name, CultStr(mfntFont.Size, 0, True)))
            If mfntFont.Bold Then
                builder.Append(" " & Ty("fett§09229§"))
            End If
            If mfntFont.Italic Then
                builder.Append(" " & Ty("kursiv§09230§"))
            End If
            If mfntFont.Underline Then
                builder.Append(" " & Ty("unterstrichen§09231§"))
            End If
            If mfntFont.Strikeout Then
                builder.Append(" " & Ty("durchgestrichen§09232§"))
            End If

            Return builder.ToString()

        End Get
    End Property

    ' --- code ---
    Friend Sub Change(ByVal vfrmPrintDoc As uctPrintDoc)

        If mfntFont Is Nothing = False Then
            ' The dialog opens on the current font. If there is none, Arial 10 is used after
            ' UnexpectedCase is reported.
            gfrmFrame.dlgFont.Font = mfntFont
        Else
            UnexpectedCase("")
            gfrmFrame.dlgFont.Font = modCommonVar.NewSecureFont("Arial", 10)
        End If


        ' Only OK or Yes keep the chosen font; any other result leaves mfntFont and the form
        ' unchanged.
        Select Case gfrmFrame.dlgFont.ShowDialog()

        Case DialogResult.OK, DialogResult.Yes

            mfntFont = gfrmFrame.dlgFont.Font
            vfrmPrintDoc.ShowControlsAndFontDescriptions()

        End Select
    End Sub

    Friend Function ToPrintDocStyle() As clsPrintDocStyle

        Return New clsPrintDocStyle(mfntFont)
    End Function

End Class
