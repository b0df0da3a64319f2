''' <summary>
''' Builds a binary index file from a tab-separated text file in two passes over the source. The
''' first pass counts the lines whose first field is not blank, records running offsets for them in
''' intLenData and gathers the distinct first fields into a slash-delimited string. The second pass
''' shifts those offsets by that string's length and writes a 28-character header, the offset table,
''' the string and then each record with its three fields joined by null characters. Both passes
''' read the source in 256-character chunks and show progress in the labels.
''' </summary>
Friend Class frmZWavList

	Inherits System.Windows.Forms.Form

#Region "Localized Messageboxtexts"

#End Region

	Private Const meintForm As genuForm = genuForm.ZWavList

	Private mblnInitializeDone As Boolean

	Sub New()

		MyBase.New()
		
		InitializeComponent()


		clsMonoProblem.InitializeComponent2(Me)

		' The flag stays False while InitializeComponent runs, so the Size and ClientSize setters
		' below are told that initialization has not finished.
		mblnInitializeDone = EarlyInitializeDone()

		SetFrmTitle(Me, meintForm, Ty("Vertonungsliste erstellen" & ChrW(167) & ChrW(167) & ChrW(167) & ChrW(167)))

		DoNothingWith(Me)

		mblnInitializeDone = True
	End Sub

	Friend Sub CallShow()
		FormShow(Me, meintForm)
	End Sub

	Public Shadows Property Size() As Size
		Set(ByVal value As Size)
			SetAutoScaleModeOfSize(Me, value, mblnInitializeDone, meintForm, False)
			MyBase.Size = value
		End Set
		Get
			Size = MyBase.Size
		End Get
	End Property

	Public Shadows Property ClientSize() As Size
		Set(ByVal value As Size)
			SetAutoScaleModeOfClientSize(Me, value, mblnInitializeDone, meintForm, False)
			MyBase.ClientSize = value
		End Set
		Get
			ClientSize = MyBase.ClientSize
		End Get
	End Property

	Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
		BTFActivated(Me, meintForm)
	End Sub

	Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
		BTFShown(Me, meintForm)
		MousePointerDefault()

		gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)
	End Sub

	Private Sub cmdEnd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEnd.Click
		' End terminates the whole application, not just this form.
		FormHide(Me, meintForm)
		End
	End Sub

	Private Sub cmdStart_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStart.Click

        Dim ch2, strCh As String
		
		Dim strRecord As String = ""

		Dim strToken(3) As String
		Dim strDat As String = ""
		
		FixedLenStrInit(strRecord, 256)
		FixedLenStrInit(strDat, 28)

        strCh = vbCrLf

		Dim intAllocated As Integer
		Dim intNVoc As Integer
		Dim intFileNumDest As Integer

        Dim intLenData() As Integer

		intNVoc = 0
		intAllocated = 50000
        ' Slot k+1 holds the end offset of record k, so record k spans slots k to k+1. Slot 0 will
        ' hold the start of the slash string.
        ReDim Preserve intLenData(intAllocated)
        intLenData(0) = 0
        intLenData(1) = 0
  
        Dim strInsertString As String = "/"

		Dim srcPathFile As String = txtSrcPathFile.Text
		Dim destPathFile As String = txtDestPathFile.Text
		If Not FileExists(srcPathFile) Then
			MsgBoxWithProgramTitle(Ty("Quelldatei nicht gefunden!" & ChrW(167) & ChrW(167) & ChrW(167) & ChrW(167)), MsgBoxStyle.OkOnly)
			Exit Sub
		End If
		If FileExists(destPathFile) Then
			' Any answer other than Yes, including Cancel, aborts. The old file is deleted because
			' opening it in Binary mode would not truncate it, which would leave stale bytes past
			' the new end.
			If MsgBoxNormal(Ty("Soll die Zieldatei überschrieben werden?" & ChrW(167) & ChrW(167) & ChrW(167) & ChrW(167)), vbYesNoCancel, Ty("Warnung" & ChrW(167) & ChrW(167) & ChrW(167) & ChrW(167))) <> MsgBoxResult.Yes Then Exit Sub
			SecureKill(destPathFile)
		End If
		Dim lngSrcFileLen As Long = SecureFileSize(srcPathFile)
		
        Try
        For intStep As Short = 1 To 2
            Select Case intStep
                Case 1
                    lblTask.Text = Ty("Quelldatei lesen:" & ChrW(167) & ChrW(167) & ChrW(167) & ChrW(167))
                    lblTask.Refresh()
                Case 2
                    lblTask.Text = Ty("Zieldatei schreiben:" & ChrW(167) & ChrW(167) & ChrW(167) & ChrW(167))
                    lblTask.Refresh()
                    ' Shifts every record offset past the slash string, which is written first in
                    ' the data area. Example: string "/a/" (3) and one record "a", "b", "c" (5
                    ' with two separators): slots 1 and 2 go from 0 and 5 to 3 and 8.
                    For intI As Integer = 1 To intNVoc + 1
                        intLenData(intI) = intLenData(intI) + Len(strInsertString)
                    Next intI

                    Dim intIndexBegin As Integer = CInt(1 + Len(strDat))
                    ' The offset table has intNVoc + 2 four-byte entries. With 2 records it starts
                    ' at 29 and the data starts at 29 + 16 = 45.
                    Dim intDataBegin As Integer = CInt(intIndexBegin + 4 * (1 + intNVoc + 1))
                    Mid(strDat, 1, 12) = NumToString(20000) & NumToString(40050) & NumToString(intNVoc)
                    Mid(strDat, 13, 8) = NumToString(intIndexBegin) & NumToString(intDataBegin)
                    Mid(strDat, 21, 8) = NumToString(intDataBegin) & NumToString(intDataBegin + intLenData(intNVoc + 1))

                    intFileNumDest = FreeFile()
                    FileOpen(intFileNumDest, destPathFile, OpenMode.Binary)
                    FilePut(intFileNumDest, strDat, 1)
                    If Seek(intFileNumDest) <> intIndexBegin Then MsgBoxWithProgramTitle(Ty("intIndexBegin falsch!" & ChrW(167) & ChrW(167) & ChrW(167) & ChrW(167)), MsgBoxStyle.OkOnly)

                    For intI As Integer = 0 To intNVoc + 1
                        FilePut(intFileNumDest, NumToString(intLenData(intI)))
                    Next intI
                    If Seek(intFileNumDest) <> intDataBegin Then MsgBoxWithProgramTitle(Ty("intDataBegin falsch!" & ChrW(167) & ChrW(167) & ChrW(167) & ChrW(167)), MsgBoxStyle.OkOnly)

                    FilePut(intFileNumDest, strInsertString)

            End Select
            lblStatus.Text = ""
            lblStatus.Refresh()

            lblPerc.Text = "0%"
            lblPerc.Refresh()
            Dim str As String = ""
            
            Dim pos As Integer = 0
            Dim posTab As Integer
            Dim pos0 As Integer
            Dim intOldPerc As Short = -1
            Dim intPerc As Short
            Dim intToken As Short

            Dim intFileNumSrc As Integer = FreeFile()
            FileOpen(intFileNumSrc, srcPathFile, OpenMode.Binary, OpenAccess.Read, OpenShare.Shared)
            Try
            Do
                FileGet(intFileNumSrc, strRecord)
                str = str & strRecord
                ' Appends a line break to a final line that has none, so the splitting loop below
                ' still emits it.
                If EOF(intFileNumSrc) AndAlso str <> "" AndAlso Not str.EndsWith(strCh) Then str = str & strCh
                Do
                    pos = InStr(str, strCh)
                    If pos > 0 Then
                        ch2 = Microsoft.VisualBasic.Left(str, pos - 1)
                        ' Skips both characters of vbCrLf. An incomplete line stays in str and is
                        ' completed by the next chunk.
                        str = Mid(str, pos + 2)
                        For intToken = 0 To 3
                            strToken(intToken) = ""
                        Next intToken
                        intToken = 0
                        pos0 = 0
                        ' Splits on tabs into strToken(1) to strToken(3). An empty field becomes
                        ' "", and text after a third tab is ignored.
                        Do
                            posTab = InStr(pos0 + 1, ch2, vbTab)
                            If posTab = 0 Then
                                posTab = Len(ch2) + 1
                            End If
                            intToken = CShort(intToken + 1)
                            If posTab - pos0 > 1 Then
                                strToken(intToken) = Mid(ch2, pos0 + 1, posTab - pos0 - 1)
                                ' A field wrapped in quotes loses them and has doubled quotes
                                ' collapsed. For example, "say ""hi""" becomes say "hi".
                                If StrBeginsWith(strToken(intToken), """", True) And StrEndsWith(strToken(intToken), """", True) Then
                                    strToken(intToken) = Mid(strToken(intToken), 2, Len(strToken(intToken)) - 2)
                                    strToken(intToken) = SReplace(strToken(intToken), """""", """", False)
                                End If
                            Else : strToken(intToken) = ""
                            End If
                            pos0 = posTab
                        Loop While posTab <= Len(ch2) AndAlso intToken < 3

                        ' Lines with a blank first field are skipped in both passes, so the counts
                        ' and offsets from pass 1 match what pass 2 writes.
                        If Trim(strToken(1)) <> "" Then

                            Select Case intStep
                                Case 1
                                    intNVoc = intNVoc + 1
                                    ' Grows the array in steps of 10000 once the next slot would
                                    ' exceed the bound.
                                    If intNVoc + 1 > intAllocated Then
                                        intAllocated = intNVoc + 10000
                                        ReDim Preserve intLenData(intAllocated)
                                    End If
                                    ' The two added 1s account for the null separators that pass 2
                                    ' writes between the three fields.
                                    intLenData(intNVoc + 1) = intLenData(intNVoc) + Len(strToken(1)) + 1 + Len(strToken(2)) + 1 + Len(strToken(3))
                                    ' Adds each distinct first field once. It is wrapped in
                                    ' slashes when searched, so "ab" is not matched by "/abc/".
                                    If InStr(strInsertString, "/" & strToken(1) & "/") = 0 Then strInsertString = strInsertString & strToken(1) & "/"
                                Case 2
                                    FilePut(intFileNumDest, strToken(1) & vbNullChar & strToken(2) & vbNullChar & strToken(3))
                            End Select
                        End If
                    End If
                Loop While pos <> 0
                ' An empty source shows 100%. The labels are redrawn only when the whole
                ' percentage changes.
                intPerc = CShort(If(lngSrcFileLen > 0, Int(Seek(intFileNumSrc) / lngSrcFileLen * 100), 100))
                If intPerc <> intOldPerc Then
                    lblStatus.Text = CultStr(Seek(intFileNumSrc), True)
                    lblStatus.Refresh()
                    lblPerc.Text = CultStr(intPerc) & "% "
                    lblPerc.Refresh()
                    intOldPerc = intPerc
                End If
            Loop While Not EOF(intFileNumSrc)
            Finally
            FileClose(intFileNumSrc)
            End Try
        Next intStep
        Finally
		' intFileNumDest is still 0 if an error occurs before pass 2 opens the file.
		If intFileNumDest <> 0 Then FileClose(intFileNumDest)
        End Try
        lblTask.Text = Ty("Bereit.§§§§")
        lblTask.Refresh()
        lblStatus.Text = ""
        lblStatus.Refresh()
        lblPerc.Text = ""
        lblPerc.Refresh()
    End Sub
	
	''' <summary>
	''' Encodes the value as four characters with the most significant byte first. It takes the low
	''' byte and then shifts it off by dividing by 256. For example, 300 gives the bytes 0, 0, 1, 44
	''' in that order.
	''' </summary>
	Private Function NumToString(ByVal vintNum As Integer) As String
		Dim intChar2 As Integer
		Dim intI As Integer
		Dim str As String = ""
		For intI = 1 To 4
			intChar2 = vintNum And &HFF
			str = ChrO(intChar2) & str
			vintNum = vintNum \ 256
		Next intI
		NumToString = str
	End Function

End Class
