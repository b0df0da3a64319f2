Imports Vokabeltrainer.frmTrainer
Imports Microsoft.DirectX.AudioVideoPlayback

Partial Friend Class frmUnit
    Inherits System.Windows.Forms.Form

#Region " Various events and methods"

    ''' <summary>
    ''' Passing e lets mTxtGapFixAltNum set e.Cancel, which in WinForms keeps focus in the box until
    ''' the entry passes.
    ''' </summary>
    Private Sub txtGapFixAltNum_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtGapFixAltNum.Validating
        ' Check the entry first, then read the unit's options back from the form.
        mTxtGapFixAltNum.Validating(sender, e)
        ' Nothing checks e.Cancel here, so the options are read back even after a rejected entry.
        OptionsGet(False)
    End Sub

    ''' <summary>
    ''' Same check-then-read order as above, for txtLimitWrd.
    ''' </summary>
    Private Sub txtLimitWrd_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtLimitWrd.Validating
        mTxtLimitWrd.Validating(sender, e)
        OptionsGet(False)
    End Sub

    ''' <summary>
    ''' Same pattern, for txtLimitPhr.
    ''' </summary>
    Private Sub txtLimitPhr_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtLimitPhr.Validating
        mTxtLimitPhr.Validating(sender, e)
        OptionsGet(False)
    End Sub


#End Region

End Class
