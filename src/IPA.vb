Option Strict Off
Option Explicit On


''' <summary>
''' Holds one vocabulary entry with its phonetics and splits it into clsVPhonWordVar variants, one
''' for each "/" group, "," alternative and combination of bracketed parts.
''' </summary>
Friend Class clsVPhonWord
    
    Friend mstrVokText As String 'Text without any phonetics written in brackets, sequence of synonyms/variants separated by /
    Friend mstrPhonIPA As String 'Phonetics written in Brackets, brackets refer to the corresponding positions in Text (correct phonetic sequence is in the last set of brackets)
    
     'Positions within the full Text of Vok
    Friend mintFullVokTextSelStart As Integer
    Friend mintFullVokTextSelEnd As Integer
    
     'positions within the full phoneticlist
    Friend mintFullPhonIPASelStart As Integer
    Friend mintFullPhonIPASelEnd As Integer
    
    '1 = Main text
    '2 = Text in parents
    '3 = Text in parents in parents
    Friend mintBrackLevel As Integer
    Friend mintBrackID As Integer
    
     'Resolve Text- and IPA-Vars in subordinated VPhonWordVar's
    Friend mVar() As clsVPhonWordVar
    Friend mintNVar As Integer
    
    Friend Sub New(ByVal veintHAPILang As clsHAPI.menuLang, ByVal vstrPhonIPA As String, ByVal vintFullPhonIPASelStart As Integer, ByVal vintFullPhonIPASelLength As Integer, ByVal vintBrackLevel As Integer, ByVal vintBrackID As Integer, ByVal vblnCutIntoVariants As Boolean)
        'Used onlz with clipboard handling of HotPhonDLL-User
        
        Me.mstrVokText = ""
        Me.mstrPhonIPA = vstrPhonIPA
        Me.mintFullVokTextSelStart = -1
        Me.mintFullVokTextSelEnd = -1
        Me.mintFullPhonIPASelStart = vintFullPhonIPASelStart
        ' The selection end is inclusive: start 5 with length 3 gives end 7. Text positions stay
        ' -1 because this form has no vocabulary text.
        Me.mintFullPhonIPASelEnd = vintFullPhonIPASelStart + vintFullPhonIPASelLength - 1
        Me.mintBrackLevel = vintBrackLevel
        ' The bracket ID is kept only inside brackets; at level 0 it is always 0.
        Me.mintBrackID = IIfInt(Me.mintBrackLevel <> 0, vintBrackID, 0)
        
        ResolveTextToVar(veintHAPILang, "", vstrPhonIPA)
        
    End Sub
    
    Friend Sub New(ByVal veintHAPILang As clsHAPI.menuLang, ByVal vstrVokText As String, ByVal vstrPhonIPA As String, ByVal vintFullVokTextSelStart As Integer, ByVal vintFullVokTextSelLength As Integer, ByVal vintBrackLevel As Integer, ByVal vintBrackID As Integer)
        'Used with own clipboard throughout the program
        
        Me.mstrVokText = vstrVokText
        Me.mstrPhonIPA = vstrPhonIPA
        Me.mintFullVokTextSelStart = vintFullVokTextSelStart
        Me.mintFullVokTextSelEnd = vintFullVokTextSelStart + vintFullVokTextSelLength - 1
        Me.mintFullPhonIPASelStart = -1
        Me.mintFullPhonIPASelEnd = -1
        Me.mintBrackLevel = vintBrackLevel
        Me.mintBrackID = IIfInt(Me.mintBrackLevel <> 0, vintBrackID, 0)
        
        ResolveTextToVar(veintHAPILang, vstrVokText, vstrPhonIPA)
        
    End Sub
    
    Private Sub ResolveTextToVar(ByVal veintHAPILang As clsHAPI.menuLang, ByVal vstrVokText As String, ByVal vstrPhonIPA As String)
        
        Dim intIPhon As Integer
        Dim strPhonIPA1 As String
        Dim strVokText1 As String
        Dim strPhon1 As String
        Dim strPhons() As String
        Dim strVoks() As String

        'Reset
        If Me.mstrPhonIPA = "" Then
            Me.mintNVar = 0
            Exit Sub
        Else
            Me.mintNVar = 0
        End If
        
        'vstrPhonIPA can consist of more than one phonetic-parted IPA-Sequence, separated by /
        'strVoks and strPhons is maybe split into variants
        'variants are separated in all phonseq's by ,
        
        strPhons = Split(Me.mstrPhonIPA, "/")
        strVoks = Split(Me.mstrVokText, "/")
        
        For intIPhon = 0 To strPhons.Length - 1
            strPhonIPA1 = strPhons(intIPhon)
            If strPhonIPA1 <> "" Then
                
                'Resolve GlobalIPA-variants to single phonifications
                If strPhons.Length = strVoks.Length Then strVokText1 = strVoks(intIPhon) Else strVokText1 = Me.mstrVokText
                
                ' Each comma-separated alternative is resolved on its own, and empty ones from
                ' doubled or trailing commas are skipped.
                For Each strPhon1 In Split(strPhonIPA1, ",")
                    'All variants here
                    If strPhon1 <> "" Then
                        Call ResolveBracksToVar(veintHAPILang, strVokText1, strPhon1)
                    End If
                Next
                
            End If
        Next
        
    End Sub
    
    Private Sub ResolveBracksToVar(ByVal veintHAPILang As clsHAPI.menuLang, ByVal vstrText As String, ByVal vstrPhon As String)
        
        'Resolve with parents in each text
        
        Dim blnKeep(), blnLast() As Boolean
        Dim blnKeep1(), blnOK As Boolean
        Dim intPhonChar, intNextBrackL, intNextBrackR, intBrackL As Integer
        Dim intNBrack As Integer
        Dim intPhonStart() As Integer
        Dim intPhonLengths() As Integer
        Dim intTextStart() As Integer
        Dim intTextLengths() As Integer
        Dim intNBrack1 As Integer
        Dim intVar As Integer
        Dim strPhon As String
        Dim strText As String
        Dim sb, sb1 As System.Text.StringBuilder
        
        'Look that vstrPhon and Text are not yet resolved
        intPhonStart = Nothing
        intPhonLengths = Nothing
        blnKeep = Nothing
        
        intNBrack = 0
        intPhonChar = 1
        Do
            intNextBrackL = InStr(intPhonChar, vstrPhon, "(")
            If intNextBrackL = 0 Then Exit Do
            intNextBrackR = InStr(intNextBrackL + "(".Length, vstrPhon, ")")
            ' Without a closing bracket the scan stops, and the rest, including the "(", becomes
            ' one plain trailing segment below.
            If intNextBrackR = 0 Then Exit Do
            
            ' One pass can add two segments (the part before the bracket and the bracket content),
            ' hence room for intNBrack + 2. All segment arrays are 1-based and index 0 stays
            ' unused.
            ReDim Preserve intPhonStart(intNBrack + 2), intPhonLengths(intNBrack + 2), blnKeep(intNBrack + 2)
            
            'Main phon before bracket, this has to be kept in stringbuilder
            If intNextBrackL > intPhonChar Then
                intNBrack = intNBrack + 1
                blnKeep(intNBrack) = False
                intPhonStart(intNBrack) = intPhonChar
                intPhonLengths(intNBrack) = intNextBrackL - intPhonChar
            End If
            intPhonChar = intNextBrackL + "(".Length
            
             'Main phon itself, this may hava NO or MORE parents coming exactly from right after intNextBrackL
            If intNextBrackR > intPhonChar Then
                intNBrack = intNBrack + 1
                blnKeep(intNBrack) = True 'Each part separately
                intPhonStart(intNBrack) = intPhonChar
                intPhonLengths(intNBrack) = intNextBrackR - intPhonChar
            End If
            intPhonChar = intNextBrackR + ")".Length
            
        Loop
        
        'Fetch main strings by brackets into stringbuilder
        If intPhonChar <= vstrPhon.Length Then
            ReDim Preserve intPhonStart(intNBrack + 1), intPhonLengths(intNBrack + 1), blnKeep(intNBrack + 1)
            intNBrack = intNBrack + 1
            blnKeep(intNBrack) = False
            intPhonStart(intNBrack) = intPhonChar
            intPhonLengths(intNBrack) = vstrPhon.Length + 1 - intPhonChar 'Length of rest of phon
        End If
        
        
        
        'Look that Text is not yet resolved
        intTextStart = Nothing
        intTextLengths = Nothing
        blnKeep1 = Nothing
        
        intNBrack1 = 0
        intPhonChar = 1
        Do
            intNextBrackL = InStr(intPhonChar, vstrText, "(")
            If intNextBrackL = 0 Then Exit Do
            intNextBrackR = InStr(intNextBrackL + "(".Length, vstrText, ")")
            If intNextBrackR = 0 Then Exit Do
            
            ReDim Preserve intTextStart(intNBrack1 + 2), intTextLengths(intNBrack1 + 2), blnKeep1(intNBrack1 + 2)
            
            'Main text before bracket
            If intNextBrackL > intPhonChar Then
                intNBrack1 = intNBrack1 + 1
                blnKeep1(intNBrack1) = False
                intTextStart(intNBrack1) = intPhonChar
                intTextLengths(intNBrack1) = intNextBrackL - intPhonChar
            End If
            intPhonChar = intNextBrackL + "(".Length
            
             'Main text itself
            If intNextBrackR > intPhonChar Then
                intNBrack1 = intNBrack1 + 1
                blnKeep1(intNBrack1) = True 'Each part separately
                intTextStart(intNBrack1) = intPhonChar
                intTextLengths(intNBrack1) = intNextBrackR - intPhonChar
            End If
            intPhonChar = intNextBrackR + ")".Length
            
        Loop
        
        'Fetch main strings by brackets into stringbuilder
        If intPhonChar <= vstrText.Length Then
            ReDim Preserve intTextStart(intNBrack1 + 1), intTextLengths(intNBrack1 + 1), blnKeep1(intNBrack1 + 1)
            intNBrack1 = intNBrack1 + 1
            blnKeep1(intNBrack1) = False
            intTextStart(intNBrack1) = intPhonChar
            intTextLengths(intNBrack1) = vstrText.Length + 1 - intPhonChar 'Length of rest of text
        End If
            

        
        'Resolve these both layers into aggregates of main strings
        'Both aggregations of both layers have to be of same structure identically
        
        blnOK = True
        ' Text is split in parallel with the phonetics only when both have the same number of
        ' segments and the brackets sit at the same segment positions. Otherwise every variant
        ' carries the whole unsplit text.
        If intNBrack <> intNBrack1 Then
            blnOK = False
        Else
            For intVar = 1 To intNBrack
                If blnKeep(intVar) <> blnKeep1(intVar) Then
                    blnOK = False
                    Exit For
                End If
            Next
        End If
        
        ReDim blnLast(intNBrack) 'Indicator that bracket level is the deepest level. Level decreases incrementing if a deeper level has been found
        For intVar = 1 To intNBrack
            blnLast(intVar) = False
        Next
        
        sb = Nothing
        sb1 = Nothing
        intVar = 0
        ' blnLast works as a binary counter over the bracketed segments. Each pass emits one
        ' variant that holds the plain segments always and a bracketed segment only when its flag
        ' is set, then adds one to the counter. Example: phon "ab(c)d" with text "xy(z)w" gives
        ' "abd"/"xyw" first and "abcd"/"xyzw" second.
        Do
            
            sb = New System.Text.StringBuilder
            If blnOK Then sb1 = New System.Text.StringBuilder
            
            'Loop though all index of bracket
            For intBrackL = 1 To intNBrack
                If blnKeep(intBrackL) = False Or blnLast(intBrackL) = True Then
                    sb.Append(Mid(vstrPhon, intPhonStart(intBrackL), intPhonLengths(intBrackL)))
                    If blnOK Then
                        sb1.Append(Mid(vstrText, intTextStart(intBrackL), intTextLengths(intBrackL)))
                    End If
                End If
            Next
            
            strPhon = sb.ToString
            If blnOK Then strText = sb1.ToString Else strText = vstrText
            If strPhon <> "" Then
                intVar = intVar + 1
                Me.mintNVar = Me.mintNVar + 1
                ReDim Preserve Me.mVar(Me.mintNVar)
                ' Only the phonetic part is trimmed; the text keeps its spaces.
                Me.mVar(Me.mintNVar) = New clsVPhonWordVar(veintHAPILang, strText, Trim(strPhon))
            End If
            
            'Increment deepest level
            intBrackL = 1
            ' Carry step: plain segments are skipped, a set flag is cleared and the carry moves
            ' right, and the first clear flag is set. Leaving with intBrackL past intNBrack means
            ' every combination has been emitted, which also ends the outer loop.
            Do
                If blnKeep(intBrackL) = False Then 'Main strings are on every deepest level, parents though may be on different levels
                    intBrackL = intBrackL + 1 'May become intNBrack + 1
                ElseIf blnLast(intBrackL) = True Then 'Yeah, this is the deepest one at the moment
                    blnLast(intBrackL) = False
                    intBrackL = intBrackL + 1
                Else 'First parent found for the moment
                    blnLast(intBrackL) = True
                    Exit Do
                End If
            Loop Until intBrackL > intNBrack
            
            ' intVar rises once here and once more for every emitted variant. The limit allows
            ' two steps for every combination of the segments, so all combinations are produced.
            intVar = intVar + 1 'Very fail safe
        Loop Until intBrackL > intNBrack Or intVar > 2 * 2 ^ intNBrack 'Very fail safe
        
    End Sub
    
    Friend Sub Dispose()
        'Nichts mehr nutzbar
        Dim intVVar As Integer
        With Me
            For intVVar = 1 To .mintNVar
                .mVar(intVVar).Dispose()
                .mVar(intVVar) = Nothing
            Next
            .mintNVar = 0
        End With
    End Sub
    
    Friend ReadOnly Property IPACaption(ByVal vblnUseVarBracks As Boolean, ByVal vblnLSPhonetic As Boolean) As String
        Get
            Dim strPhonIPA As String
            With Me
                ' Braces are added only when there are alternatives, so a single pronunciation is
                ' shown bare.
                If vblnUseVarBracks And (InStr(.mstrPhonIPA, "/") > 0 Or InStr(.mstrPhonIPA, ",") > 0) Then
                    strPhonIPA = "{" & .mstrPhonIPA & "}"
                Else
                    strPhonIPA = .mstrPhonIPA
                End If
            End With
            If vblnLSPhonetic Then Return clsIPA.LSPhoneticOfIPA(strPhonIPA, False, False) Else Return clsIPA.CaptionOfIPA(strPhonIPA)
        End Get
    End Property
    Friend ReadOnly Property HAPIPhonSequence() As String
        Get
            Dim strVVar As String
            Dim sb As New System.Text.StringBuilder
            With Me
                For intVVar As Integer = 1 To .mintNVar
                    strVVar = .mVar(intVVar).CorrectHAPIPhonSequence 'Here is no variant occuring!
                    If Not String.IsNullOrEmpty(strVVar) Then
                        sb.Append(strVVar)
                        sb.Append(",")
                    End If
                Next
            End With
            ' Every variant's sequence ends with a comma, the last one included. With no usable
            ' variant the result is "sp," in the same form.
            If sb.Length = 0 Then Return "sp," Else Return sb.ToString
        End Get
    End Property
    Friend ReadOnly Property HAPIPhonSequence1() As String
        Get
            ' Needs at least one variant, because mVar(1) is read without a check.
            Return Me.mVar(1).CorrectHAPIPhonSequence
        End Get
    End Property
