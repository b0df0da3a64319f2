' Reads, holds and writes one fixed-size key reference record, which locates a key string by byte
' start and length and carries a status bitmask, media type, MedID and change date. The reading
' constructor seeks to the record by its 1-based index, and Load fills the fields in the layout
' chosen by the file version. The key text is then read either right away or later through LoadKey
' from a separate key area. Save always writes the 21-byte layout, so records read from files
' before version 30016 are written back with a zero date. TextIsTSent checks whether the key text
' looks like a complete sentence.
Imports System.IO


Friend Class clsMediaCollKeyRef

    ' Layout KeyRef-Entry in version 3.x
    ' Size         Byte  Description
    ' ------------------------------
    '    1         0     Bitmask_Status (Active, Bookmark,  Character-Checked) 
    '    2         1     MediaType (as Int16)
    '    4         3     Start (in Bytes)
    '    2         7     Length (in Bytes)
    '    4         9     MedID
    '    8         13    LastChanged-Date of sentence
    ' --------------------
    ' 21 Bytes         

    ' Layout KeyRef-Entry in version 1.x
    ' Size         Byte  Description
    ' ------------------------------
    '    1         0     Bitmask_Status (Active, Bookmark,  Character-Checked) 
    '    2         1     MediaType (as Int16)
    '    4         3     Start (in Bytes)
    '    2         7     Length (in Bytes)
    '    4         9     MedID
    ' --------------------
    ' 13 Bytes

    Private Const mintENTRY_BYTES As Integer = 21
    ''' <summary>
    ''' EntryBytes returns this size for file versions below 30016, where the record ends after
    ''' MedID and has no date.
    ''' </summary>
    Private Const mintENTRY_BYTES_30015 As Integer = 13

    Private Const mbytBITMASK_STATUS_ACTIVE As Byte = 1
    Private Const mbytBITMASK_STATUS_BOOKMARK As Byte = 2
    Private Const mbytBITMASK_STATUS_CHECKED As Byte = 4

    ''' <summary>
    ''' Holds the three bits above. It is 0 after the parameterless constructor, so such a record
    ''' reports Deleted as true until Deleted is set to False.
    ''' </summary>
    Private mbytStatus As Byte
    Friend meintMT As modMain.genuMT
    Friend mintStart As Integer
    Friend mshoLength As Short
    Friend mintMedID As Integer
    ''' <summary>
    ''' Raw DateTime.ToBinary value; 0 when the record is loaded from a file before version 30016.
    ''' </summary>
    Friend mlngKeyChangedDate As Long
    ''' <summary>
    ''' Not part of the stored record; filled from the key area by the reading constructor or
    ''' LoadKey, or set to an empty string when no key offset is given.
    ''' </summary>
    Friend mstrKey As String

    Friend Sub New()

        'Fügt die Now-Zeit als Default von mlngKeyChangedDate ein.
        Me.mlngKeyChangedDate = Now.ToBinary

    End Sub

    Friend Sub New(ByVal veintVersion As modMain.genuVersion, _
                  ByVal brd As BinaryReader, ByVal vintFileVersion As Integer, _
                  ByVal vintIKeyRef As Integer, _
                  ByVal vintKeyRefOffset As Integer, Optional ByVal vintKeyOffset As Integer = -1)

        ' The index is 1-based: with offset 100 and index 3, the record starts at 100 + 2 * 21 =
        ' 142 in a version 30016 file, or at 100 + 2 * 13 = 126 in an older one.
        modCommonFile.SetFileStreamPosition(brd.BaseStream, vintKeyRefOffset + (vintIKeyRef - 1) * EntryBytes(vintFileVersion))
        Me.Load(veintVersion, brd, vintFileVersion)
        If vintKeyOffset < 0 Then
            Me.mstrKey = ""
        Else
            modCommonFile.SetFileStreamPosition(brd.BaseStream, vintKeyOffset + Me.mintStart)
            ' The length is stored in bytes and halved to a character count, so 10 bytes read 5
            ' characters; this relies on mintStart and mshoLength, which Load has just filled.
            Me.mstrKey = New String(brd.ReadChars(Me.mshoLength \ 2))
        End If

    End Sub

    Friend Shared Function EntryBytes(ByVal vintFileVersion As Integer) As Integer

        If vintFileVersion < 30016 _
            Then Return mintENTRY_BYTES_30015 _
            Else Return mintENTRY_BYTES

    End Function

    ''' <summary>
    ''' Must be called after the fields are loaded, since it uses mintStart and mshoLength to seek
    ''' into the key area that begins at vintKeyOffset.
    ''' </summary>
    Friend Sub LoadKey(ByVal brd As BinaryReader, ByVal vintKeyOffset As Integer)

        modCommonFile.SetFileStreamPosition(brd.BaseStream, vintKeyOffset + Me.mintStart)
        Me.mstrKey = New String(brd.ReadChars(Me.mshoLength \ 2))

    End Sub

    Friend Sub Save(ByVal bwr As BinaryWriter)

        ' Writes the fields in the order of the 21-byte version 3.x layout, whatever version the
        ' record was read from; mstrKey is not written here.
        bwr.Write(Me.mbytStatus)
        bwr.Write(CType(Me.meintMT, Short))
        bwr.Write(Me.mintStart)
        bwr.Write(Me.mshoLength)
        bwr.Write(Me.mintMedID)
        bwr.Write(Me.mlngKeyChangedDate)

    End Sub

    Private Sub Load(ByVal veintVersion As modMain.genuVersion, ByVal brd As BinaryReader, ByVal vintFileVersion As Integer)

        Select Case veintVersion

            Case modMain.genuVersion.V1, modMain.genuVersion.V2
                ' V1 and V2 records are not read: no bytes are consumed and the fields keep their
                ' current values.
                modMain.UnexpectedCase("")

            Case Else
                Me.mbytStatus = brd.ReadByte
                Me.meintMT = CType(brd.ReadInt16, modMain.genuMT)
                Me.mintStart = brd.ReadInt32
                Me.mshoLength = brd.ReadInt16
                Me.mintMedID = brd.ReadInt32
                ' Files before 30016 use the 13-byte layout without a date, so no Int64 is read
                ' and the date is set to 0.
                If vintFileVersion < 30016 _
                    Then Me.mlngKeyChangedDate = 0 _
                    Else Me.mlngKeyChangedDate = brd.ReadInt64

        End Select

    End Sub

    Friend Sub Dispose()


    End Sub

    Public Overrides Function ToString() As String
        Return Me.mstrKey

    End Function

    Friend Property Deleted() As Boolean
        Get
            Return (Me.mbytStatus And mbytBITMASK_STATUS_ACTIVE) = 0
        End Get
        Set(ByVal Value As Boolean)
            If Value _
                Then Me.mbytStatus = Me.mbytStatus And Not mbytBITMASK_STATUS_ACTIVE _
                Else Me.mbytStatus = Me.mbytStatus Or mbytBITMASK_STATUS_ACTIVE
        End Set
    End Property

    Friend Property Bookmark() As Boolean
        Get
            Return (Me.mbytStatus And mbytBITMASK_STATUS_BOOKMARK) = mbytBITMASK_STATUS_BOOKMARK
        End Get
        Set(ByVal Value As Boolean)
            If Value _
                Then Me.mbytStatus = Me.mbytStatus Or mbytBITMASK_STATUS_BOOKMARK _
                Else Me.mbytStatus = Me.mbytStatus And Not mbytBITMASK_STATUS_BOOKMARK
        End Set
    End Property

    Friend Property Checked() As Boolean
        Get
            Return (Me.mbytStatus And mbytBITMASK_STATUS_CHECKED) = mbytBITMASK_STATUS_CHECKED
        End Get
        Set(ByVal Value As Boolean)
            If Value _
                Then Me.mbytStatus = Me.mbytStatus Or mbytBITMASK_STATUS_CHECKED _
                Else Me.mbytStatus = Me.mbytStatus And Not mbytBITMASK_STATUS_CHECKED
        End Set
    End Property

    Friend Function TextIsTSent() As Boolean

        Return TextIsTSent(Me.mstrKey)

    End Function

    ''' <summary>
    ''' Skips leading spaces, inverted marks, quotes and opening brackets, and trailing spaces,
    ''' quotes and closing brackets. The first remaining character must then equal its upper case,
    ''' and the last must be a single period, '!' or '?'. For example '¿Qué?' gives i = 1 on 'Q' and
    ''' j = 4 on '?', so True; 'Wait...' ends in three periods and gives False.
    ''' </summary>
    Friend Shared Function TextIsTSent(ByVal vstrText As String) As Boolean
        Dim i As Integer
        Dim j As Integer
        Dim chr As Char

        If String.IsNullOrEmpty(vstrText) Then
            Return False

        Else
            ' Anfang begradigen
            For i = 0 To vstrText.Length - 1
                chr = vstrText.Chars(i)
                If chr <> " "c AndAlso chr <> "¡"c AndAlso _
                        chr <> "¿"c AndAlso chr <> """"c AndAlso chr <> "("c Then
                    Exit For

                End If
            Next

            ' Ende begradigen
            For j = vstrText.Length - 1 To 0 Step -1
                chr = vstrText.Chars(j)
                If chr <> " "c AndAlso chr <> """"c AndAlso chr <> ")"c Then
                    Exit For

                End If
            Next

            ' Catches text made only of skipped characters, where i runs past the end or j drops
            ' below 0.
            If i >= vstrText.Length Or j < 0 Or i > j Then
                Return False
            End If

            ' Characters with no upper-case form, such as digits, pass this check.
            If Char.ToUpper(vstrText.Chars(i)) <> vstrText.Chars(i) Then
                Return False
            End If

            With vstrText
                chr = .Chars(j)

                Select Case chr
                    Case "."c
                        ' A period preceded by two more periods is treated as an ellipsis and does
                        ' not end a sentence.
                        If j >= 2 AndAlso _
                                (.Chars(j - 1) = "."c And .Chars(j - 2) = "."c) Then
                            Return False

                        End If

                        Return True

                    Case "!"c, "?"c
                        Return True

                    Case Else
                        Return False
                End Select
            End With

        End If

    End Function

End Class
