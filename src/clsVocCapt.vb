''' <summary>
''' Holds four display choices, each a small enum, and moves them to and from four ComboBoxes by
''' using each enum's numeric value as the box's selected index, so each box's items must follow the
''' enum order. A new instance starts from the SetPrefs defaults, and the copy constructor makes a
''' snapshot. GetFromCbos snapshots the current values, reads the four indexes and returns True only
''' if IsEqualTo finds that the result differs from the snapshot.
''' </summary>
Friend Class clsVocCapt

#Region "Enums"
    Friend Enum menuForm
        Hide = 0
        Show = 1
    End Enum

    Friend Enum menuComment
        Hide = 0
        ShowGeneral = 1
        ShowAll = 2
    End Enum

    Friend Enum menuAddInf
        Hide = 0
        ShowFirst = 1
        ShowAll = 2
    End Enum

    Friend Enum menuPhr
        Hide = 0
        ShowFirst = 1
        ShowAll = 2
    End Enum
#End Region

    Friend meintForm As menuForm
    Friend meintComment As menuComment
    Friend meintAddInf As menuAddInf
    Friend meintPhr As menuPhr

    Friend Sub New()
        SetPrefs()
    End Sub

    Friend Sub New(ByVal vModel As clsVocCapt)
        meintForm = vModel.meintForm
        meintComment = vModel.meintComment
        meintAddInf = vModel.meintAddInf
        meintPhr = vModel.meintPhr
    End Sub

    Friend Sub SetPrefs()
        meintForm = menuForm.Show
        meintComment = menuComment.ShowAll
        meintAddInf = menuAddInf.Hide
        meintPhr = menuPhr.Hide
    End Sub

    Friend Sub SetToCbos(ByVal vcboVocCaptForm As ComboBox, ByVal vcboVocCaptComment As ComboBox, ByVal vcboVocCaptAddInf As ComboBox, ByVal vcboVocCaptPhr As ComboBox)
        SetCbo(vcboVocCaptForm, CInt(meintForm))
        SetCbo(vcboVocCaptComment, CInt(meintComment))
        SetCbo(vcboVocCaptAddInf, CInt(meintAddInf))
        SetCbo(vcboVocCaptPhr, CInt(meintPhr))
    End Sub

    Friend Function GetFromCbos(ByVal vcboVocCaptForm As ComboBox, ByVal vcboVocCaptComment As ComboBox, ByVal vcboVocCaptAddInf As ComboBox, ByVal vcboVocCaptPhr As ComboBox) As Boolean
        Dim voldVocCapt As clsVocCapt
        ' The snapshot is taken before reading so that the return value can report whether any of
        ' the four values changed.
        voldVocCapt = New clsVocCapt(Me)
        Try
            meintForm = CType(vcboVocCaptForm.SelectedIndex, menuForm)
            meintComment = CType(vcboVocCaptComment.SelectedIndex, menuComment)
            meintAddInf = CType(vcboVocCaptAddInf.SelectedIndex, menuAddInf)
            meintPhr = CType(vcboVocCaptPhr.SelectedIndex, menuPhr)
        Catch ex As Exception
            ' Any failure, such as a box being Nothing, resets all four values to the defaults and
            ' also overwrites the values already read.
            SetPrefs()
        End Try
        Return Not voldVocCapt.IsEqualTo(Me)
    End Function

    Friend Function IsEqualTo(ByVal vComp As clsVocCapt) As Boolean
        If meintForm <> vComp.meintForm Then Return False
        If meintComment <> vComp.meintComment Then Return False
        If meintAddInf <> vComp.meintAddInf Then Return False
        If meintPhr <> vComp.meintPhr Then Return False
        Return True
    End Function

End Class
