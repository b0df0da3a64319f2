''' <summary>
''' The list of tutor pictures of frmTutStart (mcolTutPic); the form declares it but calls no
''' member of it.
''' </summary>
Friend Class ColDLN
End Class
