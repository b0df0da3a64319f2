''' <summary>
''' Holds the line, its Adds and Meds lists and the selected elements that have the focus. Every
''' setter keeps them consistent: a selected element is dropped whenever its list is replaced.
''' </summary>
Friend Class clsCurFocus
    ' Merkt sich VLin, VWrd etc., die gerade den Focus haben

    ' Hier wird NICHTs gehändelt, was keinen Focus haben kann, wären das: Die Seite, mblnIsPhr, mblnShowWith#, mblnIsSecondTry, 

    ' Diese Infos sind im ParentCurEntry aber unter derselben Instanz zu finden

    Private mParentCurEntry As clsCurEntry  ' Die Instanz des Elternobjekts, dessen Focus hier bestimmt wird

    ' Wird gesetzt, sobald der Focus irgendwo gesetzt wird, Der Curfocus zeigt hier auf eine Instanz, die ausserhalb des CurEntry liegt
    Private mblnActive As Boolean

    ' Setzt alles zurück und macht den Focus ungültig (markiert das Objekt im Moment als "nicht aktiv")
    Friend Sub Clear()
        ' CurLin and CurGap also call Clear when they receive Nothing, so Type is reset to
        ' None along with the references.
        mblnActive = False

        ' Immer zurücksetzen, bevor ein neuer Wert gesetzt wird !!!
        meintType = menuType.None
        mVLin = Nothing
        mVAdds = Nothing
        mVAddElem = Nothing
        mVMeds = Nothing
        mVMedElem = Nothing
    End Sub

    ' Gibt an, welcher Bereich gerade den Focus hat. Ändert sich nie, wenn der Focus einmal gesetzt wurde
    Private meintType As menuType


    ' Verweis auf die Objecte, die den Fokus haben



    Private mVLin As clsVLin
    Friend Property CurLin() As clsVLin
        Get
            Return mVLin
        End Get
        Set(ByVal Value As clsVLin)
            If Value Is Nothing Then
                Clear()
                mblnActive = False
            Else
                mVLin = Value
                ' The selected Add element survives only if the new line uses the same Adds
                ' list. Otherwise it belonged to another line and is dropped. Meds below
                ' follows the same rule.
                If mVAdds IsNot mVLin.mVAdds Then
                    mVAdds = mVLin.mVAdds
                    mVAddElem = Nothing
                End If
                If mVMeds IsNot mVLin.mVMeds Then
                    mVMeds = mVLin.mVMeds
                    mVMedElem = Nothing
                End If
                mblnActive = True
            End If
        End Set
    End Property

    ' !!!! Nur beim MoveFocus von der Zeile weg einen Verweis speichern, der später länger bestehen bleibt. Wird der gesetzt, kann der Focus nie mehr davon wegwandern !!!!

    Friend WriteOnly Property CurGap() As clsVGap
        Set(ByVal Value As clsVGap)
            If Value Is Nothing Then
                Clear()
                mblnActive = False
            Else
                ' The gap itself is not stored. Only its parent line and the gap's own Adds
                ' and Meds lists take the focus, so CurLin then returns the gap's line.
                With Value
                    mVLin = .ParentLin
                    If mVAdds IsNot .mVAdds Then
                        mVAdds = .mVAdds
                        mVAddElem = Nothing
                    End If
                    If mVMeds IsNot .mVMeds Then
                        mVMeds = .mVMeds
                        mVMedElem = Nothing
                    End If
                    mblnActive = True
                End With
            End If
        End Set
    End Property

    Private mVAdds As clsVAdds
    Friend ReadOnly Property CurAdds() As clsVAdds
        Get
            Return mVAdds
        End Get

    End Property

    Private mVAddElem As clsVAddElem
    Friend Property CurAddElem() As clsVAddElem
        Get
            Return mVAddElem
        End Get
        Set(ByVal Value As clsVAddElem)
            mVAddElem = Value
            ' Nothing clears only the Meds side. The line and the Adds list stay, and the
            ' focus still counts as active.
            If mVAddElem Is Nothing Then
                mVMeds = Nothing
                mVMedElem = Nothing
            Else

                ' The line and the Adds list come from the element's parents, so they always
                ' match the element.
                mVLin = mVAddElem.ParentLin
                mVAdds = mVAddElem.ParentAdds
                If mVMeds IsNot mVAddElem.mVMeds Then
                    mVMeds = mVAddElem.mVMeds
                    mVMedElem = Nothing
                End If
            End If
            mblnActive = True

        End Set
    End Property

    Private mVMeds As clsVMeds
    Friend ReadOnly Property CurMeds() As clsVMeds
        Get
            Return mVMeds
        End Get

    End Property

    Private mVMedElem As clsVMedElem
    Friend Property CurMedElem() As clsVMedElem
        Get
            Return mVMedElem
        End Get
        Set(ByVal Value As clsVMedElem)
            mVMedElem = Value
            If mVMedElem Is Nothing Then
                ' Das Element wird hier nicht auf nothing gesetzt !!!
            Else
                ' mVMeds must be set first, because the line and the Adds list are read from
                ' it.
                mVMeds = mVMedElem.ParentMeds
                mVLin = mVMeds.ParentLin
                ' Meds can belong to an Add element, a gap or the line itself, and the Adds
                ' list is taken from that owner. Only in the first case is an Add element
                ' selected as well.
                If mVMeds.BelongsToAddElem Then
                    mVAdds = mVMeds.ParentAdds
                    mVAddElem = mVMeds.ParentAddElem
                ElseIf mVMeds.BelongsToGap Then
                    If mVAdds IsNot mVMeds.ParentGap.mVAdds Then
                        mVAdds = mVMeds.ParentGap.mVAdds
                        mVAddElem = Nothing
                    End If
                Else
                    If mVAdds IsNot mVLin.mVAdds Then
                        mVAdds = mVLin.mVAdds
                        mVAddElem = Nothing
                    End If
                End If
            End If
            mblnActive = True
        End Set

    End Property

    ' Sonderbehandlung von Addseps und Wrd- oder Phrseps
    Friend ReadOnly Property IsOnSep() As Boolean
        Get
            ' This depends only on Type, not on which references are set.
            Select Case meintType
                Case menuType.AddSep, menuType.PhrSep, menuType.WrdSep
                    Return True
                Case Else
                    Return False
            End Select
        End Get
    End Property

    ' Sonderbehandlung von Wrd oder Phr
    Friend ReadOnly Property IsOnWrdOrPhr() As Boolean
        Get
            Select Case meintType
                Case menuType.Wrd, menuType.Phr
                    Return True
                Case Else
                    Return False
            End Select
        End Get
    End Property



    Friend Enum menuType
        None = -1
        WrdSep = 0
        Wrd = 1
        PhrSep = 2
        Phr = 3
        AddSep = 4
        Add = 5
        Med = 6
    End Enum

    Friend Property Type() As menuType
        Get
            Return meintType
        End Get
        Set(ByVal value As menuType)
            ' Type is independent of the references. The focus setters above never change it,
            ' so callers set it themselves.
            meintType = value
        End Set
    End Property

    ' Der Fokus bleibt auf einer der beiden Seiten bestehen, wenn das Objekt die Ebene wechselt
    Friend Sub Lost()
        ' Unlike Clear, this keeps the references and Type.
        mblnActive = False
    End Sub

End Class
