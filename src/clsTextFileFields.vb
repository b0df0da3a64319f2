''' <summary>
''' Holds a list of export fields in a 1-based array, together with their count. Each Add overload
''' stores a new field and also appends its caption to the given combo box. If a combo box is filled
''' only through these calls, its item k shows the caption of field k + 1. TField finds a field by
''' caption.
''' </summary>
Friend Class clsTextFileFields
    Friend mTField() As clsTextFileField
    Friend mintNField As Integer
    ''' <summary>
    ''' The largest count reached so far, and so the array capacity. Clear does not reduce it, so
    ''' later adds overwrite the old slots.
    ''' </summary>
    Private mintMField As Integer
    Friend Sub Clear()
        mintNField = 0
    End Sub
    Friend ReadOnly Property Count() As Integer
        Get
            Return mintNField
        End Get
    End Property

    ''' <summary>
    ''' Index 0 is never used. The array grows one slot at a time, so the first add gives ReDim
    ''' mTField(1), which has two elements.
    ''' </summary>
    Private Sub AddField(ByVal vNewField As clsTextFileField)
        mintNField = mintNField + 1
        If mintNField > mintMField Then
            mintMField = mintNField
            ReDim Preserve mTField(mintMField)
        End If
        mTField(mintNField) = vNewField
    End Sub
    Friend Sub Add(ByVal cbo As System.Windows.Forms.ComboBox, ByVal veintFieldType As genuFT, ByVal vstrCaption As String)
        AddField(New clsTextFileField(veintFieldType, vstrCaption))
        ' The caption is taken from the stored field, so the combo box item and the field match.
        cbo.Items.Add(mTField(mintNField).mstrCaption)
    End Sub
    Friend Sub Add(ByVal cbo As ComboBox, ByVal veintFieldType As genuFT, _
            ByVal vstrCaption As String, ByVal vstrTable As String, ByVal vstrField As String)
        AddField(New clsTextFileField(veintFieldType, vstrCaption, vstrTable, vstrField))
        cbo.Items.Add(mTField(mintNField).mstrCaption)
    End Sub
    Friend Sub Add(ByVal cbo As ComboBox, ByVal veintFieldType As genuFT, _
            ByVal vstrCaption As String, ByVal vstrTable As String, ByVal vstrField As String, _
            ByVal vstrRefField As String)
        AddField(New clsTextFileField(veintFieldType, vstrCaption, vstrTable, vstrField, vstrRefField))
        cbo.Items.Add(mTField(mintNField).mstrCaption)
    End Sub
    Friend Sub Add(ByVal cbo As ComboBox, ByVal veintFieldType As genuFT, _
            ByVal vstrCaption As String, ByVal vstrTable As String, ByVal vstrField As String, _
            ByVal vstrRefField As String, ByVal vshoLang As Short, ByVal veintBlock As clsTextFileField.menuBlock)
        AddField(New clsTextFileField(veintFieldType, vstrCaption, vstrTable, vstrField, vstrRefField, vshoLang, veintBlock))
        cbo.Items.Add(mTField(mintNField).mstrCaption)
    End Sub

    ''' <summary>
    ''' Returns Nothing for an empty list, a Nothing or empty caption, or no match.
    ''' </summary>
    Friend Function TField(ByVal vstrCaption As String) As clsTextFileField
        Dim fld As clsTextFileField
        Dim rTField As clsTextFileField
        Dim i As Integer ' Cycle index

        If mintNField = 0 Then Return Nothing
        If IsNothing(vstrCaption) = True Then Return Nothing
        If vstrCaption.Length = 0 Then Return Nothing

        With Me
            rTField = Nothing
            For i = 1 To mintNField
                fld = .mTField(i)
                ' CompareMethod.Text ignores case, so "Word" matches "word". If captions repeat,
                ' the first match is returned.
                If StrComp(fld.mstrCaption, vstrCaption, CompareMethod.Text) = 0 Then
                    rTField = fld
                    Exit For
                End If
            Next
            Return rTField
        End With
    End Function
End Class
