' Stores one item's training record in compact fields: a book flag, first and last learned dates,
' a value, a unit count and an average weight. Each field is exposed as a typed property, as a
' text caption for display and editing, and as a shared default. Dates are kept as the Int64 from
' Date.ToBinary, with zero meaning never learned, and captions show a dash string for that state.
' Records persist only through the binary Save and Load overrides, which must write and read the
' six fields in the same order; the text stream overrides just call UnexpectedCase.
Option Strict On
Option Explicit On
Imports System.IO

Friend Class clsTrainResult
    Inherits clsHashItem

    Private Const mstrUNTRAINED_FIRST_LEARNED_CAPT As String = "-----"
    Private Const mstrUNTRAINED_LAST_LEARNED_CAPT As String = "-----"
    Private Const mstrUNTRAINED_AGE_CAPT As String = "-----"
    ''' <summary>
    ''' Zero is the untrained marker for both date fields; a Date rebuilt from it by Date.FromBinary
    ''' has zero ticks, which is Date.MinValue.
    ''' </summary>
    Private Const mlngDATE_ZERO As Long = 0

    ''' <summary>
    ''' Kept as a byte, 1 for booked and 0 otherwise, so it is written as a single byte.
    ''' </summary>
    Private mbytBook As Byte
    Private mlngFirstLearned As Long
    Private mlngLastLearned As Long
    Private mbytValue As Byte
    Private mshoUnits As Short
    Private mbytWeightAvg As Byte

    'EXCEPTION: older versions, that are no longer available
    'Upgrade => Convertion into newer version =>
    'Appearance: only convert to newer version inside a single class
    'if older files are required as they save a lot of data it is handled class by class

    Public Sub New()
        Clear()
    End Sub

    Friend Sub Dispose()

    End Sub

    Friend Sub CopyFrom(ByVal vSource As clsTrainResult, ByVal vblnCopyHash As Boolean)
        ' mintHash comes from clsHashItem; passing False lets a record take over another's data
        ' while keeping its own hash.
        If vblnCopyHash Then mintHash = vSource.mintHash
        mbytBook = vSource.mbytBook
        mlngFirstLearned = vSource.mlngFirstLearned
        mlngLastLearned = vSource.mlngLastLearned
        mbytValue = vSource.mbytValue
        mshoUnits = vSource.mshoUnits
        mbytWeightAvg = vSource.mbytWeightAvg
    End Sub

    Friend Sub Clear()
        mbytBook = 0
        mlngFirstLearned = 0
        mlngLastLearned = 0
        mbytValue = 0
        mshoUnits = 0
        mbytWeightAvg = 0
    End Sub

    ''' <summary>
    ''' Unlike Clear, this keeps the book flag, so IsClear can still return False afterwards.
    ''' </summary>
    Friend Sub ClearTrainResults()
        mlngFirstLearned = 0
        mlngLastLearned = 0
        mbytValue = 0
        mshoUnits = 0
        mbytWeightAvg = 0
    End Sub

    Friend Function IsClear() As Boolean
        ' True only when all six fields are zero, the book flag included.
        Return mbytBook = 0 And mlngFirstLearned = 0 And mlngLastLearned = 0 And mbytValue = 0 And mshoUnits = 0 And mbytWeightAvg = 0
    End Function
    ''' <summary>
    ''' The age is IntOfDtm of now minus IntOfDtm of the last-learned date, shown as a number, or
    ''' the dash caption while the date is zero.
    ''' </summary>
    Friend Property AgeCaption() As String
        Get
            'numbers have not to be translated
            Return If(mlngLastLearned <> mlngDATE_ZERO, CultStr(IntOfDtm(Now) - IntOfDtm(Date.FromBinary(mlngLastLearned))), mstrUNTRAINED_AGE_CAPT)
        End Get

        Set(ByVal Value As String)
            Select Case Value
                Case mstrUNTRAINED_AGE_CAPT
                    mlngLastLearned = mlngDATE_ZERO
                Case Else
                    Dim intValue As Integer
                    intValue = CultInt(Value, -1)
                    ' Text that does not parse gives -1 and leaves the date unchanged. Otherwise
                    ' the age is turned back into a date; for example, a caption of 3 stores the
                    ' OA date IntOfDtm(Now) minus 3.
                    If intValue >= 0 Then
                        mlngLastLearned = Date.FromOADate(IntOfDtm(Now) - CultInt(Value, 0)).ToBinary
                    End If
            End Select
        End Set
    End Property
    Friend Shared ReadOnly Property AgeDefaultCaption() As String
        Get
            Return mstrUNTRAINED_AGE_CAPT
        End Get
    End Property
    Friend Property Book() As Boolean
        Get
            Return mbytBook = 1
        End Get

        Set(ByVal Value As Boolean)
            If Value Then
                mbytBook = 1
            Else
                mbytBook = 0
            End If
        End Set
    End Property
    Friend Shared ReadOnly Property BookDefault() As Boolean
        Get
            Return False
        End Get
    End Property
    Friend Property FirstLearned() As Date
        Get
            Return Date.FromBinary(mlngFirstLearned)
        End Get

        Set(ByVal Value As Date)
            ' Assigning the DtmMinValue result stores the zero marker, so captions and HasAge
            ' treat the record as never learned.
            If Value = DtmMinValue() Then
                mlngFirstLearned = mlngDATE_ZERO
            Else
                mlngFirstLearned = Value.ToBinary
            End If
        End Set
    End Property
    Friend Property FirstLearnedCaption() As String

        Get
            If mlngFirstLearned <> mlngDATE_ZERO Then
                Return CultStr(Date.FromBinary(mlngFirstLearned), False)
            Else
                Return FirstLearnedDefaultCaption
            End If
        End Get

        Set(ByVal Value As String)

            Dim dtmTemp As Date

            Select Case Value
                Case mstrUNTRAINED_FIRST_LEARNED_CAPT
                    mlngFirstLearned = mlngDATE_ZERO
                Case Else
                    ' Unparseable text yields Date.MinValue and leaves the stored date as it was.
                    ' A parsed date goes through MinDtm together with today's date before it is
                    ' stored.
                    dtmTemp = MinDtm(CultDtm(Value, Date.MinValue), Now.Date)
                    If dtmTemp <> Date.MinValue Then
                        mlngFirstLearned = dtmTemp.ToBinary
                    End If
            End Select
        End Set
    End Property

    Friend Shared ReadOnly Property FirstLearnedDefault() As Date
        Get
            Return DtmMinValue()
        End Get
    End Property
    Friend Shared ReadOnly Property FirstLearnedDefaultCaption() As String
        Get
            Return mstrUNTRAINED_FIRST_LEARNED_CAPT
        End Get
    End Property
    Friend Property LastLearned() As Date
        Get
            Return Date.FromBinary(mlngLastLearned)
        End Get
        Set(ByVal Value As Date)
            If Value = DtmMinValue() Then
                mlngLastLearned = mlngDATE_ZERO
            Else
                mlngLastLearned = Value.ToBinary
            End If
        End Set
    End Property
    Friend Property LastLearnedCaption() As String

        Get
            If mlngLastLearned <> mlngDATE_ZERO Then
                Return CultStr(Date.FromBinary(mlngLastLearned), False)
            Else
                Return LastLearnedDefaultCaption
            End If
        End Get
        Set(ByVal Value As String)
            Dim dtmTemp As Date


            Select Case Value
                Case mstrUNTRAINED_LAST_LEARNED_CAPT
                    mlngLastLearned = mlngDATE_ZERO
                Case Else
                    ' Same parsing as FirstLearnedCaption: the date is combined with today through
                    ' MinDtm, and unparseable text changes nothing.
                    dtmTemp = MinDtm(CultDtm(Value, Date.MinValue), Now.Date)
                    If dtmTemp <> Date.MinValue Then
                        mlngLastLearned = dtmTemp.ToBinary
                    End If
            End Select
        End Set
    End Property

    Friend Shared ReadOnly Property LastLearnedDefault() As Date
        Get
            Return DtmMinValue()
        End Get
    End Property

    Friend Shared ReadOnly Property LastLearnedDefaultCaption() As String
        Get
            Return mstrUNTRAINED_LAST_LEARNED_CAPT
        End Get
    End Property
    Friend Property Value() As Byte
        Get
            Return mbytValue
        End Get

        Set(ByVal Value As Byte)
            mbytValue = Value
        End Set
    End Property

    Friend Property ValueCaption() As String
        Get
            Return CultStr(mbytValue)
        End Get

        Set(ByVal Value As String)
            ' Text that CultByt cannot read falls back to 0, the same as ValueDefault.
            mbytValue = CultByt(Value, 0)
        End Set
    End Property

    Friend Shared ReadOnly Property ValueDefault() As Byte
        Get
            Return 0
        End Get
    End Property

    Friend Shared ReadOnly Property ValueDefaultCaption() As String
        Get
            Return CultStr(ValueDefault)
        End Get
    End Property
    Friend Property Units() As Short
        Get

            Return mshoUnits
        End Get

        Set(ByVal Value As Short)
            mshoUnits = Value
        End Set
    End Property

    Friend Property UnitsCaption() As String
        Get
            Return CultStr(mshoUnits)
        End Get

        Set(ByVal Value As String)
            ' Unreadable text falls back to 0, the same as UnitsDefault.
            mshoUnits = CultSho(Value, 0)
        End Set
    End Property

    Friend Shared ReadOnly Property UnitsDefault() As Short
        Get
            Return 0
        End Get
    End Property

    Friend Shared ReadOnly Property UnitsDefaultCaption() As String
        Get
            Return CultStr(UnitsDefault)
        End Get
    End Property

    Friend Property WeightAvg() As Byte
        Get
            Return mbytWeightAvg
        End Get

        Set(ByVal Value As Byte)
            mbytWeightAvg = Value
        End Set
    End Property

    Friend Shared ReadOnly Property WeightAvgDefault() As Byte
        Get
            Return 0
        End Get
    End Property


    Friend ReadOnly Property HasAge() As Boolean
        Get
            ' Depends only on the last-learned date, not the first.
            Return mlngLastLearned <> mlngDATE_ZERO
        End Get
    End Property

    ''' <summary>
    ''' Writes 21 bytes per record: 1 for the book flag, 8 for each of the two dates, 1 for the
    ''' value, 2 for the units and 1 for the weight. Load must read them in exactly this order and
    ''' with these sizes.
    ''' </summary>
    Friend Overrides Sub Save(ByVal vbwrNN As BinaryWriter)
        vbwrNN.Write(mbytBook)
        vbwrNN.Write(mlngFirstLearned)
        vbwrNN.Write(mlngLastLearned)
        vbwrNN.Write(mbytValue)
        vbwrNN.Write(mshoUnits)
        vbwrNN.Write(mbytWeightAvg)

    End Sub
    ''' <summary>
    ''' The file version is not consulted, so every file read here is assumed to use the same
    ''' 21-byte layout.
    ''' </summary>
    Friend Overrides Sub Load(ByVal vbrdNN As BinaryReader, ByVal vintFileVersion As Integer)

        mbytBook = vbrdNN.ReadByte
        mlngFirstLearned = vbrdNN.ReadInt64
        mlngLastLearned = vbrdNN.ReadInt64
        mbytValue = vbrdNN.ReadByte
        mshoUnits = vbrdNN.ReadInt16
        mbytWeightAvg = vbrdNN.ReadByte
    End Sub

    Friend Sub ImportFromResult(ByVal vResult As clsResult_OLD)
        ' The old record replaces this one only if it has more units. For example, 5 units here
        ' and 7 in the old record copies all fields, while 7 and 7 leaves this record unchanged.
        If mshoUnits < vResult.mshoUnits Then
            mbytBook = vResult.mbytBook
            ' The old date fields pass through LngOfDateSng to reach the Int64 form used by this
            ' class.
            mlngFirstLearned = LngOfDateSng(vResult.msngFirstLearned)
            mlngLastLearned = LngOfDateSng(vResult.msngLastLearned)
            mbytValue = vResult.mbytValue
            mshoUnits = vResult.mshoUnits
            mbytWeightAvg = vResult.mbytWeightAvg
        End If
    End Sub
    Friend Overrides Sub Load(ByVal vsrdNN As StreamReader, ByVal vintFileVersion As Integer)
        ' Text streams are not used for this record; any call is reported through UnexpectedCase.
        UnexpectedCase("")
    End Sub
    Friend Overrides Sub Save(ByVal vswrNN As StreamWriter)
        UnexpectedCase("")
    End Sub

End Class
