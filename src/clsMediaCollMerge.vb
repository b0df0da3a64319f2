''' <summary>
''' Holds a media collection bound to a file path together with two filter settings, and tests
''' audio-table files against those settings. The constructor either starts a new collection file or
''' opens the one at the path, then stores the path and filters. Matches applies the content filter
''' first and the product filter second, and a file must pass both. The filter fields are read by
''' Matches only after the constructor has set them.
''' </summary>
Friend Class clsMediaCollMerge
    Friend mMediaColl As clsMediaColl
    Friend mstrPathFile As String
    Friend meintCont As menuCont
    Friend meintProduct As menuProduct

    ''' <summary>
    ''' When vblnCreateNew is True, the directory tree is built and SecureKill is called on the path
    ''' before a collection is built with False as its last argument; otherwise the existing path is
    ''' passed with True.
    ''' </summary>
    Friend Sub New(ByVal vstrPathFile As String, ByVal veintCont As menuCont, ByVal veintProduct As menuProduct, ByVal vstrDummy As String, ByVal vblnCreateNew As Boolean)
        If vblnCreateNew = True Then
            CreateDirTree(vstrPathFile, True)
            SecureKill(vstrPathFile)
            mMediaColl = New clsMediaColl(clsVF.menuAuthorType.Publisher, modMain.genuVersion.V5, vstrPathFile, False)
        Else
            mMediaColl = New clsMediaColl(clsVF.menuAuthorType.Publisher, modMain.genuVersion.V5, vstrPathFile, True)
        End If
        mstrPathFile = vstrPathFile
        meintCont = veintCont
        meintProduct = veintProduct
    End Sub

    ''' <summary>
    ''' Starts from True and only clears it, so a filter value with no matching Case (for example an
    ''' unset field of 0, or All) lets the file through.
    ''' </summary>
    Friend Function Matches(ByVal vFile As clsZAudioTableFile) As Boolean
        Dim vresult As Boolean = True
        Select Case meintCont
            Case menuCont.InclusiveWrd
                If vFile.mblnWrd = False Then
                    vresult = False
                End If
            Case menuCont.ExclusivePhr
                ' A file flagged as word content is rejected even when it is also flagged as a
                ' phrase.
                If vFile.mblnWrd = True Or vFile.mblnPhr = False Then
                    vresult = False
                End If
            Case menuCont.All
        End Select
        ' Returning here skips the product checks once the content filter has failed.
        If vresult = False Then
            Return False
        End If

        Select Case meintProduct
            Case menuProduct.ExclusiveBu
                ' Exclusive filters need a nonzero count for their language and at most one
                ' product, so a file with mintCountBu = 2 and ProductCount = 2 fails here but
                ' passes InclusiveBu.
                If vFile.mintCountBu = 0 OrElse vFile.ProductCount > 1 Then
                    vresult = False
                End If
            Case menuProduct.ExclusiveEn
                If vFile.mintCountEn = 0 OrElse vFile.ProductCount > 1 Then
                    vresult = False
                End If
            Case menuProduct.ExclusiveFr
                If vFile.mintCountFr = 0 OrElse vFile.ProductCount > 1 Then
                    vresult = False
                End If
            Case menuProduct.ExclusiveIt
                If vFile.mintCountIt = 0 OrElse vFile.ProductCount > 1 Then
                    vresult = False
                End If
            Case menuProduct.ExclusiveSp
                If vFile.mintCountSp = 0 OrElse vFile.ProductCount > 1 Then
                    vresult = False
                End If
            Case menuProduct.InclusiveBu
                If vFile.mintCountBu = 0 Then
                    vresult = False
                End If
            Case menuProduct.InclusiveEn
                If vFile.mintCountEn = 0 Then
                    vresult = False
                End If
            Case menuProduct.InclusiveFr
                If vFile.mintCountFr = 0 Then
                    vresult = False
                End If
            Case menuProduct.InclusiveIt
                If vFile.mintCountIt = 0 Then
                    vresult = False
                End If
            Case menuProduct.InclusiveSp
                If vFile.mintCountSp = 0 Then
                    vresult = False
                End If
            Case menuProduct.Multiple
                ' Passes only when two or more products are counted, whichever languages they are.
                If vFile.ProductCount < 2 Then
                    vresult = False
                End If
        End Select
        Return vresult
    End Function

    Friend Enum menuCont
        InclusiveWrd = 1
        ExclusivePhr = 2
        All = 3
    End Enum

    Friend Enum menuProduct
        ExclusiveBu = 1
        ExclusiveEn = 2
        ExclusiveFr = 3
        ExclusiveIt = 4
        ExclusiveSp = 5
        InclusiveBu = 6
        InclusiveEn = 7
        InclusiveFr = 8
        InclusiveIt = 9
        InclusiveSp = 10
        Multiple = 11
    End Enum

End Class
