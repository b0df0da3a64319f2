''' <summary>
''' Helper types for a text import: an element cuts the source text at the first of its search
''' strings, an entry collects styled text per language into word and phrase blocks and renders it
''' as tagged entry text, and a flags object keeps hashes of existing rows by VocID to spot
''' duplicate entries and to copy training results. An error records a message with a selection
''' range. Elements and entries share no state; the caller passes the search found by NextText and
''' the text it returns on to the other types.
''' </summary>
Friend Class clsTextImportElem

    Friend mstrPrefix As String

    Friend mintGroupID As Integer
    Friend mintGroupMin As Integer
    Friend mintGroupLevel As Integer

    Friend mintTxtPosPrefix, mintTxtPosElemMin, mintTxtPosElemMax As Integer
    Friend mblnCanBeFound As Boolean
    Friend mstrCaption As String
    Friend mstrField As String
    Friend meintFieldType As genuFT
    Friend mintLang As Integer
    Friend meintBlock As menuBlock
    ''' <summary>
    ''' One-based array: slot 0 is never filled, mintNSearch counts the used slots and mintMSearch
    ''' is the highest allocated index.
    ''' </summary>
    Friend mSearch() As clsTextImportSearch
    Friend mintNSearch As Integer
    Private mintMSearch As Integer

    Friend Enum menuBlock
        None
        Wrd
        Phr
    End Enum


    ''' <summary>
    ''' Only the count is reset; the array and its capacity stay, so later AddSearch calls overwrite
    ''' the old slots.
    ''' </summary>
    Friend Sub ClearSearch()

        mintNSearch = 0
    End Sub

    Friend Sub Dispose()

        mintNSearch = 0
        mSearch = Nothing
    End Sub

    Friend Sub AddSearch(ByVal vNewSearch As clsTextImportSearch)
        mintNSearch += 1
        ' Growth happens only when the count passes the capacity, and leaves five spare slots; the
        ' first add gives count 1 > 0, so capacity becomes 6 and slots 0 to 6 exist.
        If mintNSearch > mintMSearch Then
            mintMSearch = mintNSearch + 5
            ReDim Preserve mSearch(mintMSearch)
        End If
        mSearch(mintNSearch) = vNewSearch

    End Sub

    Friend ReadOnly Property FieldIsBrack() As Boolean
        Get
            Return mstrField = "{" Or _
                   mstrField = "}"
        End Get
    End Property

    ''' <summary>
    ''' rintReadPos is a one-based position into vstrSourceText. At each position the searches are
    ''' tried in order 1 to mintNSearch, so the first one listed wins when several match there. For
    ''' "ab;cd" with read position 1 and search ";", the match is at index 2, the call returns "ab"
    ''' and the read position becomes 4; the next call finds nothing and returns "cd" with read
    ''' position 6.
    ''' </summary>
    Friend Function NextText( _
          ByVal vstrSourceText As String, _
          ByRef rintReadPos As Integer, _
          ByRef rFoundSearch As clsTextImportSearch) As String
        'return "" only for the last Elem. The others
        '  return what they are
        Dim intStartPos As Integer
        Dim intFoundPos As Integer
        Dim intS As Integer
        Dim intPos As Integer
        Dim intI As Integer
        Dim strSearchText As String
        Dim intEndPos As Integer

        rFoundSearch = Nothing

        If mintNSearch = 0 Then
            rFoundSearch = Nothing
            ' With no searches, the read position is moved past the end, so a loop driven by it
            ' stops.
            rintReadPos = vstrSourceText.Length + 1
            Return ""
        End If

        intStartPos = rintReadPos
        ' Turns the one-based read position into a zero-based index into the string.
        intFoundPos = rintReadPos - 1
        Do While intFoundPos < vstrSourceText.Length
            For intS = 1 To mintNSearch
                strSearchText = mSearch(intS).mstrText
                ' A search text longer than the rest of the source cannot match here and is
                ' skipped.
                If intFoundPos + strSearchText.Length <= vstrSourceText.Length Then
                    For intI = 0 To strSearchText.Length - 1
                        If strSearchText.Chars(intI) <> _
                              vstrSourceText.Chars(intFoundPos + intI) Then GoTo Weiter
                    Next intI
                    rFoundSearch = mSearch(intS)
                    Exit Do
                End If
' A mismatched character jumps here to try the next search at the same position.
Weiter:
            Next intS
            intFoundPos += 1
        Loop
        'here either found searchtext, or 
        '  end of string
        If rFoundSearch Is Nothing Then
            ' When nothing matches, the rest of the text is returned and the last search is
            ' reported, so rFoundSearch is set whenever searches exist.
            rFoundSearch = mSearch(mintNSearch)
            rintReadPos = vstrSourceText.Length + 1
            Return vstrSourceText.Substring(intStartPos - 1)
        Else
            intEndPos = intFoundPos + 1
            ' The read position skips the matched search text, so that text is in neither this
            ' result nor the next one.
            rintReadPos = intEndPos + rFoundSearch.mstrText.Length
            Return vstrSourceText.Substring(intStartPos - 1, intEndPos - intStartPos)
        End If

    End Function


End Class

''' <summary>
''' Holds a search text with an element number and a flag; NextText only reads mstrText.
''' </summary>
Friend Class clsTextImportSearch
    Friend mstrText As String
    Friend mintElem As Integer
    Friend mblnNextEntry As Boolean

    Friend Sub New( _
          ByVal vstrText As String, _
          ByVal vintElem As Integer, _
          ByVal vblnNextEntry As Boolean)
        mstrText = vstrText
        mintElem = vintElem
        mblnNextEntry = vblnNextEntry
    End Sub