End Class
''' <summary>
''' One resolved pronunciation variant: its text, its IPA, and the HAPI sequence computed once in
''' the constructor.
''' </summary>
Friend Class clsVPhonWordVar
    
    Friend mstrText As String
    Friend mstrPhonIPA As String
    Private mstrPhonHAPI As String
    Friend mPhonMatch As clsVPhonMatch
    
    Friend Sub New(ByVal veintHAPILang As clsHAPI.menuLang, ByVal vstrText As String, ByVal vstrPhonIPA As String)
        
        'Set
        Me.mstrText = vstrText
        Me.mstrPhonIPA = vstrPhonIPA
        
        'Initialize
        Me.mPhonMatch = New clsVPhonMatch
        
        'Resolve IPA (with or without separated tones)
        'Maybe current IPA is the single IPA to the current word of a user IPA-sentence, than it has already been interpreted in a HAPI-sentence including tones and teoretically more than one phon
        'Current mstrPhonIPA is resolved here with the single correct HAPI-phon if there is any
        Me.mstrPhonHAPI = clsHAPI.FromIPA(veintHAPILang, vstrPhonIPA, Me.mPhonMatch, "")
        
    End Sub
    
    Friend Sub Dispose()
        'Nichts zu bereinigen
    End Sub
    
    Friend ReadOnly Property IPACaption(ByVal vblnLSPhonetic As Boolean) As String
        Get
            If vblnLSPhonetic Then
                Return clsIPA.LSPhoneticOfIPA(Me.mstrPhonIPA, False, False)
            Else
                Return clsIPA.CaptionOfIPA(Me.mstrPhonIPA)
            End If
        End Get
    End Property
    Friend ReadOnly Property CorrectHAPIPhonSequence As String
        Get
            Return Me.mstrPhonHAPI
        End Get
    End Property
    
