' Holds the per-word-list state of one vocabulary item: a filter flag, a bookmark flag and a sort
' value, stored as two bytes and an Int32. The Boolean properties map the bytes to 1 or 0. The
' caption properties turn the values into text and back, using "X" or a blank for the flags and
' culture-formatted text for the sort value. Load and Save handle the three values in the same
' order. Shared helpers clear or count filters over a one-based collection, and ImportFromResult
' takes the values from an older record.
Option Strict On
Option Explicit On
Option Infer Off

Imports VB = Microsoft.VisualBasic
Imports System.IO

Friend Class clsFilterSort
    Inherits clsVocIDItem


    ' Properties.

    ' Sort for a particular word list.
    Private mbytFilter As Byte
    Private mbytBook As Byte
    Private mintSort As Integer


    ' *** Constants.

    ' Bookmark.
    Private Const mstrBOOKMARK_ON As String = "X"
    Private Const mstrBOOKMARK_OFF As String = " "

    ' Filter in menu.
    Private Const mstrFILTER_ON As String = "X"
    Private Const mstrFILTER_OFF As String = " "


    ' Constructors.

    Public Sub New()
        Clear()
    End Sub


    Friend Sub Clear()
        mbytFilter = 0
        mbytBook = 0
        mintSort = 0
    End Sub

    ' Copy all data but identifier.
    Friend Sub CopyFrom(ByVal vSource As clsFilterSort, _
            ByVal vblnCopyHash As Boolean)
        mbytFilter = vSource.mbytFilter
        mbytBook = vSource.mbytBook
        mintSort = vSource.mintSort
        If vblnCopyHash Then mintLastHash = vSource.mintLastHash
    End Sub

    ' *********************************
    ' * Properties (specific instance).
    ' *********************************

    ' Filter.

    Friend Property Filter() As Boolean
        Get
            ' Only the byte value 1 counts as set.
            Filter = (mbytFilter = 1)
        End Get
        Set(ByVal blnFilter As Boolean)
            If blnFilter Then
                mbytFilter = 1
            Else
                mbytFilter = 0
            End If
        End Set
    End Property
    Friend Property FilterCaption() As String
        Get
            FilterCaption = IIfStr(Filter, mstrFILTER_ON, mstrFILTER_OFF)
        End Get
        Set(ByVal strFilter As String)
            ' Input is trimmed and upper-cased. "X", "+", "Y" and "J" turn the filter on; a blank,
            ' "-" and "N" turn it off. Any other text leaves the flag unchanged.
            Select Case VB.Trim(UCase(strFilter))
                Case VB.Trim(UCase(mstrFILTER_ON)), "X", "+", "Y", "J"
                    Filter = True
                Case VB.Trim(UCase(mstrFILTER_OFF)), "", "-", "N"
                    Filter = False
            End Select
        End Set
    End Property
    Friend Shared ReadOnly Property FilterDefault() As Boolean
        Get
            FilterDefault = False
        End Get
    End Property
    Friend Shared ReadOnly Property FilterDefaultCaption() As String
        Get
            FilterDefaultCaption = IIfStr(FilterDefault, mstrFILTER_ON, mstrFILTER_OFF)
        End Get
    End Property

    ' Bookmark.

    Friend Property Bookmark() As Boolean
        Get
            Bookmark = (mbytBook = 1)
        End Get
        Set(ByVal blnBookmark As Boolean)
            If blnBookmark Then
                mbytBook = 1
            Else
                mbytBook = 0
            End If
        End Set
    End Property
    Friend Property BookmarkCaption() As String
        Get
            BookmarkCaption = IIfStr(Bookmark, mstrBOOKMARK_ON, mstrBOOKMARK_OFF)
        End Get
        Set(ByVal strBookmark As String)
            ' Accepts the same on and off texts as FilterCaption; unrecognized text leaves the
            ' bookmark unchanged.
            Select Case VB.Trim(VB.UCase(strBookmark))
                Case VB.Trim(UCase(mstrBOOKMARK_ON)), "X", "+", "Y", "J"
                    Bookmark = True
                Case VB.Trim(UCase(mstrBOOKMARK_OFF)), "", "-", "N"
                    Bookmark = False
            End Select
        End Set
    End Property
    Friend Shared ReadOnly Property BookmarkDefault() As Boolean
        Get
            BookmarkDefault = False
        End Get
    End Property
    Friend Shared ReadOnly Property BookmarkDefaultCaption() As String
        Get
            BookmarkDefaultCaption = IIfStr(BookmarkDefault, mstrBOOKMARK_ON, mstrBOOKMARK_OFF)
        End Get
    End Property

    ' Sort.

    Friend Property Sort() As Integer
        Get
            Sort = mintSort
        End Get
        Set(ByVal intSort As Integer)
            mintSort = intSort
        End Set
    End Property
    Friend Property SortCaption() As String
        Get
            ' The sort value is formatted with CultStr, and the setter parses the text with
            ' CultInt, passing SortDefault to it.
            SortCaption = CultStr(mintSort, False)
        End Get
        Set(ByVal strSort As String)
            mintSort = CultInt(strSort, SortDefault)
        End Set
    End Property
    Friend Shared ReadOnly Property SortDefault() As Integer
        Get
            SortDefault = 0
        End Get
    End Property
    Friend Shared ReadOnly Property SortDefaultCaption() As String
        Get
            SortDefaultCaption = CultStr(0, False)
        End Get
    End Property

    ' *************************************
    ' * Data loading and saving procedures.
    ' *************************************

    ' Load.
    ' -> veintVersion -> Version of calling routine.
    ' -> vbrdNN -> Reader.
    ' -> vintFileVersion -> File version.
    Friend Overrides Sub Load(ByVal veintVersion As genuVersion, _
            ByVal vbrdNN As BinaryReader, _
            ByVal vintFileVersion As Integer)

        ' The record layouts read for V1 to V3 are not handled here: those versions are reported
        ' through UnexpectedCase and the fields stay unchanged. Every other version reads byte,
        ' byte, Int32, which must match the order used by Save.
        Select Case veintVersion
            Case genuVersion.V1, genuVersion.V2, genuVersion.V3
                UnexpectedCase("")
            Case Else
                mbytFilter = vbrdNN.ReadByte
                mbytBook = vbrdNN.ReadByte
                mintSort = CInt(vbrdNN.ReadInt32)
        End Select

    End Sub

    ' Save.
    Friend Overrides Sub Save(ByVal vbwrNN As BinaryWriter)
        ' Writes six bytes in total: the filter byte, the bookmark byte and mintSort as a
        ' four-byte Int32.
        With vbwrNN
            ' Save current settings.
            .Write(mbytFilter)
            .Write(mbytBook)
            .Write(mintSort)
        End With
    End Sub

    ' ************
    ' * Utilities.
    ' ************

    Friend Shared Sub ClearAllFilters(ByVal vFilterSorts As clsVocIDItems(Of clsFilterSort))
        ' The collection is indexed from 1 to Count.
        If vFilterSorts Is Nothing OrElse vFilterSorts.Count = 0 Then Exit Sub
        For intIFilterSort As Integer = 1 To vFilterSorts.Count
            vFilterSorts.ItemOfIndex(intIFilterSort).Filter = False
        Next
    End Sub
    Friend Shared Function FilterCount( _
            ByVal vFilterSorts As clsVocIDItems(Of clsFilterSort)) As Integer
        ' A missing or empty collection returns the default result of 0.
        If vFilterSorts Is Nothing OrElse vFilterSorts.Count = 0 Then Exit Function
        Dim intIFilterSort As Integer
        FilterCount = 0
        For intIFilterSort = 1 To vFilterSorts.Count
            If vFilterSorts.ItemOfIndex(intIFilterSort).Filter Then
                FilterCount = FilterCount + 1
            End If
        Next
    End Function

    ' ImportFromResult.

    ' Data imported from vocabulary data file of version 1.4 or lower.
    Friend Sub ImportFromResult(ByVal vResult As clsResult_OLD, _
            ByVal vintLastHash As Integer)
        ' Also sets the inherited hash from the caller rather than from the old record.
        mbytFilter = vResult.mbytFilter
        mbytBook = vResult.mbytBook
        mintSort = vResult.mintSort
        mintLastHash = vintLastHash
    End Sub

End Class