End Class


''' <summary>
''' The arrays are indexed by language 1 or 2; slot 0 is never created, so a language of 0 fails on
''' the Nothing builder.
''' </summary>
Friend Class clsTextImportEntry
    Friend mssbVWrd(2) As clsStyStringBuilder
    Friend mssbVPhr(2) As clsStyStringBuilder
    Friend mblnUseVLang(2) As Boolean
    Friend mTrainResult As clsTrainResult

    Friend Sub New()
        mssbVWrd(1) = New clsStyStringBuilder
        mssbVPhr(1) = New clsStyStringBuilder
        mssbVWrd(2) = New clsStyStringBuilder
        mssbVPhr(2) = New clsStyStringBuilder
        mTrainResult = New clsTrainResult
    End Sub

    ''' <summary>
    ''' Wrd text goes to the word builder, and text from any other block, None included, goes to the
    ''' phrase builder; the language is then marked as used so VEntry renders it.
    ''' </summary>
    Friend Sub AppendText( _
          ByVal vstsText As clsStyString, _
          ByVal vElem As clsTextImportElem)
        'write VEntry
        If vElem.meintBlock = clsTextImportElem.menuBlock.Wrd Then
            mssbVWrd(vElem.mintLang).Append(vstsText)
        Else
            mssbVPhr(vElem.mintLang).Append(vstsText)
        End If
        mblnUseVLang(vElem.mintLang) = True
    End Sub

    ''' <summary>
    ''' Returns "" for a language that got no text. Otherwise builds "[ent]" with a "[wrd]" and a
    ''' "[phr]" section, each left out when its builder is empty. With trimming on, the text is
    ''' parsed into a clsVEntry; only if Trim returns True is its re-rendered form returned, and
    ''' otherwise the untrimmed text.
    ''' </summary>
    Friend Function VEntry( _
          ByVal vintLang As Integer, _
          ByVal vStys As clsStys, _
          ByVal vblnUseTrim As Boolean, _
          ByVal vblnSourceWasPlainText As Boolean) As String
        'Return VEntry or ""
        Dim strVEntry As String
        Dim stsVEntry As clsStyString
        Dim sbVEntry As System.Text.StringBuilder
        Dim blnError As Boolean
        Dim objVEntry As clsVEntry
        Dim VF As clsVF

        If Not mblnUseVLang(vintLang) Then Return ""


        sbVEntry = New System.Text.StringBuilder
        sbVEntry.Append(vbCrLf & "[ent]")
        If mssbVWrd(vintLang).Length > 0 Then
            stsVEntry = New clsStyString(mssbVWrd(vintLang))
            sbVEntry.Append(vbCrLf & " [wrd]")
            sbVEntry.Append(modEntry.StyleSimplify(stsVEntry.VText( _
                  vStys, vblnSourceWasPlainText)))
            sbVEntry.Append(vbCrLf & " [/wrd]")
        End If
        If mssbVPhr(vintLang).Length > 0 Then
            stsVEntry = New clsStyString(mssbVPhr(vintLang))
            sbVEntry.Append(vbCrLf & " [phr]")
            sbVEntry.Append(modEntry.StyleSimplify(stsVEntry.VText( _
                  vStys, vblnSourceWasPlainText)))
            sbVEntry.Append(vbCrLf & " [/phr]")
        End If
        sbVEntry.Append(vbCrLf & "[/ent]")
        If Not vblnUseTrim Then
            Return sbVEntry.ToString
        End If
        objVEntry = New clsVEntry(vintLang, sbVEntry.ToString, _
              False, False, False, False, Nothing, -1, False, "")
        If objVEntry.Trim(blnError) Then Return objVEntry.ToStringV(False)
        Return sbVEntry.ToString
    End Function

