Option Strict On
Option Explicit On

Imports System.IO

''' <summary>
''' The picture collections of the program: mPicCollMem holds the pictures of the memo game
''' (Merge_Mem), mPicCollTut the faces of the tutor (Merge_Tut). A collection is one merge file in
''' the installed Data_Mrg folder; without that file the collection is empty.
''' </summary>
Friend Class clsPicColls

    Private mPicCollMemory As clsPicColl
    Private mPicCollTutor As clsPicColl

    Friend Sub New()
        mPicCollMemory = New clsPicColl(clsFile.menuType.Merge_Mem)
        mPicCollTutor = New clsPicColl(clsFile.menuType.Merge_Tut)
    End Sub

    Friend ReadOnly Property mPicCollMem() As clsPicColl
        Get
            Return mPicCollMemory
        End Get
    End Property

    Friend ReadOnly Property mPicCollTut() As clsPicColl
        Get
            Return mPicCollTutor
        End Get
    End Property

    Friend Sub Load(ByVal vInstallInfo As clsInstallInfo)
        mPicCollMemory.Load(vInstallInfo)
        mPicCollTutor.Load(vInstallInfo)
    End Sub

    ''' <summary>
    ''' The comments are resolved in the interface language while loading, so they are read anew.
    ''' </summary>
    Friend Sub UIChanged(ByVal vInstallInfo As clsInstallInfo)
        Load(vInstallInfo)
    End Sub

End Class

