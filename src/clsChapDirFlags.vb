''' <summary>
''' Loads one flag image per language from the installed files of the given flag type. It keeps only
''' those flags whose image loads and whose language code, taken from the file name, is valid. Valid
''' flags are packed at the front of mFlag and counted by mintNFlag, and Flag returns the first one
''' with a matching language, or Nothing.
''' </summary>
Friend Class clsChapDirFlags
    
    Friend meintType As clsFile.menuType
    Friend mintNFlag As Integer
    Friend mFlag() As clsChapDirFlag
    
    Friend Sub New(ByVal veintType As clsFile.menuType)
        meintType = veintType
        ' Other types are passed to UnexpectedCase, but construction still goes on.
        Select Case veintType
        Case clsFile.menuType.DirFlag_, clsFile.menuType.DirFlag2_
        Case Else
            UnexpectedCase("")
        End Select
        
        mintNFlag = 0
        Dim astrPathFiles() As String
        astrPathFiles = gInstallInfo.Files(veintType, True, True, False, Nothing, False, False, True, False)
        ' When the second flag set has no files, the first set is used instead, and its file names
        ' are read with the first set's base name.
        If (IsNothing(astrPathFiles) OrElse (astrPathFiles.GetLength(0) = 0)) _
            And (veintType = clsFile.menuType.DirFlag2_) _
            Then
            veintType = clsFile.menuType.DirFlag_
            astrPathFiles = gInstallInfo.Files(clsFile.menuType.DirFlag_, True, True, False, Nothing, False, False, True, False)
        End If
        
        If Not IsNothing(astrPathFiles) Then
            ' The array is sized for every file, but only the first mintNFlag slots are filled;
            ' later slots stay Nothing and Flag never reads them.
            ReDim mFlag((astrPathFiles.GetUpperBound(0)))
            Dim ChapDirFlag As clsChapDirFlag
            Dim strPathFile As String
            '
            For Each strPathFile In astrPathFiles
                ChapDirFlag = New clsChapDirFlag(strPathFile, veintType)
                If ChapDirFlag.IsValid Then
                    mFlag(mintNFlag) = ChapDirFlag
                    mintNFlag = mintNFlag + 1
                End If
            Next
        End If
    End Sub
    
    Friend Function Flag(ByVal vISOLang As clsISOLang) As clsChapDirFlag
        Dim intI As Integer
        Dim ChapDirFlag As clsChapDirFlag = Nothing

        For intI = 0 To (mintNFlag - 1)
            If mFlag(intI).mISOLang.IsEqual(vISOLang, True) Then
                ChapDirFlag = mFlag(intI)
                Exit For
            End If
        Next
        '
        Return ChapDirFlag
    End Function
End Class

Friend Class clsChapDirFlag
    
    Friend mISOLang As clsISOLang
    Friend mimgImage As Image
    
    Friend Sub New(ByVal vstrPathFile As String, ByVal veintType As clsFile.menuType)
        Dim strFileFlag As String = FileOf(vstrPathFile)
        strFileFlag = NoSuffix(strFileFlag, SuffixOfFile(strFileFlag, True), False)
        Dim strWinBase As String = clsFile.FileName(genuVersion.V5, veintType)
        ' The language code is whatever follows the type's base name: with a four-character base
        ' name, a file whose name without suffix is those four characters plus "de" gives "de".
        Dim strISO As String = Mid(strFileFlag, strWinBase.Length + 1)
        mISOLang = New clsISOLang(strISO)
        '
        Try
            mimgImage = Image.FromFile(vstrPathFile)
        Catch ex As Exception
            ' A file that cannot be read as an image leaves mimgImage Nothing, which makes the
            ' flag invalid instead of stopping the load.
            mimgImage = Nothing
        End Try
    End Sub
    
    Friend ReadOnly Property IsValid() As Boolean
        Get
            If (IsNothing(mimgImage)) OrElse (IsNothing(mISOLang)) OrElse (Not mISOLang.IsValid) Then
                IsValid = False
            Else
                IsValid = True
            End If
        End Get
    End Property
End Class