End Class

Friend Class clsTextImportFlags
    Private mblnAvoidTwins As Boolean
    Private mintHashOfVocID() As Integer = Nothing
    Private mintNHashOfVocID As Integer
    Private mintMHashOfVocID As Integer
    Private mintCheckVocID As Integer
    ''' <summary>
    ''' Taken once at construction, so all three date properties give the same day for the whole
    ''' import.
    ''' </summary>
    Private mdtmINow As Date = Now
    Friend mblnTransferBook As Boolean
    Friend mblnTransferFirstLearned As Boolean
    Friend mblnTransferLastLearned As Boolean
    Friend mblnTransferValue As Boolean
    Friend mblnTransferUnits As Boolean
    Friend mblnTransferWeightAvg As Boolean
    Friend mintTwinCount, mintReadCount As Integer

    Friend Sub New( _
          ByVal vblnAvoidTwins As Boolean, _
          ByVal vVF As clsVF)
        Dim rowVoc As System.Data.DataRow
        Dim intR As Integer
        Dim intVocID As Integer


        mblnAvoidTwins = vblnAvoidTwins

        ' Each row's hash combines both entry texts, stored at its VocID; IDs with no row keep
        ' hash 0.
        If mblnAvoidTwins Then
            mintMHashOfVocID = vVF.mintVocIDMax
            ReDim mintHashOfVocID(mintMHashOfVocID)
            For Each rowVoc In vVF.mdtabVoc.Rows
                intVocID = vVF.VocID(rowVoc)
                mintHashOfVocID(intVocID) = (vVF(rowVoc) & vVF.VEntry2(rowVoc)).GetHashCode
            Next
            mintNHashOfVocID = vVF.mintVocIDMax
        End If

    End Sub

    Friend Function AnyTransfer() As Boolean

        Return mblnTransferBook Or _
              mblnTransferFirstLearned Or _
              mblnTransferLastLearned Or _
              mblnTransferValue Or _
              mblnTransferUnits Or _
              mblnTransferWeightAvg
    End Function

    Friend Sub TransferTrainResults( _
          ByVal vSource As clsTrainResult, _
          ByVal vDest As clsTrainResult)

        If mblnTransferBook Then vDest.Book = vSource.Book
        If mblnTransferFirstLearned Then _
              vDest.FirstLearned = vSource.FirstLearned
        If mblnTransferLastLearned Then _
              vDest.LastLearned = vSource.LastLearned
        If mblnTransferValue Then vDest.Value = vSource.Value
        If mblnTransferUnits Then vDest.Units = vSource.Units
        If mblnTransferWeightAvg Then vDest.WeightAvg = vSource.WeightAvg

    End Sub

    ''' <summary>
    ''' Checks every known VocID once, going round from the one after the last checked ID. If
    ''' mintCheckVocID is 5 and there are 7 IDs, the order is 6, 7, 1, 2, 3, 4, 5, so entries
    ''' imported in the same order as the existing rows match on the first step. rintNewHash is set
    ''' only when twins are avoided.
    ''' </summary>
    Friend Function EntryIsTwin( _
          ByVal vVF As clsVF, _
          ByVal vstrVEntry1 As String, _
          ByVal vstrVEntry2 As String, _
          ByRef rintNewHash As Integer) As Boolean
        Dim intN As Integer
        Dim rowCheckVoc As System.Data.DataRow
        Dim blnFound As Boolean

        blnFound = False
        If mblnAvoidTwins Then
            rintNewHash = (vstrVEntry1 & vstrVEntry2).GetHashCode
            For intN = 1 To mintNHashOfVocID
                mintCheckVocID += 1
                If mintCheckVocID > mintNHashOfVocID Then
                    mintCheckVocID = 1
                End If
                If mintHashOfVocID(mintCheckVocID) = rintNewHash Then
                    'same hash found, so compare the values
                    rowCheckVoc = vVF.mdtabVoc.Rows.Find(mintCheckVocID)
                    If vVF(rowCheckVoc) <> vstrVEntry1 Then Continue For
                    If vVF.VEntry2(rowCheckVoc) <> vstrVEntry2 Then Continue For
                    'entries are equal
                    blnFound = True
                    Exit For
                End If
            Next intN
            'if found, then mintCheckVocID is the VocID of the entry whose
            'values shall be set
        End If
        Return blnFound
    End Function

    ''' <summary>
    ''' Registers an entry added during the import so that later entries can match it. Non-positive
    ''' IDs are reported and ignored.
    ''' </summary>
    Friend Sub AddHash(ByVal vintHash As Integer, ByVal vintVocID As Integer)

        If Not mblnAvoidTwins Then Exit Sub
        If vintVocID <= 0 Then
            modMain.UnexpectedCase("")
            Exit Sub
        End If
        If vintVocID > mintMHashOfVocID Then
            ' Grows by half beyond the new ID; ID 10 with capacity 8 gives a capacity of 15.
            mintMHashOfVocID = CInt(vintVocID * 1.5)
            ReDim Preserve mintHashOfVocID(mintMHashOfVocID)
        End If
        mintHashOfVocID(vintVocID) = vintHash
        ' The count only rises, so EntryIsTwin also scans the IDs added here.
        mintNHashOfVocID = MaxInt(mintNHashOfVocID, vintVocID)
    End Sub

    Friend ReadOnly Property DateCreated() As System.DateTime
        Get
            Return mdtmINow.Date
        End Get
    End Property

    Friend ReadOnly Property DateChanged() As System.DateTime
        Get
            Return mdtmINow.Date
        End Get
    End Property

    Friend ReadOnly Property DateLearned() As System.DateTime
        Get
            Return mdtmINow.Date
        End Get
    End Property

End Class

''' <summary>
''' The stored start is two less than the value passed in; the length is kept as given.
''' </summary>
Friend Class clsTextImportError
    Friend mstrMsg As String
    Friend mintSelStart As Integer
    Friend mintSelLength As Integer

    Friend Sub New( _
          ByVal vstrMsg As String, _
          ByVal vintSelStart As Integer, _
          ByVal vintSelLength As Integer)
        mstrMsg = vstrMsg
        mintSelStart = vintSelStart - 2
        mintSelLength = vintSelLength
    End Sub

End Class
