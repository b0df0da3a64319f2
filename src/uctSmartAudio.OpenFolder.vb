' Clicking the simple open-folder button fills a temporary clsSmartAudio from this control, calls
' OpenFolders, then disposes it.
Option Explicit On

Partial Friend Class uctSmartAudio
    Inherits System.Windows.Forms.UserControl

    Private Sub cmdSimpleOpenFolder_Click(sender As Object, e As EventArgs) Handles cmdSimpleOpenFolder.Click
        With New clsSmartAudio
            .GetFromFrm(Me, gLearnSystems, mVF)
            .OpenFolders()
            .Dispose()
        End With
    End Sub

End Class