End Class
''' <summary>
''' 1-based list of HAPI and IPA phon pairs.
''' </summary>
Friend Class clsVPhonMatch
    
    Private mPhon() As clsVPhonMatchPhon
    Private mintNPhon As Integer
    
    Friend Sub Add(ByVal vstrPhonHAPI As String, ByVal vstrPhonIPA As String)
        mintNPhon = mintNPhon + 1
        ' Capacity is twice the count: the first Add sizes the array to indices 0..2, and the
        ' third grows it to 0..6. Index 0 is never used.
        If mPhon Is Nothing OrElse mintNPhon >= mPhon.Length Then
            ReDim Preserve mPhon(mintNPhon * 2)
        End If
        mPhon(mintNPhon) = New clsVPhonMatchPhon(vstrPhonHAPI, vstrPhonIPA)
    End Sub
    Friend Sub Add(ByVal vSource As clsVPhonMatch)
        Dim intPhon As Integer
        With vSource
            For intPhon = 1 To vSource.mintNPhon
                With vSource.mPhon(intPhon)
                    Me.Add(.mstrPhonHAPI, .mstrPhonIPA)
                End With
            Next
        End With
    End Sub
    Friend ReadOnly Property Count() As Integer
        Get
            Return mintNPhon
        End Get
    End Property
    Friend Function Phon(ByVal vintIPhon As Integer) As clsVPhonMatchPhon
        ' An out-of-range index reports an unexpected case and returns Nothing, so callers must
        ' check the result.
        If vintIPhon < 1 Or vintIPhon > mintNPhon Then
            UnexpectedCase("")
            Return Nothing
        Else
            Return mPhon(vintIPhon)
        End If
    End Function
    
End Class
Friend Class clsVPhonMatchPhon
    Friend mstrPhonHAPI As String
    Friend mstrPhonIPA As String
    Friend Sub New(ByVal vstrPhonHAPI As String, ByVal vstrPhonIPA As String)
        Me.mstrPhonHAPI = vstrPhonHAPI
        Me.mstrPhonIPA = vstrPhonIPA
    End Sub
End Class
Friend Class clsVT1Files
    
    'Resolves newest folder and filename, saves other files from older versions
    
    Private mVT1File() As clsVT1File
    Private mintNVT1File As Integer
    Private mintMVT1File As Integer
    
    Private mintDataFileVersion As Integer
    
    Friend Sub Clear()
        Me.mintNVT1File = 0
        Me.mintMVT1File = 0
        ' After Clear the array holds only the unused index 0.
        ReDim Me.mVT1File(Me.mintMVT1File)
        Me.mintDataFileVersion = 0
    End Sub 'Clear
    
    Friend Sub Dispose()
        Call Me.Clear()

    End Sub 'Dispose
    
    Friend Sub Add(ByVal vstrName As String, ByVal vstrLang1 As String, ByVal vstrLang2 As String, ByVal vintNVoc As Integer, ByVal vintNChap As Integer, ByVal vstrNewFolder As String, ByVal vstrNewFile As String)
        Me.mintNVT1File = Me.mintNVT1File + 1
        If Me.mintNVT1File > Me.mintMVT1File Then
            ' The array grows with 10 spare slots, so the first Add makes room for indices up to
            ' 11.
            Me.mintMVT1File = Me.mintNVT1File + 10
            ReDim Preserve Me.mVT1File(Me.mintMVT1File)
        End If
        Me.mVT1File(Me.mintNVT1File) = New clsVT1File(vstrName, vstrLang1, vstrLang2, vintNVoc, vintNChap, vstrNewFolder, vstrNewFile)
    End Sub
    
    Friend Sub LoadVT2(ByVal vstrPathFile As String)
        
        Dim intNFile As Integer
        Dim intNVT1File As Integer
        Dim intFileVersion As Integer
        Dim intKeep As Integer
        
        Me.mintDataFileVersion = 0
        
        Try
            Me.mintNVT1File = 0
            intNFile = FreeFile()
            FileOpen(intNFile, vstrPathFile, OpenMode.Input, , OpenShare.LockWrite)
            ' The file order is file version, a value that is read and dropped, record count, then
            ' seven fields per record in LoadVT2 order.
            Input(intNFile, intFileVersion)
            Input(intNFile, intKeep)
            Me.mintDataFileVersion = intFileVersion
            Input(intNFile, Me.mintNVT1File)
            If Me.mintNVT1File > Me.mintMVT1File Then
                Me.mintMVT1File = Me.mintNVT1File
                ReDim Preserve Me.mVT1File(Me.mintMVT1File)
            End If
            For intNVT1File = 1 To Me.mintNVT1File
                Me.mVT1File(intNVT1File) = New clsVT1File(intNFile)
            Next
        Catch exc As Exception
            ' On any read error the list is emptied, but mintDataFileVersion keeps whatever was
            ' already read.
            Me.mintNVT1File = 0
            Call ErrorMsg(genuErrorLevel.High, exc, vstrPathFile, "")
        Finally
            FileClose(intNFile)
        End Try
        
    End Sub
    
    Friend Sub Load(ByVal veintVersion As genuVersion, ByVal vFile As clsFile)
        
        Select Case vFile.meintVersion
            Case genuVersion.V1, genuVersion.V2
                Call UnexpectedCase("")
            Case Else
                Me.mintDataFileVersion = 0
                Me.mintNVT1File = 0
                ' Both counters are reset before the existence check, so a missing file leaves an
                ' empty list.
                If Not vFile.Found Then Exit Sub
                Call Load(veintVersion, vFile.PathFile)
        End Select
        
    End Sub 'Load
    
    Friend Sub Load(ByVal veintVersion As genuVersion, ByVal vstrPathFile As String)
        
        Dim intNVT1File As Integer
        Dim intFileVersion As Integer
        Dim intVer As Integer
        Dim sfileStream As System.IO.FileStream = Nothing
        Dim sreadStream As System.IO.StreamReader = Nothing
        
        
        'Main file
        'Defaults
        'Start by resetting variables
        Me.mintDataFileVersion = 0
        Me.mintNVT1File = 0
        If Not FileExists(vstrPathFile) Then Exit Sub
                
        Try
            sfileStream = New System.IO.FileStream(vstrPathFile, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.Read)
            sreadStream = New System.IO.StreamReader(sfileStream, gencIO)
            intVer = modCommonVar.DataInt(sreadStream.ReadLine(), 0)
            intFileVersion = modCommonVar.DataInt(sreadStream.ReadLine(), 0)
            ' Files newer than 40050 are rejected. Exit Sub still runs Finally, so the streams are
            ' closed, and the list stays empty.
            If 40050 < intVer Then
                VersionError(vstrPathFile, intVer)
                Exit Sub
            End If
            Me.mintDataFileVersion = intFileVersion
            
            Me.mintNVT1File = modCommonVar.DataInt(sreadStream.ReadLine(), 0)
            ' The array only grows to fit the count read from the file; it is never shrunk.
            If Me.mintNVT1File > Me.mintMVT1File Then
                Me.mintMVT1File = Me.mintNVT1File
                ReDim Preserve Me.mVT1File(Me.mintMVT1File)
            End If
            For intNVT1File = 1 To Me.mintNVT1File
                Me.mVT1File(intNVT1File) = New clsVT1File(veintVersion, sreadStream)
            Next
        Catch exc As Exception
            ' Read errors are not reported here; the list is simply left empty.
            Me.mintNVT1File = 0
        Finally
            Call modCommonFile.SecureClose(sreadStream, sfileStream)
        End Try
        
    End Sub
    
    Friend Sub CheckVersion(ByVal vstrPathDataHapi As String, ByVal vConstructor As clsAccessConstructor)
        
        Dim intVT1File As Integer
        Dim vfile As clsVT1File
        Dim blnMasterVocFound As Boolean
        
        blnMasterVocFound = False
        ' Records are not checked when the data file version is 44. A later "H_A1" record
        ' overwrites the level set by an earlier one.
        If Me.mintNVT1File > 0 And Not Me.mintDataFileVersion = 44 Then
            For intVT1File = 1 To Me.mintNVT1File
                vfile = Me.mVT1File(intVT1File)
                Select Case vfile.mstrName
                    Case "Esp_Gerda"
                        If vfile.mintNVoc = 1011 Then blnMasterVocFound = True
                    Case "H_A1"
                        ' Stored counts 1670 to 1673 select user level 0 to 3. This reads mintNVoc
                        ' rather than VocCount, which would always give 1673 for this name.
                        Select Case vfile.mintNVoc
                            Case 1670
                                vConstructor.AllowUpToUserLevel = 0
                            Case 1671
                                vConstructor.AllowUpToUserLevel = 1
                            Case 1672
                                vConstructor.AllowUpToUserLevel = 2
                            Case 1673
                                vConstructor.AllowUpToUserLevel = 3
                            Case Else
                                Call UnexpectedCase("")
                        End Select
                End Select
            Next
        End If
        
        If Not blnMasterVocFound Then
            'This is a FULL or UPGRADE constructor, because
            'A) There is no existing constructor that includes "Master" but neither a "Junior", "Normal" or "Senior" constructor -
            '   this case should not happen in praxis! There might be a full constructor by Version < 4 which had allowed only "Normal" and "Senior" but not "Junior" or "Master"
            If vConstructor.meintSetupCategory = clsAccessConstructor.menuCategory.Full Or vConstructor.meintSetupCategory = clsAccessConstructor.menuCategory.Upgrade Then
                vConstructor.meintSetupCategory = clsAccessConstructor.menuCategory.Demo
                vConstructor.meintAccessType = clsAccess.menuType.Demo
                vConstructor.AllowUpToUserLevel = 3
            End If
        ElseIf vConstructor.AllowsAllUserLevels Then
            'This is a full constructor by a version 4!
        End If
        
    End Sub
    
    Friend Sub GetFolderFile(ByVal vstrName As String, ByVal vstrVocLang1 As String, ByVal vstrVocLang2 As String, ByVal vintNVoc As Integer, ByVal vintNChap As Integer, ByRef rNewFolder As clsLanguage, ByRef rstrNewFile As String, ByVal vLangInfos As clsLangInfos)
        
        Dim intNVT1File As Integer
        Dim VT1File As clsVT1File
        
        If Me.mintNVT1File > 0 Then
            For intNVT1File = 1 To Me.mintNVT1File
                VT1File = Me.mVT1File(intNVT1File)
                ' A record matches when the caller's counts are one higher than the stored ones
                ' and the name and both languages agree ignoring case. VocCount fixes the count
                ' for two names, so "H_A1" needs vintNVoc 1674. The first match wins; with no
                ' match rNewFolder and rstrNewFile are left unchanged.
                If vintNVoc = VT1File.VocCount + 1 AndAlso vintNChap = VT1File.mintNChap + 1 _
                        AndAlso vstrName.ToUpper = VT1File.mstrName.ToUpper _
                        AndAlso vstrVocLang1.ToUpper = VT1File.mstrLang1.ToUpper AndAlso vstrVocLang2.ToUpper = VT1File.mstrLang2.ToUpper Then
                    rNewFolder = New clsLanguage(VT1File.mstrNewFolder, vLangInfos)
                    rstrNewFile = VT1File.mstrNewFile
                    Exit For
                End If
            Next
        End If
        
    End Sub
    
End Class
Friend Class clsVT1File
    
    'One session form may contain more than one voc - in each language!
    
    Friend mstrName As String 'Folder name of Installation folder (per outer folder, that may contain a lot of Vokabeltrainer installations)
    Friend mstrLang1 As String 'Language Folder Caption of main language to learn
    Friend mstrLang2 As String 'Language Folder Caption of language to help
    Friend mintNVoc As Integer 'Count of Vocs in this specific Installation
    Friend mintNChap As Integer 'Counts of Header-Chapters (usually Voknumbers, may be Zero in lower Voknumbers)
    
    'Both language installations may contain different Vocs,
    'but not per Session, so only one resolution is needed in any language per Session
    
    'These resolutions are updated and valid for Version 6 parts only
    Friend mstrNewFolder As String 'Path description of new folder
    Friend mstrNewFile As String 'Filename in new folder
    
    Friend Sub New(ByVal vintNFile As Integer)
        'Load version 2
        Call LoadVT2(vintNFile)
    End Sub
    
    Friend Sub New(ByVal veintVersion As genuVersion, ByVal srd As System.IO.StreamReader)
        'Load version 4
        Call Load(veintVersion, srd)
    End Sub
    
    Friend Sub New(ByVal vstrName As String, ByVal vstrLang1 As String, ByVal vstrLang2 As String, ByVal vintNVoc As Integer, ByVal vintNChap As Integer, ByVal vstrNewFolder As String, ByVal vstrNewFile As String)
        'Fetch version 6
        Me.mstrName = vstrName
        Me.mstrLang1 = vstrLang1
        Me.mstrLang2 = vstrLang2
        Me.mintNVoc = vintNVoc
        Me.mintNChap = vintNChap
        Me.mstrNewFolder = vstrNewFolder
        Me.mstrNewFile = vstrNewFile
    End Sub
    
    Friend ReadOnly Property VocCount() As Integer
        Get
            ' These two names report a fixed count whatever was stored.
            If Me.mstrName = "Esp_Gerda" Then Return 1011
            If Me.mstrName = "H_A1" Then Return 1673
            Return Me.mintNVoc
        End Get
    End Property
    
    Friend Sub LoadVT2(ByVal vintNFile As Integer)
        
        'Get General Data
        Input(vintNFile, Me.mstrName)
        Input(vintNFile, Me.mstrLang1)
        Input(vintNFile, Me.mstrLang2)
        Input(vintNFile, Me.mintNVoc)
        Input(vintNFile, Me.mintNChap)
        Input(vintNFile, Me.mstrNewFolder)
        Input(vintNFile, Me.mstrNewFile)
        
    End Sub 'LoadVT2
    
    Friend Sub Save(ByVal swr As System.IO.StreamWriter)
        
        ' The field order must stay the same as in Load and LoadVT2, one value per line.
        Call swr.WriteLine(IOText(mstrName))
        Call swr.WriteLine(IOText(mstrLang1))
        Call swr.WriteLine(IOText(mstrLang2))
        Call swr.WriteLine(DataStr(mintNVoc))
        Call swr.WriteLine(DataStr(mintNChap))
        Call swr.WriteLine(IOText(mstrNewFolder))
        Call swr.WriteLine(IOText(mstrNewFile))
        
    End Sub
    
    Friend Sub Load(ByVal veintVersion As genuVersion, ByVal srd As System.IO.StreamReader)
        
        Select Case veintVersion
            ' V1 and V2 records are not read here; they come through the file-number constructor
            ' and LoadVT2.
            Case genuVersion.V1, genuVersion.V2
                Call UnexpectedCase("")
            Case Else
                Me.mstrName = IOTextRestore(srd.ReadLine())
                Me.mstrLang1 = IOTextRestore(srd.ReadLine())
                Me.mstrLang2 = IOTextRestore(srd.ReadLine())
                Me.mintNVoc = modCommonVar.DataInt(srd.ReadLine(), 0)
                Me.mintNChap = modCommonVar.DataInt(srd.ReadLine(), 0)
                Me.mstrNewFolder = IOTextRestore(srd.ReadLine())
                Me.mstrNewFile = IOTextRestore(srd.ReadLine())
        End Select
        
    End Sub
    
End Class
