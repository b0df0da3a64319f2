''' <summary>
''' Snapshot of layout flags from the general options and the two mirror-alignment flags of a clsVF.
''' Initialize clears first, so a source passed as Nothing leaves its flags False.
''' </summary>
Friend Class clsVPLayoutOptions
    Friend mblnOpAlignSent As Boolean
    ''' <summary>
    ''' Only indices 1 and 2 are used; slot 0 is never set.
    ''' </summary>
    Friend mblnVFAlignMirror(2) As Boolean
    Friend mblnAvoidLineBreaksInVLin As Boolean

    Private Sub Clear()
        mblnOpAlignSent = False
        mblnVFAlignMirror(1) = False
        mblnVFAlignMirror(2) = False
        mblnAvoidLineBreaksInVLin = False
    End Sub

    Friend Sub Initialize(ByVal vVF As clsVF, ByVal vOptionsOpt As clsOptionsOpt)
        Clear()
        If Not (vOptionsOpt Is Nothing) Then
            mblnOpAlignSent = vOptionsOpt.mblnAlignSent
            mblnAvoidLineBreaksInVLin = vOptionsOpt.mblnAvoidLineBreaksInVLin
        End If
        If Not (vVF Is Nothing) Then
            mblnVFAlignMirror(1) = vVF.mblnAlignMirror(1)
            mblnVFAlignMirror(2) = vVF.mblnAlignMirror(2)
        End If
    End Sub
End Class
