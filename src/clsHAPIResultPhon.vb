''' <summary>
''' Contains the results for a defined HAPI-phonetic symbol.
''' </summary>
Friend Class clsHAPIResultPhon

    Private mstrPhonHAPI As String
    Private mstrPhonIPA As String
    Private mstrPhonSimplified As String
    ''' <summary>
    ''' Score. Paint clamps it to 0..100 for display, but the stored value is not clamped.
    ''' </summary>
    Friend mshoQual As Short
    ''' <summary>
    ''' Start and end in ms, file time. They are divided by 1000 for seconds.
    ''' </summary>
    Friend mintMSecMin As Integer
    Friend mintMSecMax As Integer
    ''' <summary>
    ''' Word number. Paint draws a separator wherever it differs from the previous phoneme's
    ''' number.
    ''' </summary>
    Friend mintWord As Integer

    ''' <summary>
    ''' Set by Paint before drawing. The pixel bounds below are also written by Paint and read
    ''' by PicMouseDown.
    ''' </summary>
    Friend mcolQualCol As Color

    Friend mintXMin_px As Integer
    Friend mintXMax_px As Integer

    Friend Sub New(ByVal vstrPhonHAPI As String, ByVal vstrPhonIPA As String, ByVal vstrPhonSimplified As String, ByVal vshoQual As Short, ByVal vintMSecMin As Integer, ByVal vintMSecMax As Integer, ByVal vintWord As Integer)

        'Save info about a recognized syllable
        mstrPhonHAPI = vstrPhonHAPI
        mstrPhonIPA = vstrPhonIPA
        mstrPhonSimplified = vstrPhonSimplified
        mshoQual = vshoQual
        mintMSecMin = vintMSecMin
        mintMSecMax = vintMSecMax
        mintWord = vintWord

    End Sub

    Friend ReadOnly Property CaptHAPI() As String
        Get
            Return mstrPhonHAPI
        End Get
    End Property

    ''' <summary>
    ''' The IPA symbol(s) belonging to the phoneme.
    ''' </summary>
    Friend ReadOnly Property CaptIPA() As String
        Get
            Return mstrPhonIPA
        End Get
    End Property

    ''' <summary>
    ''' The replacement for the IPA symbol(s) used with fonts not supporting them.
    ''' </summary>
    Friend ReadOnly Property CaptSimplified() As String
        Get
            Return mstrPhonSimplified
        End Get
    End Property

    Friend ReadOnly Property IsHAPIPhonSpatium() As Boolean
        Get
            ' Only the exact code "sp" counts as a spatium.
            Return mstrPhonHAPI = "sp"
        End Get
    End Property

End Class
