' Holds the wiki text of one table cell, its owning row and the source line where the cell starts.
' Dispose drops the row and text references.
Option Explicit On
Option Strict On

Friend Class clsWikiTableCell
    Friend mParentRow As clsWikiTableRow
    Friend mintFirstLine As Integer

    'Properties retrieved by parsing the columns:
    Friend mstrWT As String

    Friend Sub New(vParentRow As clsWikiTableRow, vintFirstLine As Integer, vstrWT As String, vLog As clsWikiLog)
        mParentRow = vParentRow
        mintFirstLine = vintFirstLine
        mstrWT = vstrWT
    End Sub

    Friend Sub Dispose()
        mParentRow = Nothing
        mstrWT = Nothing
    End Sub

    ''' <summary>
    ''' This is always True, so the row's AddCells keeps every cell it builds.
    ''' </summary>
    Friend ReadOnly Property IsValid() As Boolean
        Get
            Return True
        End Get
    End Property

End Class   '  clsWikiTableCell
