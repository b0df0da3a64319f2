' Helpers that read and set the selected language in a ComboBox whose items are clsISOLangCboItem
' objects, falling back to the combo's free text when no list item matches. Reading resolves typed
' text through gLangInfos. Setting by language searches the list for an exact code-and-suffix
' match and can insert a new item at its alphabetical position.
Option Strict On
Option Explicit On

Friend Class clsISOLangCbo

    ''' <summary>
    ''' The selected item is cast to clsISOLangCboItem, so every list entry must be of that type.
    ''' Typed text is resolved by caption through gLangInfos.
    ''' </summary>
    Friend Shared Function GetCurrentItem(ByVal cbo As ComboBox) As clsISOLang

        'Returns nothing if Text has been entered manually and is not found
        'in combobox.
        If Not (cbo.SelectedItem Is Nothing) Then
            'One of the specific members of the list has been selected.
            Return CType(cbo.SelectedItem, clsISOLangCboItem).ISOLang
        Else
            'Manual entry, no entry in list selected.
            Dim LangInfo As clsLangInfo

            LangInfo = gLangInfos.LangInfo(cbo.Text)
            If LangInfo Is Nothing Then
                Return Nothing
            Else
                Return LangInfo.mISOLang
            End If
        End If
    End Function

    Friend Shared Sub SetCurrentItem(ByVal cbo As ComboBox, _
                                     ByVal vstrLangCaption As String)
        ' An empty caption clears both the selection and the text. Otherwise, if SetCbo leaves
        ' nothing selected, the caption is kept as free text.
        If String.IsNullOrEmpty(vstrLangCaption) Then
            cbo.SelectedIndex = -1
            cbo.Text = ""
        Else
            SetCbo(cbo, vstrLangCaption, True)
            If cbo.SelectedIndex < 0 Then
                cbo.Text = vstrLangCaption
            End If
        End If
    End Sub

    Friend Shared Sub SetCurrentItem(ByVal cbo As ComboBox, _
                                     ByVal vISOLang As clsISOLang, _
                                     Optional ByVal vblnAddIfNotFound As Boolean = False, _
                                     Optional ByVal veintPurpose As clsISOLangCboItem.menuPurpose = clsISOLangCboItem.menuPurpose.Other)
        Dim blnFound As Boolean
        Dim i As Integer
        Dim LangInfo As clsLangInfo

        ' Nothing or an invalid language is replaced by the shared "und" instance, which is valid,
        ' so the recursion stops after one call.
        If (vISOLang Is Nothing) OrElse Not vISOLang.IsValid Then
            SetCurrentItem(cbo, clsISOLang.Undetermined, vblnAddIfNotFound, veintPurpose)
            Exit Sub
        End If

        blnFound = False

        ' Matches code and suffix together, so "deu-FORMAL" will not select a plain "deu" item.
        For i = 0 To cbo.Items.Count - 1
            If CType(cbo.Items(i), clsISOLangCboItem).ISOLang.IsEqual(vISOLang, True) Then
                SetCbo(cbo, i)
                blnFound = True
                Exit For
            End If
        Next

        If blnFound Then
            'found
        Else
            LangInfo = gLangInfos.LangInfo(vISOLang, True)

            If vblnAddIfNotFound Then
                Dim Language As clsLanguage
                Dim NewItem As clsISOLangCboItem
                Dim k As Integer

                If Not (LangInfo Is Nothing) Then
                    Language = New clsLanguage(LangInfo.FirstName(clsLangInfo.menuDisplayLang.Current, True), _
                                               vISOLang)
                Else
                    Language = New clsLanguage(vISOLang.Code(True), vISOLang)
                End If

                NewItem = New clsISOLangCboItem(Language, veintPurpose)

                ' k counts the items whose caption is not greater than the new one under
                ' case-insensitive comparison, stopping at the first greater one, so a sorted list
                ' stays sorted. With "English", "German", "Latin" and a new "French", k ends at 2.
                k = 0
                For i = 0 To cbo.Items.Count - 1
                    If StrComp(cbo.Items.Item(i).ToString, NewItem.ToString, CompareMethod.Text) = 1 Then
                        Exit For
                    Else
                        k = k + 1
                    End If
                Next i

                cbo.Items.Insert(k, NewItem)

                SetCbo(cbo, k)
            Else
                ' A DropDownList cannot show text that is not in its list, so this case is only
                ' reported. Other styles show the language name, or the raw code when there is no
                ' language info.
                If cbo.DropDownStyle = ComboBoxStyle.DropDownList Then
                    UnexpectedCase("")
                Else
                    cbo.SelectedIndex = -1
                    If LangInfo Is Nothing Then
                        cbo.Text = vISOLang.Code(True)
                    Else
                        cbo.Text = LangInfo.FirstName(clsLangInfo.menuDisplayLang.Current, True)
                    End If
                End If
            End If
        End If
    End Sub

End Class
