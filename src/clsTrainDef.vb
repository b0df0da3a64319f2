' Holds the training options: one shared options object, a grid of specific options indexed by
' train type 1 to 10 and context 0 or 1, and the currently chosen train type. It persists them to
' a text file. The constructor builds every option object and SetPrefs resets them to defaults.
' Save writes them line by line in a fixed order, and Load reads them back in that same order.
' Load returns 0 on success and -1 on any failure; when a file is missing, callers can ask for
' defaults instead.
Option Strict On
Option Explicit On

Friend Class clsTrainDef
	'Options for training
	Friend mUnitOptCommon As clsUnitOptCommon
	''' <summary>
	''' VB bounds are inclusive, so the array is 11 by 2, but only rows 1 to 10 are filled and row 0
	''' stays Nothing.
	''' </summary>
	Friend mUnitOptSpecific(10, 1) As clsUnitOptSpecific
	'It would make no sense that the user can choose for translation the direction english -> french
	'and later in testing get english words to learn
	Friend meintCurTrainType As genuTT
	
	Friend Sub New()
        Dim intType As Integer
		Dim intContext As Integer
		mUnitOptCommon = New clsUnitOptCommon
        For intType = 1 To 10
            For intContext = 0 To 1
                ' Fills all 20 cells, turning the loop counters into the train type and context
                ' enums.
                mUnitOptSpecific(intType, intContext) = New clsUnitOptSpecific(CType(intType, genuTT), CType(intContext, clsAbf.menuCont))
            Next
        Next
	End Sub
	
	Friend Sub SetPrefs()
        mUnitOptCommon.SetPrefs(False, clsUnitOptCommon.menuSpecialVF.None)
        Dim intType As Integer
        Dim intContext As Integer
		For intType = 1 To 10
			For intContext = 0 To 1
                mUnitOptSpecific(intType, intContext).SetPrefs(False, clsUnitOptSpecific.menuSpecialVF.None)
			Next 
		Next 
		meintCurTrainType = DefaultTrainType
	End Sub
	
	Friend Shared Function DefaultTrainType() As genuTT
		Return genuTT.View
	End Function
	
	Friend Sub Save(ByVal vInstallInfo As clsInstallInfo)
        ' Saving through the install info always targets the file in the installed location.
        Save(vInstallInfo.File(clsFile.menuLocation.Installed, clsFile.menuType.TrainDef, Nothing, False))
	End Sub
	Friend Sub Save(ByVal vFile As clsFile)
		
		Dim fsNN As System.IO.FileStream
		Dim swrNN As System.IO.StreamWriter
		
		fsNN = Nothing
		swrNN = Nothing
		Try 
			vFile.CreateDirectory()
			fsNN = New System.IO.FileStream(vFile.PathFile, IO.FileMode.Create, IO.FileAccess.Write, IO.FileShare.None)
			swrNN = New System.IO.StreamWriter(fsNN, gencIO)
			' This line order is the layout Load expects: file version, program version, train
			' type, number of train types, common options, then 20 specific lines with the context
			' varying fastest.
			swrNN.WriteLine(DataStr(30000)) 'File version
			swrNN.WriteLine(DataStr(40050)) 'Program version
			swrNN.WriteLine(DataStr(CInt(meintCurTrainType)))
			swrNN.WriteLine(DataStr(CInt(10))) 'Version 2007-08-08 10:37:07
            swrNN.WriteLine(IOText(mUnitOptCommon.ToStringV))
            For intType As Integer = 1 To 10
                For intContext As Integer = 0 To 1
                    swrNN.WriteLine(IOText(mUnitOptSpecific(intType, intContext).ToStringV))
                Next
            Next
        Catch ex As System.Exception
            ErrorMsg(genuErrorLevel.High, ex, vFile.PathFile, "")
        Finally
            ' Runs whether or not writing succeeded; a failed write is only reported through
            ' ErrorMsg, not rethrown.
            SecureClose(swrNN, fsNN)
        End Try
    End Sub
	
	Friend Sub Load(ByVal vInstallInfo As clsInstallInfo, ByVal vblnSetPrefsIfNotFound As Boolean, Optional ByVal vUser As clsUser = Nothing)
		' The Integer result is dropped here, so callers of this overload cannot tell success from
		' failure.
		Load(vInstallInfo.meintVersion, vblnSetPrefsIfNotFound, vInstallInfo.File(clsFile.menuType.TrainDef, vUser))
	End Sub
	Friend Function Load(ByVal veintVersion As genuVersion, ByVal vblnSetPrefsIfNotFound As Boolean, ByVal vFile As clsFile) As Integer
        Const C_FAIL As Integer = -1
        Const C_OK As Integer = 0

        Select Case veintVersion
            Case genuVersion.V1, genuVersion.V2
                UnexpectedCase("")
                Return C_FAIL

            Case Else
                Dim fs As System.IO.FileStream = Nothing
                Dim sr As System.IO.StreamReader = Nothing

                'Prepare the record
                If vblnSetPrefsIfNotFound And Not vFile.Found Then
                    'The file was never written, just set the preferences
                    SetPrefs()
                    ' Defaults are set but -1 is still returned, so a caller sees a missing file
                    ' as a failure even though the options are usable.
                    Return C_FAIL
                End If

                Try

                    fs = New System.IO.FileStream(vFile.PathFile, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
                    sr = New System.IO.StreamReader(fs, gencIO)

                    'Check Versions
                    Dim intFileVersion As Integer = DataInt(sr.ReadLine(), 0)
                    ' The program version is read only to move past its line; only the file
                    ' version is checked.
                    Dim intProgVersion As Integer = DataInt(sr.ReadLine(), 0)
                    If intFileVersion > 40050 Then
                        VersionError(vFile.PathFile, intFileVersion)
                        Return C_FAIL
                    End If

                    'CODE 2007-08-08 Old files are not upgraded
                    Dim intTemp As Integer = DataInt(sr.ReadLine, 0), intVersion As Integer
                    meintCurTrainType = ValidTrainType(intTemp, True)

                    intVersion = DataInt(sr.ReadLine, 0)
                    mUnitOptCommon.FromStringV(veintVersion, IOTextRestore(sr.ReadLine()))
                    ' The count stored in the file drives the loop. A file listing more than 10
                    ' types still reads all its lines and drops the extras, while a file with
                    ' fewer leaves the remaining cells as they were.
                    For intType As Integer = 1 To intVersion
                        For intContext As Integer = 0 To 1
                            Dim strTemp As String = IOTextRestore(sr.ReadLine())
                            If intType <= 10 Then mUnitOptSpecific(intType, intContext).FromStringV(veintVersion, strTemp)
                        Next
                    Next

                    Return C_OK

                Catch ex As System.Exception
                    ErrorMsg(genuErrorLevel.High, ex, vFile.PathFile, "")
                Finally
                    SecureClose(sr, fs)
                End Try
                ' Reached only after an exception, once the Finally block has closed the reader
                ' and stream.
                Return C_FAIL
        End Select
    End Function
End Class
