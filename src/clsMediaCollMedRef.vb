' Reads, holds and writes one fixed-size media reference record. The record gives the media type,
' format ID, byte begin and length of a piece of media, plus a status bitmask and the media file's
' change date. Records are either read by 1-based index, in a layout chosen by file version, or
' built in memory as active records from given values. Save always writes the 25-byte layout. Only
' the active bit of the status is interpreted here, through Deleted.
Imports System.IO


Friend Class clsMediaCollMedRef

    ' Layout-MedRef-Entry in version 1.x
    ' Size         Byte  Description
    ' ----------------------------
    '    1         0     Bitmask_Status (aktive Sentence?, Bookmark?, including first-active character OK?)
    '    2         1     MediaType (as Int16)
    '    2         3     FormatID
    '    4         5     Begin (in Bytes)
    '    4         9     Length (in Bytes)
    ' --------------------
    ' 13 Bytes

    ' Layout-MedRef-Entry in version 3.x
    ' Size         Byte  Description
    ' ----------------------------
    '    1         0     Bitmask_Status (aktive Sentence?, Bookmark?, including first-active character OK?)
    '    2         1     MediaType (as Int16)
    '    2         3     FormatID
    '    8         5     Begin (in Bytes)
    '    4         13     Length (in Bytes)
    '    8         17    LastChanged-Date of mediafile
    ' --------------------
    ' 25 Bytes

    Private Const mintENTRY_BYTES As Integer = 25
    ''' <summary>
    ''' Size for file versions below 30016, where Begin takes four bytes and there is no date.
    ''' </summary>
    Private Const mintENTRY_BYTES_30015 As Integer = 13

    Private Const mbytBITMASK_STATUS_ACTIVE As Byte = 1

    Private mbytStatus As Byte
    Friend meintMT As modMain.genuMT
    Friend mshoFormatID As Short
    Friend mlngBegin As Long
    Friend mintLength As Integer
    ''' <summary>
    ''' DateTime.ToBinary value of the media file's change date; 0 when the record is loaded from a
    ''' file before version 30016.
    ''' </summary>
    Friend mlngMedFileChangedDate As Long

    ''' <summary>
    ''' Leaves mbytStatus at 0, so the record reports Deleted as true until Deleted is set to False.
    ''' </summary>
    Friend Sub New()
    End Sub

    Friend Sub New(ByVal veintVersion As modMain.genuVersion, ByVal brd As BinaryReader, ByVal vintFileVersion As Integer, _
                        ByVal vintIMedRef As Integer, ByVal vintMedRefOffset As Integer)

        ' With offset 200 and index 2, the record starts at 200 + 1 * 25 = 225, or at 200 + 13 =
        ' 213 in an older file.
        modCommonFile.SetFileStreamPosition(brd.BaseStream, vintMedRefOffset + (vintIMedRef - 1) * EntryBytes(vintFileVersion))
        Me.Load(veintVersion, brd, vintFileVersion)

    End Sub

    Friend Sub New(ByVal veintMT As modMain.genuMT, ByVal vintFormatID As Integer, _
                      ByVal vlngBegin As Long, ByVal vintLength As Integer, ByVal vdtmMedFileChangedDate As Date)

        ' Sets only the active bit, so a new record is not deleted and carries no other status
        ' bits.
        Me.mbytStatus = mbytBITMASK_STATUS_ACTIVE
        Me.meintMT = veintMT
        Me.mshoFormatID = CType(vintFormatID, Short)
        Me.mlngBegin = vlngBegin
        Me.mintLength = vintLength
        Me.mlngMedFileChangedDate = vdtmMedFileChangedDate.ToBinary

    End Sub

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

    Friend Shared Function EntryBytes(ByVal vintFileVersion As Integer) As Integer

        If vintFileVersion < 30016 _
            Then Return mintENTRY_BYTES_30015 _
            Else Return mintENTRY_BYTES

    End Function

    Friend Sub Save(ByVal bwr As BinaryWriter)

        ' Writes the 25-byte layout even for records read from older files, whose Begin was
        ' widened on load and whose date is 0.
        bwr.Write(Me.mbytStatus)
        bwr.Write(CType(Me.meintMT, Short))
        bwr.Write(Me.mshoFormatID)
        bwr.Write(Me.mlngBegin)
        bwr.Write(Me.mintLength)
        bwr.Write(Me.mlngMedFileChangedDate)

    End Sub

    Private Sub Load(ByVal veintVersion As modMain.genuVersion, ByVal brd As BinaryReader, ByVal vintFileVersion As Integer)

        Select Case veintVersion

            Case modMain.genuVersion.V1, modMain.genuVersion.V2
                ' V1 and V2 records are not read: no bytes are consumed and the fields keep their
                ' defaults.
                modMain.UnexpectedCase("")

            Case Else
                Me.mbytStatus = brd.ReadByte
                Me.meintMT = CType(brd.ReadInt16, modMain.genuMT)
                Me.mshoFormatID = brd.ReadInt16
                If vintFileVersion < 30016 Then
                    ' The four-byte Begin of the old layout is widened into the Long field.
                    Me.mlngBegin = brd.ReadInt32                ' In v3.0.16 maybe converted to Int64
                    Me.mintLength = brd.ReadInt32
                    Me.mlngMedFileChangedDate = 0
                Else
                    Me.mlngBegin = brd.ReadInt64
                    Me.mintLength = brd.ReadInt32
                    Me.mlngMedFileChangedDate = brd.ReadInt64
                End If
        End Select

    End Sub

    Friend Sub Dispose()
    End Sub

End Class
