''' <summary>
''' Records where FindMatch found a hit: content kind, field, line, gap, additional and media
''' element copied from the matched clsPrePrin, plus selection start, length and search position ID.
''' SetRefsToNewVEntry re-resolves these object references against a newly read clsVEntry by their
''' stored positions. A line is found by IndexInEntry, and a gap through its parent line and
''' IndexInLin. Additional and media elements are found through their owning line, gap or additional
''' element, then their type and IndexInType. Any reference whose owner cannot be found or whose
''' index is out of range becomes Nothing.
''' </summary>
Friend Class clsSearchResult

    ' Speichert das Ergebnis des Vergleichs eines Suchtextes.

    Friend meintCont As clsVP.menuCont
    Friend meintField As clsVP.menuField
    Friend mVLin As clsVLin
    Friend mVGap As clsVGap
    Friend mVAddElem As clsVAddElem
    Friend mVMedElem As clsVMedElem

    Friend mintSelStart As Integer          ' Cursor-Position in der angezeigten RTF
    Friend mintSelLength As Integer
    Friend mintSearchPosID As Integer       ' Fortlaufende Nummer des gefundenen Suchtexts 
    '   in der Richtung der Suche. Anhand dieser Nummer lässt sich
    '   erkennen, daß das nächst-nähere Ergebnis angefordert wird.

    Friend Sub New(ByVal vPrePrin As clsPrePrin, _
            ByVal vintSelStart As Integer, ByVal vintSelLength As Integer, _
            ByVal vintSearchPosID As Integer)

        With Me
            .meintCont = vPrePrin.meintCont
            .meintField = vPrePrin.meintField
            .mVLin = vPrePrin.mVLin
            .mVGap = vPrePrin.mVGap
            .mVAddElem = vPrePrin.mVAddElem
            .mVMedElem = vPrePrin.mVMedElem
            .mintSelStart = vintSelStart
            .mintSelLength = vintSelLength
            .mintSearchPosID = vintSearchPosID
        End With
    End Sub

    ''' <summary>
    ''' Each lookup starts from the old object's own parent links, not from the mVLin just replaced,
    ''' so the four assignments do not depend on their order.
    ''' </summary>
    Friend Sub SetRefsToNewVEntry(ByVal vVEntry As clsVEntry)

        ' Zur mit der angegebenen VokChain neu gelesenen Vokabel sucht diese
        ' Routine die dem bisher bekannten mVLin u.a. entsprechende clsVL-
        ' Objekt und ersetzt sie in this

        With Me
            .mVLin = Me.NewVLin(vVEntry, .mVLin)
            .mVGap = Me.NewVGap(vVEntry, .mVGap)
            .mVAddElem = Me.NewVAddElem(vVEntry, .mVAddElem)
            .mVMedElem = Me.NewVMedElem(vVEntry, .mVMedElem)
        End With
    End Sub

    Private Function NewVLin(ByVal vVEntry As clsVEntry, _
        ByVal vVLin As clsVLin) As clsVLin

        Dim intI As Integer
        If vVLin Is Nothing Then
            NewVLin = Nothing
            Exit Function
        End If

        intI = vVLin.IndexInEntry
        ' The index must lie in 0 to mintNVLin-1; IndexInEntry 3 with three lines gives Nothing.
        If intI >= 0 And intI < vVEntry.mintNVLin Then
            NewVLin = vVEntry.mVLin(intI)
        Else
            NewVLin = Nothing
        End If
    End Function

    Private Function NewVGap(ByVal vVEntry As clsVEntry, _
        ByVal vVGap As clsVGap) As clsVGap

        Dim intI As Integer
        Dim VL As clsVLin

        If vVGap Is Nothing Then
            NewVGap = Nothing
            Exit Function
        End If

        VL = NewVLin(vVEntry, vVGap.ParentLin)
        If VL Is Nothing Then
            NewVGap = Nothing
            Exit Function
        End If

        intI = vVGap.IndexInLin
        If intI >= 0 And intI < VL.mintNVGap Then
            NewVGap = VL.mVGap(intI)
        Else
            NewVGap = Nothing
        End If
    End Function

    Private Function NewVAddElem(ByVal vVEntry As clsVEntry, _
        ByVal vVAddElem As clsVAddElem) As clsVAddElem

        Dim intI As Integer
        Dim VAdds As clsVAdds
        Dim VAddType As clsVAddType

        If vVAddElem Is Nothing Then
            NewVAddElem = Nothing
            Exit Function
        End If

        ' The additional list belongs either to a line or to a gap. The new owner is resolved the
        ' same way as mVLin or mVGap, and its list is used.
        If vVAddElem.ParentAdds.BelongsToLin Then
            Dim VL As clsVLin
            VL = NewVLin(vVEntry, vVAddElem.ParentLin)
            If VL Is Nothing Then
                NewVAddElem = Nothing
                Exit Function
            End If
            VAdds = VL.mVAdds
        ElseIf vVAddElem.ParentAdds.BelongsToGap Then
            Dim VG As clsVGap
            VG = NewVGap(vVEntry, vVAddElem.ParentGap)
            If VG Is Nothing Then
                NewVAddElem = Nothing
                Exit Function
            End If
            VAdds = VG.mVAdds
        Else
            UnexpectedCase("")
            VAdds = Nothing
            NewVAddElem = Nothing
            Exit Function
        End If

        If VAdds Is Nothing Then
            NewVAddElem = Nothing
            Exit Function
        End If

        ' The element type is chosen by the old type's Type value, and the element within it by
        ' IndexInType.
        VAddType = VAdds.mType(vVAddElem.ParentAddType.Type)
        If VAddType Is Nothing Then
            NewVAddElem = Nothing
            Exit Function
        End If

        intI = vVAddElem.IndexInType
        If intI >= 0 And intI < VAddType.mintNElem Then
            NewVAddElem = VAddType.mElem(intI)
        Else
            NewVAddElem = Nothing
        End If
    End Function

    Private Function NewVMedElem(ByVal vVEntry As clsVEntry, _
        ByVal vVMedElem As clsVMedElem) As clsVMedElem

        Dim intI As Integer
        Dim VMeds As clsVMeds
        Dim VMedType As clsVMedType

        If vVMedElem Is Nothing Then
            NewVMedElem = Nothing
            Exit Function
        End If

        If vVMedElem.ParentMeds.BelongsToLin Then
            Dim VL As clsVLin
            VL = NewVLin(vVEntry, vVMedElem.ParentMeds.ParentLin)
            If VL Is Nothing Then
                NewVMedElem = Nothing
                Exit Function
            End If
            VMeds = VL.mVMeds
        ElseIf vVMedElem.ParentMeds.BelongsToGap Then
            Dim VG As clsVGap
            VG = NewVGap(vVEntry, vVMedElem.ParentMeds.ParentGap)
            If VG Is Nothing Then
                NewVMedElem = Nothing
                Exit Function
            End If
            VMeds = VG.mVMeds
        ElseIf vVMedElem.ParentMeds.BelongsToAddElem Then
            Dim VA As clsVAddElem
            VA = NewVAddElem(vVEntry, vVMedElem.ParentMeds.ParentAddElem)
            If VA Is Nothing Then
                NewVMedElem = Nothing
                Exit Function
            End If
            VMeds = VA.mVMeds
        Else
            ' For any other owner, VMeds stays Nothing and the check below returns Nothing.
            UnexpectedCase("")
            VMeds = Nothing
        End If

        If VMeds Is Nothing Then
            NewVMedElem = Nothing
            Exit Function
        End If

        VMedType = VMeds.mType(vVMedElem.ParentMedType.Type)
        If VMedType Is Nothing Then
            NewVMedElem = Nothing
            Exit Function
        End If

        intI = vVMedElem.IndexInType
        If intI >= 0 And intI < VMedType.mintNElem Then
            NewVMedElem = VMedType.mElem(intI)
        Else
            NewVMedElem = Nothing
        End If
    End Function

End Class