''' <summary>
''' One merge file: a header (version, count) and per picture its file name, comment ("category:
''' name" for the tutor faces), width and height in pixels and the bytes of the picture file. The
''' pictures are numbered from 1 to FileCount in file order.
''' </summary>
Friend Class clsPicColl

    Friend Const mintFILE_VERSION As Integer = 1

    Private meintType As clsFile.menuType
    Private mstrPathFile As String
    Friend mFile() As clsPicCollFile
    Private mintNFile As Integer

    Friend Sub New(ByVal veintType As clsFile.menuType)
        meintType = veintType
        mstrPathFile = ""
        ReDim mFile(0)
        mintNFile = 0
    End Sub

    Friend ReadOnly Property FileCount() As Integer
        Get
            Return mintNFile
        End Get
    End Property

    ''' <summary>
    ''' Reads the list of pictures; the picture bytes stay in the file until a picture is shown. A
    ''' missing or damaged file leaves the collection empty.
    ''' </summary>
    Friend Sub Load(ByVal vInstallInfo As clsInstallInfo)
        Dim fst As FileStream = Nothing
        Dim brd As BinaryReader = Nothing
        Dim intN As Integer

        ReDim mFile(0)
        mintNFile = 0
        mstrPathFile = vInstallInfo.File(clsFile.menuLocation.Installed, meintType, Nothing, False).PathFile
        If Not FileExists(mstrPathFile) Then Exit Sub

        Try
            fst = New FileStream(mstrPathFile, FileMode.Open, FileAccess.Read, FileShare.Read)
            brd = New BinaryReader(fst, gencIO)
            If brd.ReadInt32() > mintFILE_VERSION Then Exit Try
            intN = brd.ReadInt32()
            ReDim mFile(intN)
            For intI As Integer = 1 To intN
                Dim PicFile As New clsPicCollFile
                With PicFile
                    .mstrFileName = brd.ReadString()
                    .mstrComment = Ty(brd.ReadString())
                    .mintWidth_px = brd.ReadInt32()
                    .mintHeight_px = brd.ReadInt32()
                    .mintLength = brd.ReadInt32()
                    .mlngPosition = fst.Position
                End With
                fst.Seek(PicFile.mintLength, SeekOrigin.Current)
                mFile(intI) = PicFile
                mintNFile = intI
            Next
        Catch ex As Exception
            ' The pictures read so far stay usable.
        Finally
            SecureClose(brd, fst)
        End Try
    End Sub

    ''' <summary>
    ''' The picture named vstrFileName, or else the one whose comment is vstrComment (both without
    ''' regard to case). Nothing when there is none.
    ''' </summary>
    Friend Function PicFile(ByVal vstrFileName As String, ByVal vstrComment As String) As clsPicCollFile
        Dim intI As Integer = PicIndex(vstrFileName, vstrComment)
        If intI < 1 Then Return Nothing
        Return mFile(intI)
    End Function

    Private Function PicIndex(ByVal vstrFileName As String, ByVal vstrComment As String) As Integer
        For intI As Integer = 1 To mintNFile
            If String.IsNullOrEmpty(vstrFileName) Then
                If String.Compare(mFile(intI).mstrComment, vstrComment, True) = 0 Then Return intI
            ElseIf String.Compare(mFile(intI).mstrFileName, vstrFileName, True) = 0 Then
                Return intI
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Writes the picture to vstrTempPathFile and shows it in pic, fitted into vrecBounds. Returns
    ''' the picture's index, or -1 when it is not in the collection or cannot be shown.
    ''' </summary>
    Friend Function ShowPicFile(ByVal vstrFileName As String, ByVal vstrComment As String, _
                                ByVal vstrTempPathFile As String, ByVal pic As PictureBox, _
                                ByVal vrecBounds As Rectangle) As Integer
        Dim intI As Integer = PicIndex(vstrFileName, vstrComment)
        Dim imgOld As System.Drawing.Image = pic.Image
        pic.Image = Nothing
        If imgOld IsNot Nothing Then imgOld.Dispose()
        If intI < 1 Then Return -1

        Dim fst As FileStream = Nothing
        Dim brd As BinaryReader = Nothing
        Try
            fst = New FileStream(mstrPathFile, FileMode.Open, FileAccess.Read, FileShare.Read)
            brd = New BinaryReader(fst)
            fst.Seek(mFile(intI).mlngPosition, SeekOrigin.Begin)
            CreateDirTree(vstrTempPathFile, True)
            File.WriteAllBytes(vstrTempPathFile, brd.ReadBytes(mFile(intI).mintLength))
        Catch ex As Exception
            Return -1
        Finally
            SecureClose(brd, fst)
        End Try

        Try
            ' A copy is shown, so the temporary file is not kept locked.
            Using img As Image = Image.FromFile(vstrTempPathFile)
                pic.Image = New Bitmap(img)
            End Using
            SetPosition(pic, vrecBounds, pic.Image.Width, pic.Image.Height)
        Catch ex As Exception
            Return -1
        End Try
        Return intI
    End Function

    ''' <summary>
    ''' Fills lst with the names of the pictures whose comment begins with vstrCategory (for
    ''' example "tiere: "), without that beginning.
    ''' </summary>
    Friend Sub CommentToLst(ByVal lst As ListBox, ByVal vstrCategory As String)
        For intI As Integer = 1 To mintNFile
            Dim strComment As String = mFile(intI).mstrComment
            If StrBeginsWith(LCase(strComment), LCase(vstrCategory), True) Then
                lst.Items.Add(Mid(strComment, vstrCategory.Length + 1))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Fills lst with the comments of all pictures in alphabetical order.
    ''' </summary>
    Friend Sub SortedCommentToLst(ByVal lst As ListBox)
        Dim strComments As New List(Of String)
        For intI As Integer = 1 To mintNFile
            strComments.Add(mFile(intI).mstrComment)
        Next
        strComments.Sort(StringComparer.CurrentCultureIgnoreCase)
        For Each strComment As String In strComments
            lst.Items.Add(strComment)
        Next
    End Sub

End Class

''' <summary>
''' One picture of a merge file: mlngPosition and mintLength locate its bytes in the file.
''' </summary>
Friend Class clsPicCollFile
    Friend mstrFileName As String
    Friend mstrComment As String
    Friend mintWidth_px As Integer
    Friend mintHeight_px As Integer
    Friend mlngPosition As Long
    Friend mintLength As Integer

    ''' <summary>
    ''' Width divided by height; 1 for a picture without size.
    ''' </summary>
    Friend ReadOnly Property Ratio() As Single
        Get
            If mintWidth_px <= 0 Or mintHeight_px <= 0 Then Return 1.0!
            Return CSng(mintWidth_px / mintHeight_px)
        End Get
    End Property
End Class
