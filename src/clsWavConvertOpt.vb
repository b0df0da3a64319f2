' Holds the compressor and normalizer settings for audio conversion and moves them between fields,
' the base class's value arrays, an options form and a file. ReadFromArrays and WriteToArrays map
' fields to fixed array slots, so both must list the same indices. Load fills in the SetPrefs
' defaults before reading and sets mblnInitialized only when reading succeeds.
Imports VB = Microsoft.VisualBasic
Friend Class clsWavConvertOpt : Inherits clsOpt
    Friend Const msngNORMALIZE_NEW_RMS As Single = 0.1
    Friend mblnUseCompressor As Boolean
    Friend mintCompIntervalMin_ms As Integer
    Friend mintCompIntervalMax_ms As Integer
    Friend msngCompThreshold As Single
    Friend msngCompRatio As Single
    Friend mblnUseNormalizer As Boolean
    Friend msngNormNewRMS As Single
    Friend msngNormLimitTolerance As Single
    Friend msngNormLimitMin As Single
    Friend mblnInitialized As Boolean

    Public Sub New()
        ' The 2, 2 and 5 agree in count with the Boolean, Integer and Single slots used below from
        ' index 1; adding a field means extending both mappings to match.
        MyBase.New(0, 2, 0, 0, 2, 0, 0, 5, 0, 0, 0, 0, 0, 0)
    End Sub
    ''' <summary>
    ''' Slot indices start at 1; the version argument is not consulted here.
    ''' </summary>
    Protected Overrides Sub ReadFromArrays(ByVal veintVersion As modMain.genuVersion)
        With Me
            .mblnUseCompressor = .mbln(1)
            .mblnUseNormalizer = .mbln(2)
            .mintCompIntervalMin_ms = .mint(1)
            .mintCompIntervalMax_ms = .mint(2)
            .msngCompThreshold = .msng(1)
            .msngCompRatio = .msng(2)
            .msngNormNewRMS = .msng(3)
            .msngNormLimitTolerance = .msng(4)
            .msngNormLimitMin = .msng(5)
        End With
    End Sub
    Protected Overrides Sub WriteToArrays()
        With Me
            .mbln(1) = .mblnUseCompressor
            .mbln(2) = .mblnUseNormalizer
            .mint(1) = .mintCompIntervalMin_ms
            .mint(2) = .mintCompIntervalMax_ms
            .msng(1) = .msngCompThreshold
            .msng(2) = .msngCompRatio
            .msng(3) = .msngNormNewRMS
            .msng(4) = .msngNormLimitTolerance
            .msng(5) = .msngNormLimitMin
        End With
    End Sub
    Friend Overrides Sub Dispose()
        MyBase.Dispose()
        ' Cleared after the base dispose so a disposed object reads as not loaded.
        mblnInitialized = False
    End Sub
    Friend Sub SetPrefs()
        SetPrefsCompressor()
        SetPrefsNormalizer()
    End Sub
    ''' <summary>
    ''' Compressor defaults: interval minimum 150 ms and maximum -150 ms as given, threshold 0.025
    ''' and ratio 4.
    ''' </summary>
    Friend Sub SetPrefsCompressor()
        '-Aufwand: 0 PT
        mblnUseCompressor = True
        mintCompIntervalMin_ms = 150
        mintCompIntervalMax_ms = -150
        msngCompThreshold = 0.025
        msngCompRatio = 4
    End Sub
    ''' <summary>
    ''' Normalizer defaults: target RMS from msngNORMALIZE_NEW_RMS (0.1), limit tolerance 1 and
    ''' limit minimum 0.5.
    ''' </summary>
    Friend Sub SetPrefsNormalizer()
        '-Aufwand: 0 PT
        mblnUseNormalizer = True
        msngNormNewRMS = msngNORMALIZE_NEW_RMS
        msngNormLimitTolerance = 1
        msngNormLimitMin = 0.5
    End Sub
    ''' <summary>
    ''' Reads the same nine settings that SetToFrm writes; keep both in step with the array mapping.
    ''' </summary>
    Friend Sub GetFromFrm(ByVal frm As frmAudioConvertOpt)
        '-Aufwand: 3 PT
        mblnUseCompressor = BlnOfChk(frm.chkUseCompressor)
        mintCompIntervalMin_ms = frm.mTxtCompIntervalMin.ToInt
        mintCompIntervalMax_ms = frm.mTxtCompIntervalMax.ToInt
        msngCompThreshold = frm.mTxtCompThreshold.ToSng
        msngCompRatio = frm.mTxtCompRatio.ToSng
        mblnUseNormalizer = BlnOfChk(frm.chkUseNormalizer)
        msngNormNewRMS = frm.mTxtNormNewRMS.ToSng
        msngNormLimitTolerance = frm.mTxtNormLimitTolerance.ToSng
        msngNormLimitMin = frm.mTxtNormLimitMin.ToSng
    End Sub
    Friend Sub SetToFrm(ByVal frm As frmAudioConvertOpt)
        '-Aufwand: 3 PT
        SetChk(frm.chkUseCompressor, mblnUseCompressor)
        frm.mTxtCompIntervalMin.FromInt(mintCompIntervalMin_ms, True)
        frm.mTxtCompIntervalMax.FromInt(mintCompIntervalMax_ms, True)
        frm.mTxtCompThreshold.FromSng(msngCompThreshold, True)
        frm.mTxtCompRatio.FromSng(msngCompRatio, True)
        SetChk(frm.chkUseNormalizer, mblnUseNormalizer)
        frm.mTxtNormNewRMS.FromSng(msngNormNewRMS, True)
        frm.mTxtNormLimitTolerance.FromSng(msngNormLimitTolerance, True)
        frm.mTxtNormLimitMin.FromSng(msngNormLimitMin, True)
    End Sub
    ''' <summary>
    ''' Returns 0 when the base save returns 0. Any other result returns -1.
    ''' </summary>
    Friend Overloads Function Save(ByVal vstrPathFile As String) As Integer
        '-Aufwand: 0 PT (all code, init2version, verion2array and array2init functions, adding is covered by clsWavCmd)
        If MyBase.Save(vstrPathFile) = 0 Then Exit Function
        Return -1
    End Function
    Friend Overloads Function Load(ByVal veintVersion As modMain.genuVersion, ByVal vstrPathFile As String) As Integer
        '-Aufwand: 0 PT (all code, init2version, verion2array and array2init functions, adding is covered by clsWavCmd)
        Dim f As Integer

        ' For V1 and V2, UnexpectedCase is called and the result stays 0 with nothing loaded.
        Select Case veintVersion
        Case modMain.genuVersion.V1, modMain.genuVersion.V2
            UnexpectedCase("")
        Case Else
            ' Clearing and then applying defaults gives every field a value before the base load.
            ' A negative result restores the defaults and returns -1; success marks the options
            ' initialized and returns 0.
            Clear()
            SetPrefs()
            f = MyBase.Load(veintVersion, vstrPathFile, False)
            If f >= 0 Then
                mblnInitialized = True
                Exit Function
            Else
                SetPrefs()
                Return -1
            End If
        End Select
    End Function
End Class
