''' <summary>
''' Holds one entry's training results (filter and book flags, sort key, first and last learned
''' dates, value, units, weighted average) and its tutoring state (box, position in box, next date).
''' Clear and ClearTrainResults reset the fields, and the Is properties report whether any of them
''' differ from those reset values. LoadVT2 unpacks a 12-byte legacy record, while Save and Load
''' write and read the same fields in one fixed order and with the same types, so the two must be
''' changed together.
''' </summary>
Friend Class clsResult_OLD

#Region "Declarations module level"

    '        Filter is True
    Friend mbytFilter As Byte
    '        Book is True
    Friend mbytBook As Byte
    '        Sort ascending by Word in this  language
    Friend mintSort As Integer
    '        first training date
    Friend msngFirstLearned As Single
    '        last training date
    Friend msngLastLearned As Single
    '        Value = 1 to 5 = 1 Step ...
    Friend mbytValue As Byte
    '        Units = 1 to 32767
    '         Units = Value ^ 3 (Units = 1..5 ^ 3)
    Friend mshoUnits As Short
    '        weighted Average = 1 to 5
    Friend mbytWeightAvg As Byte
    '       Tutoring box (0..98, 99=learned, 254=out, 255=new)
    Friend mbytTutBox As Byte
    '        Tutoring-Position in box (-1=new, 0=out...)
    Friend mintTutPos As Integer
    '        Next tutoring date
    Friend msngTutNextDate As Single

    ''' <summary>
    ''' Sentinel box numbers: 254 and 255 mark out and new entries, and boxes 0 through 99 are real
    ''' boxes.
    ''' </summary>
    Private Const mbytTUT_BOX_OUT As Byte = 254
    Private Const mbytTUT_BOX_NEW As Byte = 255
    Private Const mbytTUT_BOX_SUPPLY As Byte = 0
    Private Const mbytTUT_BOX_LEARNED As Byte = 99

    Private Const mintTUT_POS_NEW As Integer = -1
    Private Const mintTUT_POS_OUT As Integer = 0

    ''' <summary>
    ''' Every next-date constant is zero, so the date part of HasTutResult only sees a nonzero date.
    ''' </summary>
    Private Const msngTUT_NEXT_DATE_NEW As Single = 0
    Private Const msngTUT_NEXT_DATE_OUT As Single = 0
    Private Const msngTUT_NEXT_DATE_SUPPLY As Single = 0
    Private Const msngTUT_NEXT_DATE_LEARNED As Single = 0

#End Region

#Region "Sub New, Clear"

    ''' <summary>
    ''' The flag chooses the tutoring state: True gives box 255 and position -1, False gives box 254
    ''' and position 0. The next date is zero either way.
    ''' </summary>
    Friend Sub Clear(ByVal vblnTutPosNew As Boolean)
        mbytFilter = 0
        mbytBook = 0
        mintSort = 0
        msngFirstLearned = 0
        msngLastLearned = 0
        mbytValue = 0
        mshoUnits = 0
        mbytWeightAvg = 0
        If vblnTutPosNew Then
            mbytTutBox = mbytTUT_BOX_NEW
            mintTutPos = mintTUT_POS_NEW
            msngTutNextDate = msngTUT_NEXT_DATE_NEW
        Else
            mbytTutBox = mbytTUT_BOX_OUT
            mintTutPos = mintTUT_POS_OUT
            msngTutNextDate = msngTUT_NEXT_DATE_OUT
        End If
    End Sub

#End Region

#Region "Property Is"

    Friend ReadOnly Property IsTrained() As Boolean
        Get
            ' Returns True as soon as any training field is positive, so a freshly cleared object
            ' gives False.
            IsTrained = mbytValue > 0 Or mshoUnits > 0 Or mbytWeightAvg > 0 Or msngFirstLearned > 0 Or msngLastLearned > 0
        End Get
    End Property

    Friend ReadOnly Property HasFilterSortBook() As Boolean
        Get
            HasFilterSortBook = (mbytFilter > 0 Or mbytBook > 0 Or mintSort > 0)
        End Get
    End Property

    Friend ReadOnly Property HasTutResult() As Boolean
        Get
            ' Returns True unless box, position and date all hold their new values, so an object
            ' after Clear(False) returns True because its box is 254.
            HasTutResult = Not (mbytTutBox = mbytTUT_BOX_NEW) Or Not (mintTutPos = mintTUT_POS_NEW) Or Not (msngTutNextDate = msngTUT_NEXT_DATE_NEW)
        End Get
    End Property

#End Region

#Region "ClearTrainResults"

    ''' <summary>
    ''' Resets only the training fields; the filter, book and sort fields and the tutoring state are
    ''' kept.
    ''' </summary>
    Friend Sub ClearTrainResults()
        msngFirstLearned = 0
        msngLastLearned = 0
        mbytValue = 0
        mshoUnits = 0
        mbytWeightAvg = 0
    End Sub

#End Region

#Region "Load, Save, Export"

    ''' <summary>
    ''' The sort key comes from the caller, not the record. The next date is always set to the new
    ''' value. The time is divided by 8640 for the learned date, and the first learned date is set
    ''' equal to the last.
    ''' </summary>
    Friend Sub LoadVT2(ByVal brd As System.IO.BinaryReader, ByVal vintSort As Integer)
        Dim abytBuffer() As Byte
        Dim lngTime As Integer
        Dim inttutbox As Integer
        Dim lngtutpos As Integer
        Dim bytTutBox As Byte

        ' Byte 0 holds the flags (bit 0 is filter, bit 1 is book), bytes 1 to 3 hold value, units
        ' and weighted average, and bytes 4 to 7 and 8 to 11 are little-endian integers built from
        ' the highest byte down.
        abytBuffer = brd.ReadBytes(12)
        lngTime = MinMaxInt(abytBuffer(7), 0, 127)
        lngTime = lngTime * 256 + abytBuffer(6)
        lngTime = lngTime * 256 + abytBuffer(5)
        lngTime = lngTime * 256 + abytBuffer(4)
        inttutbox = MinMaxInt(abytBuffer(11), 0, 127)
        inttutbox = inttutbox * 256 + abytBuffer(10)
        inttutbox = inttutbox * 256 + abytBuffer(9)
        inttutbox = inttutbox * 256 + abytBuffer(8)
        ' Int32.MaxValue marks a new entry and 0 an out entry. Any other value packs box and
        ' position in decimal, for example 305000012 gives box 3 and position 5000012.
        If inttutbox = Int32.MaxValue Then
            lngtutpos = mintTUT_POS_NEW
            bytTutBox = mbytTUT_BOX_NEW
        ElseIf inttutbox = 0 Then
            lngtutpos = mintTUT_POS_OUT
            bytTutBox = mbytTUT_BOX_OUT
        Else
            lngtutpos = inttutbox Mod 100000000
            bytTutBox = CByte(Int(inttutbox / 100000000))
        End If

        '    Filter
        mbytFilter = CByte(abytBuffer(0) And 1)
        '    Book
        mbytBook = CByte((abytBuffer(0) And 2) \ 2)
        '    Sort
        mintSort = vintSort
        '    LastLearned
        msngLastLearned = CSng(lngTime / 8640.0)
        '    FirstLearned
        msngFirstLearned = msngLastLearned
        '    Value
        mbytValue = abytBuffer(1)
        '    Units
        mshoUnits = abytBuffer(2)
        '    WeightAvg
        mbytWeightAvg = abytBuffer(3)
        '    TutoringBox
        mbytTutBox = bytTutBox
        '    TutoringPos
        mintTutPos = lngtutpos
        '    TutoringNextDate
        msngTutNextDate = msngTUT_NEXT_DATE_NEW
    End Sub

    ''' <summary>
    ''' Writes 27 bytes in this order: byte, byte, Int32, Single, Single, byte, Int16, byte, byte,
    ''' Int32, Single.
    ''' </summary>
    Friend Sub Save(ByVal bwr As System.IO.BinaryWriter)
        bwr.Write(mbytFilter)
        bwr.Write(mbytBook)
        bwr.Write(mintSort)
        bwr.Write(msngFirstLearned)
        bwr.Write(msngLastLearned)
        bwr.Write(mbytValue)
        bwr.Write(mshoUnits)
        bwr.Write(mbytWeightAvg)
        bwr.Write(mbytTutBox)
        bwr.Write(mintTutPos)
        bwr.Write(msngTutNextDate)
    End Sub

    Friend Sub Load(ByVal veintVersion As genuVersion, ByVal brd As System.IO.BinaryReader, ByVal vintFileVersion As Integer)

        Select Case veintVersion
            Case genuVersion.V1, genuVersion.V2
                ' Version 1 and 2 records go to UnexpectedCase, and no bytes are read.
                UnexpectedCase("")

            Case Else
                '    Filter
                mbytFilter = brd.ReadByte()
                '    Book
                mbytBook = brd.ReadByte
                '    Sort
                mintSort = brd.ReadInt32()
                '    FirstLearned
                msngFirstLearned = brd.ReadSingle()
                '    LastLearned
                msngLastLearned = brd.ReadSingle()
                '    Value
                mbytValue = brd.ReadByte
                '    Units
                mshoUnits = brd.ReadInt16()
                '    WeightAvg
                mbytWeightAvg = brd.ReadByte()
                '    TutoringBox
                mbytTutBox = brd.ReadByte()
                '    TutoringPos
                mintTutPos = brd.ReadInt32()
                '    TutoringNextDate
                If vintFileVersion < 30011 Then
                    ' Files below version 30011 hold no next date, so no bytes are consumed for it
                    ' here. From 30011 on, the four-byte Single that Save writes last is read.
                    msngTutNextDate = msngTUT_NEXT_DATE_NEW
                Else
                    msngTutNextDate = brd.ReadSingle()
                End If
        End Select


    End Sub

#End Region

End Class
