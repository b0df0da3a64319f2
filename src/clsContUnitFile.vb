Option Strict Off
Option Explicit On

Friend Class clsContUnitFile

    'Eigensch. durchnummeriert als Lauf von Data-List (0-basierend)
    Friend mintCurListIndex As Integer

    'Gelesene (i.d.R. in After_Read) und im Editor geänderte Eigensch.
    Friend mstrFileName As String
    Friend mdtmBeginDateTime As Date
    Friend mdtmCancelDateTime As Date
    Friend meintTrainType As genuTT
    Friend mblnThisIsTutUnit As Boolean
    Friend mintNAbfStart As Integer
    Friend mintTimeSum As Integer
    Friend msngProgress As Single
    Friend mstrTopic As String          'kein cltUnit, da leere ID statt -1 möglich
    'Die Files sind selbsterklärend. Erweiterung .uVokTrainer.

    'Lesen einer Unit-Datei nach VT2 über Input-Kanal [bis 2002-03-10] and After_Read.
    Friend Sub LoadVT2(ByVal vintNFile As Integer)

        Dim intSecs, intXSecs As Integer

        Input(vintNFile, intSecs) : Input(vintNFile, intXSecs)
        ' The second value is divided by 86400, so it adds seconds of the day as a fraction to the
        ' first; e.g. 37000 and 43200 give 37000.5, noon of that day.
        mdtmBeginDateTime = DtmOfDbl(intSecs + intXSecs / 86400.0#)
        Input(vintNFile, intSecs) : Input(vintNFile, intXSecs)
        mdtmCancelDateTime = DtmOfDbl(intSecs + intXSecs / 86400.0#)
        Dim intBuf As Short
        Input(vintNFile, intBuf) : meintTrainType = ValidTrainType(intBuf, True)
        Input(vintNFile, intBuf) : mblnThisIsTutUnit = BlnOfShoVT2(intBuf)
        Input(vintNFile, mintNAbfStart)
        Input(vintNFile, mintTimeSum)
        Input(vintNFile, msngProgress)

        'Kein Read von vcolVaB. Daß in jedem Fall .vokTrainer in .uVokTrainer geändert wurde,
        'ist Grund genug, dem Update von VT2 nach VT3 für contUnit ohne Update-Info die Berechtigung zu entziehen.

        mstrTopic = ""
        'Leider sind mir alle Daten, die für eine Konvertierung von .uVokTrainer (Unit-Datei in VT2) in eine Datei von VT3
        'erforderlich wären, nicht bekannt.

    End Sub

    'Praktisch alles kommt aus einem File und wird nach einem Edit dahin zurückgeschrieben. Also über eine Methode I/O.
    Friend Sub Load(ByVal veintVersion As genuVersion, ByVal srd As IO.StreamReader)

        Select Case veintVersion

            ' Old formats are not read here; no field is set.
            Case genuVersion.V1, genuVersion.V2
                UnexpectedCase("")

            ' Seven lines in fixed order; the order must match the file layout.
            Case Else
                mdtmBeginDateTime = DataDtm(srd.ReadLine())
                mdtmCancelDateTime = DataDtm(srd.ReadLine())

                meintTrainType = ValidTrainType(DataInt(srd.ReadLine, 0), True)
                mblnThisIsTutUnit = DataBln(srd.ReadLine)
                mintNAbfStart = DataInt(srd.ReadLine(), 0)
                mintTimeSum = DataInt(srd.ReadLine(), 0)
                msngProgress = DataSng(srd.ReadLine(), 0)
                mstrTopic = IOTextRestore(srd.ReadLine())

        End Select

    End Sub

    Friend Sub ToLvw(ByVal vlvwCont As System.Windows.Forms.ListView)

        ' Four columns: number, train type, progress, cancel time.
        Dim varrSubItem(3) As String

        'Index in Couvertierung von RTB in ListView für Trainieren
        mintCurListIndex = vlvwCont.Items.Count 'vor Unit-Anfügen

        varrSubItem(0) = CultStr(mintCurListIndex + 1, True) & ". "

        'Art des Trainings anführen
        varrSubItem(1) = gfrmFrame.NameOfTrainType(meintTrainType)
        varrSubItem(2) = Tx("~1%", CultStr(msngProgress, 0, False))
        ' Both dates are midnight, so the difference is a whole number of days and matches 0, 1 or
        ' 2 exactly; a cancel date in the future gives a negative value and falls to the full
        ' date.
        Select Case Now.Date.Subtract(mdtmCancelDateTime.Date).TotalDays
            Case 0
                varrSubItem(3) = Tx(Ty("heute, ~1 Uhr§00252§"), CancelTime)
            Case 1
                varrSubItem(3) = Tx(Ty("gestern, ~1 Uhr§00253§"), CancelTime)
            Case 2
                varrSubItem(3) = Tx(Ty("vorgestern, ~1 Uhr§00254§"), CancelTime)
            Case Else
                varrSubItem(3) = Tx(Ty("~1, ~2 Uhr§00255§"), CancelDate, CancelTime)
        End Select

        vlvwCont.Items.Add(New Windows.Forms.ListViewItem(varrSubItem))

    End Sub

    'Readonly
    Friend ReadOnly Property BeginDate() As String
        Get
            Return (CultStr(mdtmBeginDateTime, False))
        End Get
    End Property

    'Readonly
    Friend ReadOnly Property BeginTime() As String
        Get
            Return (CultStrOfTime(mdtmBeginDateTime))
        End Get
    End Property

    'Readonly
    Friend ReadOnly Property CancelDate() As String
        Get
            Return (CultStr(mdtmCancelDateTime, False))
        End Get
    End Property

    'Readonly
    Friend ReadOnly Property CancelTime() As String
        Get
            Return (CultStrOfTime(mdtmCancelDateTime))
        End Get
    End Property

    Friend ReadOnly Property TimeSum() As String
        Get
            ' The divisor is 86400 × 100; e.g. 360000 gives 1/24 of a day, one hour.
            Return Tx(Ty("~1 Stunden§00256§"), CultStrOfTime(mintTimeSum / 8640000.0#))
        End Get
    End Property

End Class
