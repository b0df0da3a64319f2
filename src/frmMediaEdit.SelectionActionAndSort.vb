' Applies a menu action (status, bookmark or key text replace) to one displayed item's key
' reference and flags the item as changed through SetItemChanged. A nested comparer orders edit
' items by up to three chosen criteria. A user-started close is turned into a cancel.
Imports VB = Microsoft.VisualBasic
Imports System.Collections.Generic
Imports System.Windows.Forms

Partial Friend Class frmMediaEdit
    Inherits System.Windows.Forms.Form

    Private Enum menuSelectionAction
        StatusNew
        StatusTested
        StatusDeleted
        BookmarkOn
        BookmarkOff
        TextReplace
    End Enum

    Private Sub SelectionItemAction(ByVal vintItem As Integer, ByVal veintAction As menuSelectionAction, ByVal vstrFind As String, ByVal vstrReplace As String)

        Dim objItem As clsMediaEditItem
        Dim objKeyRef As clsMediaCollKeyRef
        Dim strKey As String

        ' The incoming index is zero-based, while mDisplayItem is read at one higher, so item 0 is
        ' entry 1; a missing entry leaves everything untouched.
        objItem = mDisplayItem(vintItem + 1)
        If objItem Is Nothing Then Return

        objKeyRef = objItem.mKeyRef
        Select Case veintAction
            Case menuSelectionAction.StatusNew
                objKeyRef.Deleted = False
                objKeyRef.Checked = False
            Case menuSelectionAction.StatusTested
                objKeyRef.Deleted = False
                objKeyRef.Checked = True
            Case menuSelectionAction.StatusDeleted
                ' Unlike the other two status actions, marking as deleted keeps the current
                ' Checked value.
                objKeyRef.Deleted = True
            Case menuSelectionAction.BookmarkOn
                objKeyRef.Bookmark = True
            Case menuSelectionAction.BookmarkOff
                objKeyRef.Bookmark = False
            Case menuSelectionAction.TextReplace
                ' With no find text the whole key is replaced, e.g. key "abc" becomes vstrReplace
                ' as given.
                If String.IsNullOrEmpty(vstrFind) Then
                    strKey = vstrReplace
                Else
                    strKey = SReplace(objKeyRef.mstrKey, vstrFind, vstrReplace, False)
                End If
                ' An unchanged key leaves early so the item is not flagged as changed; the other
                ' actions flag it even when the value was already set.
                If objKeyRef.mstrKey = strKey Then Exit Sub
                objKeyRef.mstrKey = strKey
            Case Else
                UnexpectedCase("")
        End Select
        SetItemChanged(objItem)
    End Sub

    Private Sub frmMediaEdit_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' When UserIsClosing reports true, this close is cancelled and the cancel button handler
        ' runs instead.
        If UserIsClosing(Me, e) Then
            cmdCancel_Click(Nothing, Nothing)
            e.Cancel = True
        End If
    End Sub

    Private Sub cmdWavClickRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdWavClickRemove.Click

    End Sub

    Private Class clsCompareByCboSort
        Implements IComparer(Of clsMediaEditItem)

        Private mCompareInfo As clsCompareInfo
        ''' <summary>
        ''' The constructor swaps in the caller's array, which must have at least four elements
        ''' because slots 1 to 3 are read. Slot values: 0 none, 1 key text, 2 key-changed date, 3
        ''' status, 4 bookmark.
        ''' </summary>
        Private mintSortType(3) As Integer

        Friend Sub New(ByVal vCompareInfo As clsCompareInfo, ByVal vintSortType() As Integer)

            mCompareInfo = vCompareInfo
            mintSortType = vintSortType
        End Sub

        Public Function Compare(ByVal x As clsMediaEditItem, ByVal y As clsMediaEditItem) As Integer Implements IComparer(Of clsMediaEditItem).Compare
            Dim objItem1 As clsMediaEditItem
            Dim objItem2 As clsMediaEditItem
            Dim objKeyRef1 As clsMediaCollKeyRef
            Dim objKeyRef2 As clsMediaCollKeyRef
            Dim lngDate1 As Long
            Dim lngDate2 As Long
            Dim intSort As Integer
            Dim intReturn As Integer

            objItem1 = x
            objItem2 = y
            objKeyRef1 = objItem1.mKeyRef
            objKeyRef2 = objItem2.mKeyRef

            intReturn = 0
            ' The first slot giving a non-zero result decides the order and later slots only break
            ' ties, e.g. slots {3,1,0} put deleted items first, then sort by key. A full tie
            ' returns 0.
            For intSort = 1 To 3

                Select Case mintSortType(intSort)
                    Case 0
                        'No comparison
                    Case 1
                        intReturn = mCompareInfo.Compare(objKeyRef1.mstrKey, objKeyRef2.mstrKey)
                        If intReturn <> 0 Then Return intReturn
                    Case 2
                        lngDate1 = objKeyRef1.mlngKeyChangedDate
                        lngDate2 = objKeyRef2.mlngKeyChangedDate
                        ' Dates are stored as Date.ToBinary values, so equal numbers skip
                        ' decoding.
                        If lngDate1 <> lngDate2 Then
                            intReturn = Date.Compare(Date.FromBinary(lngDate1), Date.FromBinary(lngDate2))
                            If intReturn <> 0 Then Return intReturn
                        End If
                    Case 3
                        ' Deleted items come before kept ones. When both have the same deleted
                        ' flag, checked items come before unchecked ones.
                        If objKeyRef1.Deleted <> objKeyRef2.Deleted Then
                            If objKeyRef1.Deleted Then Return -1 Else Return 1
                        ElseIf objKeyRef1.Checked <> objKeyRef2.Checked Then
                            If objKeyRef1.Checked Then Return -1 Else Return 1
                        End If
                    Case 4
                        If objKeyRef1.Bookmark <> objKeyRef2.Bookmark Then
                            ' Bookmarked items sort ahead of unbookmarked ones.
                            If objKeyRef1.Bookmark Then Return -1 Else Return 1
                        End If
                End Select
            Next
            Return intReturn
        End Function
    End Class

End Class
