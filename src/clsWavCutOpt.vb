' Holds the noise gate settings used when cutting audio: an open and a close threshold height,
' each with a width, begin and end in milliseconds. Values move between fields, the base class's
' arrays, an options form and a file. SetPrefsNoiseGate derives consistent defaults from a gate
' height and a close width, and Load applies these defaults before reading, so a failed load
' leaves them in place.
Imports VB = Microsoft.VisualBasic
Friend Class clsWavCutOpt : Inherits clsOpt

    Friend Const msngGATE_HEIGHT_FOR_PUBLISHER As Single = 0.005
    Friend Const mintGATE_CLOSE_WIDTH_FOR_PUBLISHER_ms As Integer = 200
    Friend Const mintGATE_OPEN_WIDTH_FOR_PUBLISHER_ms As Integer = 150
    Friend msngGateOpenHeight As Single
    Friend mintGateOpenWidth_ms As Integer
    Friend mintGateOpenBegin_ms As Integer
    Friend mintGateOpenEnd_ms As Integer
    Friend msngGateCloseHeight As Single
    Friend mintGateCloseWidth_ms As Integer
    Friend mintGateCloseBegin_ms As Integer
    Friend mintGateCloseEnd_ms As Integer
    Friend mblnInitialized As Boolean

    Public Sub New()
        ' The 6 and 2 agree with the six Integer and two Single slots mapped below from index 1.
        MyBase.New(0, 0, 0, 0, 6, 0, 0, 2, 0, 0, 0, 0, 0, 0)
    End Sub
    ''' <summary>
    ''' Slot order must match WriteToArrays exactly, or saved values come back in the wrong fields.
    ''' </summary>
    Protected Overrides Sub ReadFromArrays(ByVal veintVersion As modMain.genuVersion)
        With Me
            .mintGateOpenWidth_ms = .mint(1)
            .mintGateOpenBegin_ms = .mint(2)
            .mintGateOpenEnd_ms = .mint(3)
            .mintGateCloseWidth_ms = .mint(4)
            .mintGateCloseBegin_ms = .mint(5)
            .mintGateCloseEnd_ms = .mint(6)
            .msngGateOpenHeight = .msng(1)
            .msngGateCloseHeight = .msng(2)
        End With
    End Sub
    Protected Overrides Sub WriteToArrays()
        With Me
            .mint(1) = .mintGateOpenWidth_ms
            .mint(2) = .mintGateOpenBegin_ms
            .mint(3) = .mintGateOpenEnd_ms
            .mint(4) = .mintGateCloseWidth_ms
            .mint(5) = .mintGateCloseBegin_ms
            .mint(6) = .mintGateCloseEnd_ms
            .msng(1) = .msngGateOpenHeight
            .msng(2) = .msngGateCloseHeight
        End With
    End Sub
    Friend Overrides Sub Dispose()
        MyBase.Dispose()
        mblnInitialized = False
    End Sub
    Friend Sub SetPrefs()
        ' Uses the publisher constants: height 0.005 and close width 200 ms.
        SetPrefsNoiseGate(msngGATE_HEIGHT_FOR_PUBLISHER, mintGATE_CLOSE_WIDTH_FOR_PUBLISHER_ms)
    End Sub
    Friend Sub SetPrefsNoiseGate(Optional ByVal vsngGateHeight As Single = msngGATE_HEIGHT_FOR_PUBLISHER, _
    Optional ByVal vintGateCloseWidth_ms As Integer = mintGATE_CLOSE_WIDTH_FOR_PUBLISHER_ms)
        '-Aufwand: 0 PT
        If vsngGateHeight > 1 Then
            UnexpectedCase("")
            vsngGateHeight = 1
        End If
        msngGateOpenHeight = vsngGateHeight
        ' Open timing is fixed: width 150 ms, begin -75 ms, end -50 ms.
        mintGateOpenWidth_ms = mintGATE_OPEN_WIDTH_FOR_PUBLISHER_ms
        mintGateOpenBegin_ms = -75
        mintGateOpenEnd_ms = -50
        msngGateCloseHeight = vsngGateHeight
        mintGateCloseWidth_ms = vintGateCloseWidth_ms
        mintGateCloseBegin_ms = 100
        mintGateCloseEnd_ms = 150
        ' Close begin and end start at 100 and 150 ms and shrink to fit the close width. A width
        ' up to CInt(100 * 1.2) = 120 sets begin to half the width and end to the width, e.g. 100
        ' gives 50 and 100. A width of 121 to 149 only cuts the end, e.g. 130 gives 100 and 130. A
        ' width of 150 or more, such as the default 200, keeps 100 and 150.
        If vintGateCloseWidth_ms <= CInt(mintGateCloseBegin_ms * 1.2) Then
            mintGateCloseBegin_ms = vintGateCloseWidth_ms \ 2
            mintGateCloseEnd_ms = vintGateCloseWidth_ms
        ElseIf vintGateCloseWidth_ms < mintGateCloseEnd_ms Then
            mintGateCloseEnd_ms = vintGateCloseWidth_ms
        End If
    End Sub
    ''' <summary>
    ''' Reads the eight settings that SetToFrm writes; both must follow the same field list.
    ''' </summary>
    Friend Sub GetFromFrm(ByVal frm As frmAudioCutOpt)
        '-Aufwand: 3 PT
        msngGateOpenHeight = frm.mTxtGateOpenHeight.ToSng
        mintGateOpenWidth_ms = frm.mTxtGateOpenWidth.ToInt
        mintGateOpenBegin_ms = frm.mTxtGateOpenBegin.ToInt
        mintGateOpenEnd_ms = frm.mTxtGateOpenEnd.ToInt
        msngGateCloseHeight = frm.mTxtGateCloseHeight.ToSng
        mintGateCloseWidth_ms = frm.mTxtGateCloseWidth.ToInt
        mintGateCloseBegin_ms = frm.mTxtGateCloseBegin.ToInt
        mintGateCloseEnd_ms = frm.mTxtGateCloseEnd.ToInt
    End Sub
    Friend Sub SetToFrm(ByVal frm As frmAudioCutOpt)
        frm.mTxtGateOpenHeight.FromSng(msngGateOpenHeight, True)
        frm.mTxtGateOpenWidth.FromInt(mintGateOpenWidth_ms, True)
        frm.mTxtGateOpenBegin.FromInt(mintGateOpenBegin_ms, True)
        frm.mTxtGateOpenEnd.FromInt(mintGateOpenEnd_ms, True)
        frm.mTxtGateCloseHeight.FromSng(msngGateCloseHeight, True)
        frm.mTxtGateCloseWidth.FromInt(mintGateCloseWidth_ms, True)
        frm.mTxtGateCloseBegin.FromInt(mintGateCloseBegin_ms, True)
        frm.mTxtGateCloseEnd.FromInt(mintGateCloseEnd_ms, True)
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

        ' Same flow as clsWavConvertOpt.Load: V1 and V2 call UnexpectedCase and return 0 without
        ' loading. Otherwise defaults are set before the base load, restored with -1 returned on a
        ' negative result, and success sets mblnInitialized and returns 0.
        Select Case veintVersion
        Case modMain.genuVersion.V1, modMain.genuVersion.V2
            UnexpectedCase("")
        Case Else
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
