''' <summary>
''' Holds a media collection, one key reference and an edited flag for a single entry in the edit
''' form, starting unedited.
''' </summary>
Friend Class clsMediaEditItem

    Friend mMediaColl As clsMediaColl
    Friend mKeyRef As clsMediaCollKeyRef
    Friend mblnChanged As Boolean

    Friend Sub New(ByVal vMediaColl As clsMediaColl, ByVal vKeyRef As clsMediaCollKeyRef)

        mMediaColl = vMediaColl
        mKeyRef = vKeyRef
        mblnChanged = False
    End Sub
End Class
