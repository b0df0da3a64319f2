' Drives a tutor character that comments on how a learner keeps to a study schedule. A shared
' table of traits is built once, and each trait owns a contiguous run of remark strings. Leading
' {tag operator operand} groups in a remark act as conditions. Shared preferences (unit sizes and
' strictness levels) come from defaults or from a line-based file written by Save and read by
' Load. Per instance, CheckCalendar scans the user's training folder and lets each active tutorial
' fill msngCheckValue. It keeps the remarks of that tutorial's enabled traits whose conditions
' hold, picks one at random, expands its [XX] tags and [{cond} a|b] choices, and stores the result
' in an mBlink entry. RemarkOfFile and the talking-tutor fields then expose these results.
Option Strict Off
Option Explicit On

Friend Class clsTutor

    ''' <summary>
    ''' Tag names sit three characters apart (two letters plus a space), so CheckValueIndex maps a
    ''' tag to (position - 1) \ 3. SD gives 0, ZP at position 10 gives 3 and DU gives 27, so the 28
    ''' tags use slots 0 to 27 of msngCheckValue. The tags with index 0, 1, 6, 8, 10 and 14 (SD, ZD,
    ''' RD, ND, HD, ED) are shown as dates by CheckCalendarResolveTag.
    ''' </summary>
    Private Const mstrCHECK_VAR_NAME As String = "SD ZD ZT ZP ZL ST RD RT ND NT HD HT HL HP ED ET EL ÜT ZV SV RV NV HV EV ÜV LP GP DU"

    ''' <summary>
    ''' Fallback passed to DataSng in CheckCalendarCond; the result is compared against it to tell a
    ''' literal zero from a right operand that is a tag name.
    ''' </summary>
    Private Const msngD0 As Single = 0!

    ''' <summary>
    ''' Set by the first constructor so the shared trait and remark tables are built once per
    ''' process; UIChanged rebuilds them without looking at this flag.
    ''' </summary>
    Private Shared mblnInitialized As Boolean

    'Tutor preferences
    Friend Shared mintUnitSize() As Integer 'in quiz, picked number of words
    ''' <summary>
    ''' Number of valid entries in mintUnitSize, which is used from index 1; slot 0 stays unused.
    ''' </summary>
    Friend Shared mintNUnitSize As Integer
    ''' <summary>
    ''' Strictness levels, used from index 1 up to mintNStrict; filled by SetPrefs, Load or LoadVT2
    ''' and written by Save.
    ''' </summary>
    Friend Shared mStrict() As clsTutorStrict
    Friend Shared mintNStrict As Integer

    ''' <summary>
    ''' Trait table from index 1 up to mintNTrait. Each trait holds the first and last index of its
    ''' remarks in mstrRemark. The ranges follow each other without gaps, because LoadCharacterAdd
    ''' either extends the latest trait or starts a new one.
    ''' </summary>
    Friend Shared mTrait() As clsTutorTrait
    Friend Shared mintNTrait As Integer
    ''' <summary>
    ''' Allocated size of mTrait; LoadCharacterAdd enlarges it to ten beyond the count whenever the
    ''' count passes it.
    ''' </summary>
    Private Shared mintMTrait As Integer

    ''' <summary>
    ''' Remark texts from index 1 up to mintNRemark. Each may start with condition groups like {HD
    ''' &gt; ND}, each followed by exactly one space. The rest is text that can hold [XX] tags and
    ''' [{cond} yes|no] choices, which CheckCalendar resolves.
    ''' </summary>
    Private Shared mstrRemark() As String
    ''' <summary>
    ''' Allocated size of mstrRemark, set once per build in LoadCharacter.
    ''' </summary>
    Private Shared mintMRemark As Integer
    Private Shared mintNRemark As Integer
    'Tutor session
    Friend mBlink() As clsTutorBlink
    ''' <summary>
    ''' Count of entries in mBlink from the latest CheckCalendar run: one per active tutorial with a
    ''' positive day count. It is reset at the start of each run that has a training path.
    ''' </summary>
    Friend mintNBlink As Integer
    ''' <summary>
    ''' Allocated size of mBlink. It grows by one slot at a time and never shrinks, so slots beyond
    ''' mintNBlink may hold entries from an earlier run.
    ''' </summary>
    Private mintMBlink As Integer
    ''' <summary>
    ''' Number of blink entries that received a non-empty remark in the latest run;
    ''' mintBlinkOfCurRemark maps 1 to this count onto their mBlink index.
    ''' </summary>
    Private mintNCurRemark As Integer
    Private mintBlinkOfCurRemark() As Integer
    ''' <summary>
    ''' Values of the tutorial currently being processed, indexed by CheckValueIndex.
    ''' CheckCalendarCalcVar refills the array for each file before its remarks are tested, so
    ''' conditions and tags read that tutorial's figures.
    ''' </summary>
    Private msngCheckValue(30) As Single

    ''' <summary>
    ''' When True, the next CheckCalendar run that produces any remark picks one for the
    ''' talking-tutor fields and sets this back to False.
    ''' </summary>
    Friend mblnNewSentence As Boolean
    ''' <summary>
    ''' Chosen remark up to and including its first colon.
    ''' </summary>
    Friend mstrTalkingTutorName As String
    ''' <summary>
    ''' Everything in the chosen remark after that first colon.
    ''' </summary>
    Friend mstrTalkingTutorRemark As String

    Friend Sub New()
        ' Only the first instance builds the trait texts; every later instance shares the same
        ' shared arrays.
        If Not mblnInitialized Then
            LoadCharacter()
            mblnInitialized = True
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the shared trait and remark tables from scratch. LoadCharacter resets both counts
    ''' first, so calling it again replaces the tables instead of appending to them.
    ''' </summary>
    Friend Shared Sub UIChanged()
        LoadCharacter()
    End Sub

    ''' <summary>
    ''' Fills mTrait and mstrRemark. Each remark is a condition prefix (one of the mstrC_ groups,
    ''' optionally followed by more {..} groups) plus its text. LoadCharacterAdd files remarks under
    ''' the current sTrait, so all remarks of one trait must be added one after another. On any
    ''' exception both counts go back to 0, leaving no usable trait.
    ''' </summary>
    Private Shared Sub LoadCharacter()
        ' Shared condition prefixes. Every group in a prefix must hold, since there is no OR
        ' between groups. Example: with HD 12 and ND 10 the overdue prefix holds, and the shortly
        ' or recently variants then split on whether ZP is above ZL.
        Const mstrC_OVERDUE As String = "{HD > ND} {ND > 0} "
        Const mstrC_SHORTLY_OVERDUE As String = "{HD > ND} {ND > 0} {ZP > ZL} "
        Const mstrC_RECENTLY_OVERDUE As String = "{HD > ND} {ND > 0} {ZP <= ZL} "
        Const mstrC_IN_TIME As String = "{HD = ND} "
        Const mstrC_IN_ADVANCE As String = "{HD < ND} {ZD <> HD} "
        ' The TODAY prefix (HD <= ND) overlaps both IN_TIME and IN_ADVANCE, so its remarks compete
        ' with those under either prefix.
        Const mstrC_TODAY As String = "{HD <= ND} "
        Dim sTrait As String
        '-GENERAL-
        Const mstrT_AGGRESSIV As String = "aggressiv§05529§"
        Const mstrT_AUFBAUEND As String = "aufbauend§05538§"
        Const mstrT_AUTORITAER As String = "autoritär§05554§"
        Const mstrT_BELEHREND As String = "belehrend§05563§"
        Const mstrT_BELEIDIGT As String = "beleidigt§05575§"
        Const mstrT_BITTER As String = "bitter§05580§"
        Const mstrT_ENTMUTIGEND As String = "entmutigend§05586§"
        Const mstrT_FIES As String = "fies§05597§"
        Const mstrT_FLEHENTLICH As String = "flehentlich§05600§"
        Const mstrT_FÖRMLICH As String = "förmlich§05605§"
        Const mstrT_FREUNDLICH As String = "freundlich§05613§"
        Const mstrT_GENERVT As String = "genervt§05619§"
        Const mstrT_HUMORVOLL As String = "humorvoll§05629§"
        Const mstrT_IRONISCH As String = "ironisch§05633§"
        Const mstrT_NACHTRAGEND As String = "nachtragend§05637§"
        Const mstrT_NÜCHTERN As String = "nüchtern§05641§"
        Const mstrT_PANISCH As String = "panisch§05648§"
        Const mstrT_SARKASTISCH As String = "sarkastisch§05653§"
        Const mstrT_SPIESSIG As String = "spießig§05659§"
        Const mstrT_SPOETTISCH As String = "spöttisch§05663§"
        Const mstrT_UEBERFREUNDLICH As String = "überfreundlich§05666§"
        Const mstrT_ZYNISCH As String = "zynisch§05669§"

        Try

            '-GENERAL-

            mintMTrait = 22
            ' Pre-sized for the trait count; LoadCharacterAdd still enlarges it if more traits are
            ' added.
            ReDim mTrait(mintMTrait)

            mintMRemark = 117
            ' Sized once per build. LoadCharacterAdd writes mstrRemark(mintNRemark) without
            ' enlarging the array, so adding more than mintMRemark remarks raises an exception
            ' that the Catch turns into empty tables.
            ReDim mstrRemark(mintMRemark)

            ' Counts restart at zero so that a rebuild through UIChanged replaces the old entries.
            mintNTrait = 0
            mintNRemark = 0

            ' Each block sets sTrait once and then adds that trait's remarks back to back.
            sTrait = Ty(mstrT_AGGRESSIV)
            LoadCharacterAdd(sTrait, mstrC_OVERDUE & Ty("Jetzt glaube bloß nicht, dass ich dir eine Entschuldigung dafür abnehme, dass du wieder im Rückstand bist.§05530§"))
            LoadCharacterAdd(sTrait, mstrC_OVERDUE & Ty("[NA], nun streng dich mal an!§05531§"))
            LoadCharacterAdd(sTrait, mstrC_OVERDUE & Ty("Merkst du eigentlich, [NA] dass sich hier jemand Mühe gibt, dir etwas beizubringen? Du bist es wirklich nicht wert, dass man Tag und Nacht für dich bereitsteht.§05532§"))
            LoadCharacterAdd(sTrait, mstrC_RECENTLY_OVERDUE & Ty("Wie gut ist es doch, dass es Menschen wie dich gibt, die einen nicht sitzen lassen. Wir waren am [ND] verabredet, oder?§05533§"))
            ' Groups appended after a prefix are tested as well, so this remark additionally needs
            ' HD to be later than RD.
            LoadCharacterAdd(sTrait, mstrC_RECENTLY_OVERDUE & "{HD > RD} " & Ty("Ich sollte mir in Zukunft wirklich andere Mittel überlegen, um dich zum Lernen zu bringen. Von alleine scheinst du ja nicht auf den Gedanken zu kommen. Wir waren am [RD] verabredet.§05534§"))
            LoadCharacterAdd(sTrait, mstrC_RECENTLY_OVERDUE & Ty("Leute wie du haben es auch gerade nötig, Lern-Termine ausfallen zu lassen! Wo bist du am [RD] gewesen?§05535§"))
            LoadCharacterAdd(sTrait, mstrC_IN_TIME & Ty("Scheint ja gerade noch zu reichen.§05536§"))
            LoadCharacterAdd(sTrait, mstrC_IN_ADVANCE & Ty("So ein Streber. Vor dem [ND] brauchst du gar nicht mehr lernen.§05537§"))

            sTrait = Ty(mstrT_AUFBAUEND)
            LoadCharacterAdd(sTrait, mstrC_SHORTLY_OVERDUE & Ty("He, was ist los mit dir? Ich mache mir ja direkt Sorgen um dich, weil ich weiß, dass es eigentlich nicht deine Art ist, Sachen liegen zu lassen!§05539§"))
            LoadCharacterAdd(sTrait, mstrC_OVERDUE & Ty("Kopf hoch, die Welt wird schon nicht untergehen, wenn man mal ein bisschen hinterher ist.§05540§"))
            LoadCharacterAdd(sTrait, mstrC_RECENTLY_OVERDUE & Ty("Ich weiß, dass du jetzt viel lieber etwas anderes machen würdest, aber glaube mir, es tut dir gut, wenn du jetzt dranbleibst und durchhältst!§05541§"))
            LoadCharacterAdd(sTrait, mstrC_RECENTLY_OVERDUE & Ty("Hey, was ist los mit dir, wo warst du am [ND]? Ich habe auf dich gewartet! - Aber ich denke, das Versäumte können wir gemeinsam nachholen!§05542§"))
            LoadCharacterAdd(sTrait, mstrC_IN_TIME & "{HV > 5} " & Ty("Je mehr ich dich kennenlerne und deinen Arbeitsstil verfolge, um so mehr bin ich davon beeindruckt, dass du dich von irgendwelchen Schwierigkeiten nicht verunsichern lässt, sondern dabei bleibst!§05543§"))
            LoadCharacterAdd(sTrait, mstrC_TODAY & "{HV > 10} " & Ty("Unglaublich, was für ein Potenzial du hast! Nutze es weiter so, und du wirst dein Ziel erreichen!§05544§"))
            LoadCharacterAdd(sTrait, mstrC_TODAY & Ty("Mit dir macht das Lernen echt Spaß!§05545§"))
            LoadCharacterAdd(sTrait, mstrC_TODAY & Ty("Gut gemacht bisher, aus dir kann noch einmal was werden!§05546§"))
            LoadCharacterAdd(sTrait, mstrC_TODAY & "{HT < 10} {ÜT > 10} " & Ty("Du hast gute Aussichten!§05547§"))
            LoadCharacterAdd(sTrait, mstrC_TODAY & "{HL > 20} " & Ty("Echt stark, dass du bis hierher gekommen bist! Das schafft nicht jeder.§05548§"))
            LoadCharacterAdd(sTrait, mstrC_TODAY & "{HV > 10} " & Ty("So kontinuierlich wie du arbeitest, bin ich gespannt, was da noch alles herauskommt! Schade, dass ich nur ein Computer bin und dich nicht persönlich kennen lernen kann...!§05549§"))
            LoadCharacterAdd(sTrait, mstrC_TODAY & Ty("Du liegst gut im Zeitplan - weiter so!§05550§"))
            LoadCharacterAdd(sTrait, mstrC_IN_ADVANCE & "{HV > 5} " & Ty("Ich wollte dir schon seit einiger Zeit mal sagen, dass ich beeindruckt bin, wie viel in dir steckt!§05551§"))
            ' Tags are expanded before choices, so the inner [ZL] becomes a number first. After
            ' that, the first ']' after '[{' is the one closing the choice. With ZL 40 and HL 30
            ' the first branch is kept; otherwise the text after '|' is used.
            LoadCharacterAdd(sTrait, mstrC_IN_ADVANCE & Ty("Mein Plan sagt, dass wir heute bis [HP] Prozent lernen müssen - [{ZL > HL} die hast du aber schon in der Tasche|Du bist aber sogar schon bei [ZL] Prozent]! Das ist beeindruckend!§05552§"))
            ' No shared prefix here: this remark depends only on HL and EL, whatever the schedule
            ' state.
            LoadCharacterAdd(sTrait, "{HL < 5} {EL > 10} " & Ty("Weiter, [NA]! Wenn du erst einmal diese ersten Lektionen geschafft hast, sind die anderen für dich kein Problem!§05553§"))

            sTrait = Ty(mstrT_AUTORITAER)
            LoadCharacterAdd(sTrait, "{HV < 4} " & Ty("Ich werde jetzt für die nächste Zeit dein Tutor sein, und ich will gleich zu Beginn eines klarmachen: bei mir wird gelernt{{-}}.§05555§"))
            LoadCharacterAdd(sTrait, mstrC_SHORTLY_OVERDUE & Ty("Jetzt reiß dich aber heute mal ein bisschen zusammen, sonst schaffst du es nie, bis zum Ziel zu kommen.§05556§"))
            LoadCharacterAdd(sTrait, mstrC_OVERDUE & Ty("Ich weiß, du hasst mich. Aber du liegst zurück, und du musst da jetzt durch.§05557§"))
            LoadCharacterAdd(sTrait, mstrC_OVERDUE & Ty("Hier geblieben und nicht wieder aufgestanden, bis du bei [HP] Prozent bist! Mindestens.§05558§"))
            ' A choice group [{RV = 1} a|b] yields a when RV equals 1 and b otherwise.
            LoadCharacterAdd(sTrait, mstrC_RECENTLY_OVERDUE & Ty("Ich will keine Ausflüchte hören. Warum hast du [{RV = 1} das letzte Tutorium|die letzten Tutorien] geschwänzt?§05559§"))
            LoadCharacterAdd(sTrait, mstrC_RECENTLY_OVERDUE & Ty("Wo warst du am [ND]? Termine schwänzen gibt es bei mir nicht, dass das klar ist.§05560§"))
            LoadCharacterAdd(sTrait, mstrC_IN_TIME & Ty("Setz dich und lerne heute bis [HP] Prozent.§05561§"))
            LoadCharacterAdd(sTrait, mstrC_IN_ADVANCE & Ty("In nächster Zeit wünsche ich, dass du gründlich lernst und nicht flüchtig.§05562§"))

            sTrait = Ty(mstrT_BELEHREND)
            ' Two texts joined with a space form a single remark and are always shown together.
            LoadCharacterAdd(sTrait, mstrC_SHORTLY_OVERDUE & Ty("Ich bin es immerhin, der Pädagogik studiert hat, und was ich dir jetzt sage, ist dementsprechend qualifiziert:§05564§") & " " & Ty("So wie du lernst, wirst du es nie schaffen, mit diesem Trainingsprogramm durchzukommen. Und dafür hast du jetzt dein Geld ausgegeben!§05565§"))
            LoadCharacterAdd(sTrait, mstrC_SHORTLY_OVERDUE & Ty("Es ist psychologisch bewiesen, dass sich dein schlechtes Arbeitsverhalten, das du hier zeigst, auch in anderen Bereichen negativ auswirkt.§05566§"))
            LoadCharacterAdd(sTrait, mstrC_OVERDUE & Ty("Geh hin zur Ameise, du Fauler, sieh an ihr Tun und lerne von ihr!!§05567§"))
            LoadCharacterAdd(sTrait, mstrC_OVERDUE & Ty("Jetzt setz dich hin und hol deinen Stand auf. Du weißt, dass ich das nur sage, weil ich es gut mit dir meine.§05568§"))
            LoadCharacterAdd(sTrait, mstrC_RECENTLY_OVERDUE & Ty("Tja, ich hätte dir gleich sagen können, dass es mit dir nicht klappt, den Terminkalender einzuhalten, den wir gemeinsam gemacht haben.§05569§"))
            LoadCharacterAdd(sTrait, mstrC_IN_TIME & Ty("Siehste mal, mein Zeitplan ist eine gute Hilfestellung.§05570§"))
            LoadCharacterAdd(sTrait, mstrC_TODAY & Ty("Wer immer am Ball bleibt wie du, wird am Ende erreichen, was er sich vorgenommen hat.§05571§"))
            LoadCharacterAdd(sTrait, mstrC_IN_TIME & "{ÜV > 5} " & Ty("Es ist gut, dass du im Zeitplan bist, denn sonst würdest du sicher am Ende des Tutoriums Probleme kriegen.§05572§"))
            LoadCharacterAdd(sTrait, mstrC_IN_ADVANCE & Ty("Beim Lernen geht es nicht nur um den Lernstoff, sondern gleichzeitig immer um das Lernen selbst. Daher ist es wichtig, sich ein kontinuierliches Arbeitsverhalten anzugewöhnen.§05573§") & " " & Ty("Wer bei [HL] Prozent ist, obwohl er erst bis [HP] Prozent gekommen sein müsste, zeigt damit nur, dass er flüchtig gelernt{{-}} hat.§05574§"))

            sTrait = Ty(mstrT_BELEIDIGT)
            LoadCharacterAdd(sTrait, mstrC_SHORTLY_OVERDUE & Ty("Man kann sich an den Zeitplan halten und so lernen, wie es der Tutor rät ... muss man aber nicht...§05576§"))
            LoadCharacterAdd(sTrait, mstrC_OVERDUE & Ty("[NA]. Du bist seit dem [ND] im Rückstand. Bei anderen Dingen gibst du dir wenigstens Mühe. Aber gut, mit mir kannst du es ja machen. Ich bin ja nur dein Computer, sagst du dir.§05577§"))
            ' SU is not in mstrCHECK_VAR_NAME. InStr then returns 0 and (0 - 1) \ 3 truncates to
            ' 0, so this condition reads slot 0.
            LoadCharacterAdd(sTrait, "{HD > ND} {SU > 2} " & Ty("Langsam macht es aber auch keinen Spaß mehr, von dir sitzen gelassen zu werden.§05578§"))
            LoadCharacterAdd(sTrait, mstrC_IN_TIME & "{HV > 5} " & Ty("Sag mal, so besonders viel bedeuten ich und mein Tutorium dir nicht, oder? Gut, du tust einigermaßen deine Aufgaben, aber sehr begeistert wirkt das nicht auf mich.§05579§"))

            sTrait = Ty(mstrT_BITTER)
            LoadCharacterAdd(sTrait, mstrC_SHORTLY_OVERDUE & Ty("Selbst schuld, dass du hinterherhinkst.§05581§"))
            LoadCharacterAdd(sTrait, mstrC_OVERDUE & Ty("Oh, da kommt ja wieder unser lieber Schüler. Haben wir denn heute gut geschlafen, um uns ganz dem Lernen widmen zu können?§05582§"))
            LoadCharacterAdd(sTrait, mstrC_RECENTLY_OVERDUE & Ty("Da bist du also wieder, [NA]. Ich habe seit dem [ZD] vergeblich auf dich gewartet - [ST] [{ST > 1} Tage|Tag]! Aber gut - ich merke schon, dass es dir nicht so wichtig ist.§05583§"))
            LoadCharacterAdd(sTrait, mstrC_RECENTLY_OVERDUE & Ty("Aber natürlich verstehe ich, dass du letztes Mal nicht zum Lernen gekommen bist. Haben wir nicht alle so schrecklich viel zu tun?§05584§"))
            LoadCharacterAdd(sTrait, mstrC_IN_TIME & Ty("Gerade noch im Plan.§05585§"))

            sTrait = Ty(mstrT_ENTMUTIGEND)
            LoadCharacterAdd(sTrait, mstrC_OVERDUE & Ty("So wie du lernst, bringst du es zu nichts.§05587§"))
            LoadCharacterAdd(sTrait, mstrC_OVERDUE & Ty("Wenn ich du wäre, würde ich mich heute besser gleich wieder schlafen legen.§05588§"))
            LoadCharacterAdd(sTrait, mstrC_OVERDUE & Ty("Ich bin ja wirklich immer bemüht, die positive Seite an meinen Schülern zu sehen; aber bei dir, [NA], fällt mir da so gut wie gar nichts ein.§05589§"))
            LoadCharacterAdd(sTrait, mstrC_IN_TIME & Ty("Für deine bisherigen Maßstäbe bist du im Plan - aber wir wollen mal nicht davon reden, was andere leisten.§05590§"))
            LoadCharacterAdd(sTrait, mstrC_IN_TIME & "{HV > 5} " & Ty("Es reicht ja gerade noch, aber normalerweise kommt an der Stelle die Formkrise.§05591§"))
            LoadCharacterAdd(sTrait, mstrC_TODAY & Ty("Guter Durchschnitt, [NA]!§05592§"))
            LoadCharacterAdd(sTrait, mstrC_TODAY & Ty("Nett.§05593§"))
            LoadCharacterAdd(sTrait, mstrC_TODAY & Ty("Ganz nett.§05594§"))
            LoadCharacterAdd(sTrait, mstrC_TODAY & Ty("Mhm.§05595§"))
            LoadCharacterAdd(sTrait, mstrC_TODAY & Ty("War ja ein netter und ehrlicher Versuch bisher. Aber ich glaube nicht, dass du eine wirkliche Sprachbegabung hast.§05596§"))

            sTrait = Ty(mstrT_FIES)
            LoadCharacterAdd(sTrait, mstrC_RECENTLY_OVERDUE & Ty("Wenn du heute nicht endlich lernst, lösche ich alle V+dateien! Du hättest schon [{RT > 1} vor [RT] Tagen|gestern] viel weiter sein müssen!§05598§"))
            LoadCharacterAdd(sTrait, mstrC_IN_ADVANCE & Ty("Mir scheint so, dass dich das Tutorium etwas unterfordert. Aber mir wird schon noch etwas einfallen, um dir das Lernen zu erschweren.§05599§"))

            sTrait = Ty(mstrT_FLEHENTLICH)
            LoadCharacterAdd(sTrait, mstrC_SHORTLY_OVERDUE & Ty("Bitte, [NA], bitte, bitte, nimm dir heute etwas mehr Zeit für [TU]! Du weißt doch, wie wichtig es für dich ist, und du hast nur noch [ÜT] [{ÜT <> 1} Tage|Tag] Zeit!§05601§"))
            LoadCharacterAdd(sTrait, mstrC_RECENTLY_OVERDUE & Ty("Bitte, [NA], mach weiter mit [TU]! Wenn du es schon nicht für dich tust, dann tu es wenigstens für mich - ich bitte dich nur: Lern weiter, halte durch!§05602§"))
            LoadCharacterAdd(sTrait, mstrC_TODAY & Ty("Ach, könntest du das bitte noch weiter so machen? Ich habe so wenige gute Schüler.§05603§"))
            LoadCharacterAdd(sTrait, "{HD >= ND} " & Ty("Mach weiter, bitte! Es geht um deine Zukunft.§05604§"))

            sTrait = Ty(mstrT_FÖRMLICH)
            ' Remarks without any condition group qualify whenever the trait is enabled for a
            ' tutorial.
            LoadCharacterAdd(sTrait, Ty("Ich begrüße Sie herzlich am Bildschirm und freue mich, dass Sie wieder am Trainingsprogramm teilnehmen.§05606§"))
            LoadCharacterAdd(sTrait, Ty("Für Ihr heutiges Lernen wünsche ich Ihnen eine gute Konzentration und geistige Aufnahmefähigkeit.§05607§"))
            LoadCharacterAdd(sTrait, mstrC_OVERDUE & Ty("Sehr geehrte(r) [NA], hiermit weise ich Sie darauf hin, dass Ihre Arbeitsgeschwindigkeit dem vorgegebenen Zeitplan nicht entspricht.§05608§"))
            LoadCharacterAdd(sTrait, mstrC_IN_TIME & Ty("Ich möchte Sie höflich ersuchen, auch heute wieder Ihren in der Vergangenheit gesetzten Zielen und Aufgaben nachzukommen und am heutigen Tage bis [HP] Prozent zu lernen.§05609§"))
            LoadCharacterAdd(sTrait, mstrC_IN_TIME & Ty("Sehr geehrte(r) [NA], hiermit möchte ich lobend erwähnen, dass Sie dem Zeitplan des Tutoriums Rechnung tragen.§05610§"))
            LoadCharacterAdd(sTrait, mstrC_IN_TIME & Ty("Sehr geehrte(r) [NA], hiermit bestätige ich Ihnen, dass Ihre Arbeitsintensität dem Plan angemessen ist.§05611§"))
            LoadCharacterAdd(sTrait, mstrC_IN_ADVANCE & Ty("Sehr geehrte(r) [NA], es ist mir eine vorzügliche Ehre, Ihnen mitteilen zu können, dass Sie sich in Ihrer Arbeit durch besonderen Fleiß auszeichnen.§05612§"))

            sTrait = Ty(mstrT_FREUNDLICH)
            LoadCharacterAdd(sTrait, mstrC_OVERDUE & Ty("Du bist etwas im Rückstand, aber halb so wild: Koch dir erst einmal einen Kaffee, und dann geht's ran!§05614§"))
            LoadCharacterAdd(sTrait, mstrC_RECENTLY_OVERDUE & Ty("Sicherlich war es nicht beabsichtigt, dass du zwischendurch nicht lernen konntest; darum machen wir jetzt einfach da weiter, wo wir das letzte Mal aufgehört haben.§05615§"))
            LoadCharacterAdd(sTrait, mstrC_IN_TIME & Ty("[NA], ich freue mich festzustellen, dass du mit angemessenem Fleiß arbeitest.§05616§"))
            LoadCharacterAdd(sTrait, mstrC_IN_TIME & Ty("Du bist gut im Zeitplan - weiter so!§05617§"))
            LoadCharacterAdd(sTrait, mstrC_TODAY & Ty("Weiter so, [NA]!§05618§"))

            sTrait = Ty(mstrT_GENERVT)
            LoadCharacterAdd(sTrait, Ty("Mach schnell mit deiner Lektion, ich muss heute noch etwas Sinnvolles tun.§05620§"))
            LoadCharacterAdd(sTrait, mstrC_SHORTLY_OVERDUE & Ty("Jetzt mach mal hinne, [NA]!§05621§"))
            LoadCharacterAdd(sTrait, mstrC_OVERDUE & Ty("Meine Güte, [NA], jetzt streng dich doch mal an!§05622§"))
            LoadCharacterAdd(sTrait, mstrC_OVERDUE & Ty("Komm, [NA], lass mich einfach in Ruhe mit deinen Entschuldigungen, dass du nicht im Zeitplan bist. Setz dich einfach hin und fang an zu lernen und lass mich in Frieden.§05623§"))
            LoadCharacterAdd(sTrait, mstrC_OVERDUE & Ty("Ach, [NA], ich habe keine Kraft mehr, mir deine ewigen Klagen und Entschuldigungen anhören zu müssen, dass du deine Aufgaben nicht schaffst.§05624§") & " " & Ty("Wir haben alle viel zu tun und lassen uns trotzdem nicht so gehen.§05625§"))
            LoadCharacterAdd(sTrait, mstrC_RECENTLY_OVERDUE & Ty("Wahrscheinlich fandest du es [{RV = 1} am [RD]|die letzten Male] auch noch besonders witzig, deinen Tutor sitzen zu lassen.§05626§"))
            LoadCharacterAdd(sTrait, mstrC_IN_TIME & Ty("Gut, aber könnte besser sein.§05627§"))
            LoadCharacterAdd(sTrait, mstrC_IN_ADVANCE & Ty("Du schon wieder? Dich hatten wir doch erst! Jetzt mach mal Pause!§05628§"))

            sTrait = Ty(mstrT_HUMORVOLL)
            LoadCharacterAdd(sTrait, mstrC_RECENTLY_OVERDUE & Ty("'Den Seinen gibt es der Herr im Schlaf' ... du hast nicht gut geschlafen in der letzten Zeit, oder?§05630§"))
            LoadCharacterAdd(sTrait, mstrC_IN_TIME & Ty("Deine Zeiteinteilung ist so scharf wie ein Rasiermesser.§05631§"))
            LoadCharacterAdd(sTrait, mstrC_IN_TIME & Ty("Guten Tag! Wil wollen heute die [HP] Plozent elleichen! Elfolgleiches Lelnen!§05632§"))

            sTrait = Ty(mstrT_IRONISCH)
            LoadCharacterAdd(sTrait, mstrC_OVERDUE & Ty("Pass bloß auf, dass du nicht zu viel lernst, [NA]!§05634§"))
            LoadCharacterAdd(sTrait, mstrC_RECENTLY_OVERDUE & Ty("Herzlich willkommen! Am Bildschirm begrüßen wir [NA]. Wir gratulieren Ihnen zu Ihrer Entscheidung, sich wieder an Ihr Trainingsprogramm zu setzen.§05635§"))
            LoadCharacterAdd(sTrait, mstrC_IN_TIME & Ty("Schön, du bist pünktlich; vielleicht solltest du darüber nachdenken, ob du die Begabung zu einer Werksirene hast.§05636§"))

            sTrait = Ty(mstrT_NACHTRAGEND)
            LoadCharacterAdd(sTrait, mstrC_OVERDUE & Ty("Nein, ich bin nicht sauer, dass du jetzt erst bei [HL]% bist und noch bis [HP]% kommen musst. Kein Stück bin ich sauer, wirklich nicht! Es macht mir nichts aus, ob du lernst oder nicht.§05638§"))
            LoadCharacterAdd(sTrait, mstrC_RECENTLY_OVERDUE & Ty("Freut mich, dass du auch mal wieder eingeschaltet hast.§05639§"))
            LoadCharacterAdd(sTrait, "{HD >= ND} " & Ty("Ich hatte mich auf gute Zusammenarbeit mit dir gefreut; aber du tust ja doch immer nur das Allernötigste.§05640§"))


            sTrait = Ty(mstrT_NÜCHTERN)
            LoadCharacterAdd(sTrait, Ty("Guten Tag, [NA].§05642§"))
            ' HT and HL are not date slots, so they print as whole numbers, or with two decimals
            ' when fractional.
            LoadCharacterAdd(sTrait, Ty("[HT]. Tag, [HL]%.§05643§"))
            LoadCharacterAdd(sTrait, mstrC_OVERDUE & Ty("[GP] Prozent Rückstand.§05644§"))
            LoadCharacterAdd(sTrait, mstrC_IN_TIME & Ty("Es reicht.§05645§"))
            LoadCharacterAdd(sTrait, mstrC_IN_ADVANCE & Ty("Es reicht, mach mal 'ne Pause.§05646§"))
            LoadCharacterAdd(sTrait, mstrC_IN_ADVANCE & "{HV < 7} " & Ty("Wer mit viel Elan anfängt, lässt erfahrungsgemäß ebenso schnell wieder nach.§05647§"))

            sTrait = Ty(mstrT_PANISCH)
            LoadCharacterAdd(sTrait, mstrC_SHORTLY_OVERDUE & "{HD < ED} " & Ty("[NA]! Nur noch [ÜT] [{ÜT <> 1} Tage|Tag] bis zum [ED]!§05649§"))
            LoadCharacterAdd(sTrait, mstrC_OVERDUE & "{HT > 7} {ÜT < 15} {ÜT > 0} " & Ty("Ist dir eigentlich klar, dass du [{ÜT > 1} in [ÜT] Tagen|morgen] mit dem Tutorium fertig sein musst? Glaubst du, das schaffst du bis dahin?§05650§"))
            LoadCharacterAdd(sTrait, mstrC_OVERDUE & "{GP > 1} " & Ty("Du hast schon [GP] Prozent Rückstand! Wie willst du das bloß schaffen?§05651§"))
            LoadCharacterAdd(sTrait, mstrC_IN_TIME & Ty("Solange du nicht abbaust, könnte es gerade noch reichen.§05652§"))

            sTrait = Ty(mstrT_SARKASTISCH)
            LoadCharacterAdd(sTrait, mstrC_OVERDUE & Ty("Pah! Du bist ja wirklich ganz toll, so wie du die Ziele verfolgst, die du dir gesetzt hast.§05654§"))
            LoadCharacterAdd(sTrait, mstrC_OVERDUE & Ty("Gut, wenn du dir von deinem Leben nicht mehr erwartest...§05655§"))
            LoadCharacterAdd(sTrait, mstrC_OVERDUE & Ty("Manche Menschen schaffen es, die Ziele zu erreichen, die sie sich vorgenommen haben - und manche versagen, im Großen wie im Kleinen.§05656§"))
            LoadCharacterAdd(sTrait, mstrC_IN_TIME & Ty("Es gibt Leute, die in ihrem ganzen Leben nichts machen als gerade das zu erfüllen, was sie müssen.§05657§"))
            LoadCharacterAdd(sTrait, mstrC_TODAY & Ty("Wenn du so weitermachst, bestehen gute Aussichten, dass selbst du noch etwas in deinen Kopf 'reinkriegst.§05658§"))

            sTrait = Ty(mstrT_SPIESSIG)
            LoadCharacterAdd(sTrait, Ty("Guten Tag, [NA]. Heute ist der [HT]. Tag des Tutoriums. Vergiss nicht: Du lernst nicht für mich, sondern für dein Leben.§05660§"))
            LoadCharacterAdd(sTrait, mstrC_TODAY & Ty("Sie sind im Plan - was ja auch von einem anständigen Menschen zu erwarten ist.§05661§"))
            LoadCharacterAdd(sTrait, mstrC_IN_TIME & Ty("Sie entsprechen dem Zeitplan. Ich erwarte Sie wieder zum nächsten Termin. Pünktlich.§05662§"))

            sTrait = Ty(mstrT_SPOETTISCH)
            LoadCharacterAdd(sTrait, mstrC_OVERDUE & Ty("Wenn alle so arbeiten würden wie du, würde es schon morgen keine Sprachbarrieren mehr geben auf dieser Welt.§05664§"))
            LoadCharacterAdd(sTrait, mstrC_RECENTLY_OVERDUE & Ty("Ach, sieh mal an! - Auch [NA] beehrt uns mal wieder!§05665§"))

            sTrait = Ty(mstrT_UEBERFREUNDLICH)
            LoadCharacterAdd(sTrait, Ty("Hallo und herzlich willkommen, [NA]! Ich freue mich ganz außerordentlich, dich wiederzusehen!§05667§"))
            LoadCharacterAdd(sTrait, mstrC_IN_TIME & Ty("Exzellent. Du entsprichst aber im Genauesten dem Zeitplan, [NA].§05668§"))

            sTrait = Ty(mstrT_ZYNISCH)
            LoadCharacterAdd(sTrait, mstrC_OVERDUE & "{ÜT < 10} {ET > 30} " & Ty("Wenn du Schwierigkeiten hast, den Zeitplan des Tutoriums einzuhalten, weil die V+n{{vocabulary}} dir zu schwer sind, würde ich dir raten, noch einmal ganz von vorne zu lernen.§05670§"))

        Catch ex As Exception
            ' Clearing both counts leaves CheckCalendar with no traits to loop over after a failed
            ' build.
            mintNTrait = 0
            mintNRemark = 0
            ErrorMsg(genuErrorLevel.High, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Appends one remark under the given trait. If the latest trait has the same caption, its
    ''' range is extended to the new index; otherwise a new trait starts with first and last index
    ''' both at that index. Example: three calls for trait A and then one for B give A the range
    ''' 1..3 and B the range 4..4.
    ''' </summary>
    Private Shared Sub LoadCharacterAdd(ByVal vstrITrait As String, ByVal vstrIRemark As String)
        mintNRemark = mintNRemark + 1
        ' Only the latest trait is compared, so a caption reused after another trait has started
        ' creates a second trait with the same name.
        If mintNTrait > 0 AndAlso mTrait(mintNTrait).mstrCaption = vstrITrait Then
            mTrait(mintNTrait).mintRemarkMax = mintNRemark
        Else
            mintNTrait = mintNTrait + 1
            ' Grows ten slots beyond the needed one, so not every new trait costs a ReDim
            ' Preserve.
            If mintNTrait > mintMTrait Then
                mintMTrait = mintNTrait + 10
                ReDim Preserve mTrait(mintMTrait)
            End If
            mTrait(mintNTrait) = New clsTutorTrait(vstrITrait, mintNRemark, mintNRemark)
        End If
        mstrRemark(mintNRemark) = vstrIRemark
    End Sub

    ''' <summary>
    ''' Default preferences: five unit sizes from 80 down to 15 at indices 1 to 5, and five
    ''' strictness levels from mildest to strictest.
    ''' </summary>
    Friend Shared Sub SetPrefs()

        mintNUnitSize = 5
        ReDim mintUnitSize(mintNUnitSize)
        mintUnitSize(1) = 80
        mintUnitSize(2) = 50
        mintUnitSize(3) = 30
        mintUnitSize(4) = 20
        mintUnitSize(5) = 15

        ' Restarting the count makes SetPrefsAddStrict overwrite from index 1. An array left over
        ' from an earlier load is reused and only enlarged when needed.
        mintNStrict = 0
        ' Arguments go straight to the clsTutorStrict constructor in this order: caption, Accept
        ' value, then the RefuseMin0/RefuseMax0 and RefuseMin1/RefuseMax1 pairs.
        SetPrefsAddStrict("Völlig harmlos", 75, 0, 20, 0, 10)
        SetPrefsAddStrict("Eher nett", 80, 0, 40, 0, 20)
        SetPrefsAddStrict("Mittel", 85, 0, 60, 0, 30)
        SetPrefsAddStrict("Anspruchsvoll", 90, 0, 80, 0, 40)
        SetPrefsAddStrict("Sehr streng", 95, 0, 100, 0, 50)

    End Sub

    Private Shared Sub SetPrefsAddStrict(ByVal vstrCaption As String, ByVal vshoAccept As Short, ByVal vintRefuseMin0 As Integer, ByVal vintRefuseMax0 As Integer, ByVal vintRefuseMin1 As Integer, ByVal vintRefuseMax1 As Integer)

        'a new configuration is added. All parameters are its new properties.

        mintNStrict = mintNStrict + 1
        ' Grows by exactly one slot when the count passes the upper bound. The OrElse check
        ' handles Nothing on the very first call before UBound is reached.
        If mStrict Is Nothing OrElse mintNStrict > UBound(mStrict) Then
            ReDim Preserve mStrict(mintNStrict)
        End If
        mStrict(mintNStrict) = New clsTutorStrict(vstrCaption, vshoAccept, vintRefuseMin0, vintRefuseMax0, vintRefuseMin1, vintRefuseMax1)

    End Sub

    ''' <summary>
    ''' Reads a sequential-file layout in this order: one skipped value, a version, five unit sizes,
    ''' a strictness count, and then each level, which reads its own fields from the open file
    ''' number. The unit-size count is fixed at five in a local variable.
    ''' </summary>
    Private Shared Sub LoadVT2(ByVal vstrPathFile As String)

        Dim s As String = ""

        Dim intFile As Integer
        Try
            '...io
            intFile = FreeFile()
            ' LockWrite keeps other processes from writing while the file is read.
            FileOpen(intFile, vstrPathFile, OpenMode.Input, OpenAccess.Default, OpenShare.LockWrite)

            Dim intVersion As Integer
            Dim intSkip As Integer

            Input(intFile, intSkip)
            Input(intFile, intVersion)
            Dim i As Integer
            Dim intNUnitSize As Integer
            intNUnitSize = 5
            ReDim mintUnitSize(intNUnitSize)
            For i = 1 To intNUnitSize
                Input(intFile, mintUnitSize(i))
            Next i

            Input(intFile, mintNStrict)
            ReDim mStrict(mintNStrict)
            For i = 1 To mintNStrict
                mStrict(i) = New clsTutorStrict(intFile)
            Next i

        Catch ex As Exception

            ErrorMsg(genuErrorLevel.High, ex, vstrPathFile, "")

        Finally

            ' Runs after success and failure alike and closes the number taken from FreeFile.
            FileClose(intFile)

        End Try

    End Sub

    ''' <summary>
    ''' Writes the preference file line by line in exactly the order Load reads it: two header
    ''' values, the unit-size count and the sizes, then the strictness count followed by each
    ''' level's own lines from clsTutorStrict.Save.
    ''' </summary>
    Friend Shared Sub Save(ByVal vFile As clsFile)

        Dim sw As IO.StreamWriter = Nothing
        Dim fs As IO.FileStream = Nothing
        Try
            '...io
            vFile.CreateDirectory()

            ' FileMode.Create truncates an existing file, and FileShare.None keeps others out
            ' while writing.
            fs = New IO.FileStream(vFile.PathFile, IO.FileMode.Create, IO.FileAccess.Write, IO.FileShare.None)
            sw = New IO.StreamWriter(fs, gencIO)

            Dim i As Integer
            ' Load reads the first line as the format version and refuses files whose value
            ' exceeds 40050. It reads the second line but does not test it.
            sw.WriteLine(DataStr(30000))
            sw.WriteLine(DataStr(40050))

            sw.WriteLine(DataStr(mintNUnitSize))
            For i = 1 To mintNUnitSize
                sw.WriteLine(DataStr(mintUnitSize(i)))
            Next i

            sw.WriteLine(DataStr(mintNStrict))
            For i = 1 To mintNStrict
                mStrict(i).Save(sw)
            Next i

        Catch ex As Exception
            ErrorMsg(genuErrorLevel.High, ex, vFile.PathFile, "")
        Finally
            ' Closes writer and stream even after an exception.
            SecureClose(sw, fs)
        End Try

    End Sub

    ''' <summary>
    ''' Resolves the tutor preference file for the given user from the install info and delegates to
    ''' the shared Load; the returned status is ignored.
    ''' </summary>
    Friend Sub Load(ByVal vInstallInfo As clsInstallInfo, ByVal vblnSetPrefsIfNotFound As Boolean,
  Optional ByVal vUser As clsUser = Nothing)
        Load(vInstallInfo.meintVersion, vblnSetPrefsIfNotFound, vInstallInfo.File(clsFile.menuType.Tutor, vUser))
    End Sub

    ''' <summary>
    ''' Returns 0 only when the whole file was parsed. It returns -1 for V1 or V2, for a missing
    ''' file when defaults were requested (after SetPrefs has run), for a too-new version and for
    ''' any read error. Shared fields are assigned as they are read, so a failure part way through
    ''' leaves the earlier fields already replaced.
    ''' </summary>
    Friend Shared Function Load(ByVal veintVersion As genuVersion, ByVal vblnSetPrefsIfNotFound As Boolean, ByVal vFile As clsFile) As Integer

        Const mintCURRENT_OPT_VERSION As Integer = 40050


        Dim lngReturnError As Integer = -1

        ' V1 and V2 are rejected before any file access.
        Select Case veintVersion
            Case genuVersion.V1, genuVersion.V2
                UnexpectedCase("")
                Return lngReturnError
        End Select

        Dim sr As IO.StreamReader = Nothing
        ' And evaluates both sides. When the flag is off and vFile.Found is False, the code still
        ' tries to open the path; a failure there is reported by the Catch and -1 is returned.
        If vblnSetPrefsIfNotFound And Not vFile.Found Then
            SetPrefs()
            Return lngReturnError
        End If
        Dim fs As IO.FileStream = Nothing
        Try
            '-io
            fs = New IO.FileStream(vFile.PathFile, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
            sr = New IO.StreamReader(fs, gencIO)

            Dim intVersion As Integer
            intVersion = DataInt(sr.ReadLine, 0)
            Dim intSubversion As Integer
            intSubversion = DataInt(sr.ReadLine, 0)

            ' Example: a file written by Save starts with 30000, which is not above 40050, so it
            ' is accepted; a first line of 50000 is refused.
            If mintCURRENT_OPT_VERSION < intVersion Then
                VersionError(vFile.PathFile, intVersion)
                Return lngReturnError
            End If

            Dim i As Integer

            ' The count comes from the file, so mintUnitSize is sized to whatever the file holds;
            ' DataInt gets 0 as its fallback for each line.
            mintNUnitSize = DataInt(sr.ReadLine, 0)
            ReDim mintUnitSize(mintNUnitSize)
            For i = 1 To mintNUnitSize
                mintUnitSize(i) = DataInt(sr.ReadLine, 0)
            Next i

            mintNStrict = DataInt(sr.ReadLine, 0)
            ReDim mStrict(mintNStrict)
            For i = 1 To mintNStrict
                ' Each level reads its own lines from the same reader. The reader's position
                ' therefore depends on clsTutorStrict consuming exactly what its Save wrote.
                mStrict(i) = New clsTutorStrict(veintVersion, sr)
            Next i

            ' Reached only after every read has succeeded.
            lngReturnError = 0

        Catch ex As Exception

            ErrorMsg(genuErrorLevel.High, ex, vFile.PathFile, "")

        Finally
            SecureClose(sr, fs)

        End Try

        Return lngReturnError

    End Function

    ''' <summary>
    ''' Lists the strictness captions in index order (list item 0 is level 1), translated for the
    ''' interface, then passes mintNStrict \ 2 to SetCbo; with five levels that value is 2.
    ''' </summary>
    Friend Shared Sub CboStrictFill(ByVal cbo As System.Windows.Forms.ComboBox)

        Dim i As Integer
        cbo.Items.Clear()
        For i = 1 To mintNStrict
            cbo.Items.Add(gUserInterface.Translate(mStrict(i).mstrCaption,
                                                   clsUserInterface.menuTranslationType.clsTutorStrict_mstrCaption))
        Next i
        SetCbo(cbo, mintNStrict \ 2)

    End Sub
    ''' <summary>
    ''' The five '#'-separated labels run from very large to very small, matching the default sizes
    ''' 80 down to 15; 2 is passed to CboFill.
    ''' </summary>
    Friend Shared Sub CboUnitSizeFill(ByVal cbo As System.Windows.Forms.ComboBox)

        CboFill(cbo, Ty("Sehr groß#Groß#Mittel#Klein#Sehr klein§05671§"), 2)

    End Sub
    ''' <summary>
    ''' Builds one mBlink entry for every tutorial file in the folder that has a tutorial-data file,
    ''' is active and has a positive DayCount. When the tutorial's value calculation succeeds, the
    ''' entry also gets a remark. An empty path exits before anything is reset, so earlier entries
    ''' and counts stay as they were. The Finally resets the cursor, also after Exit Sub, and errors
    ''' are reported only at developer level.
    ''' </summary>
    Friend Sub CheckCalendar(ByVal vstrUserPathTrain As String, ByVal vstrUserName As String)

        Dim intRemark As Integer, intCondChecked As Integer
        Dim intNRemark As Integer, intMRemark As Integer
        Dim strRemark() As String = Nothing

        Dim dtmNow As Date

        Dim strTagValue As String

        Dim strRemarkFMT As String


        Dim strTutStr As String, strRemarkCond As String, strRemarkNonCond As String, strCond As String, strNonCond As String

        Dim intTrait As Integer

        Dim strFolder As String, strFile As String, strCheckFile As String = ""
        Dim avarFile() As String
        Dim vFileTU As clsVFUserOpt
        Dim uTutorial As clsTutorial

        Dim strTTFileHDName As String

        Try

            If vstrUserPathTrain = "" Then Exit Sub

            dtmNow = Now

            mintNBlink = 0
            mintNCurRemark = 0

            strFolder = vstrUserPathTrain
            ' With no file list, the timer is set from the count that was just reset to 0, which
            ' switches it off.
            avarFile = SecureGetFiles(strFolder, WithSuffix("*", gstrSUFFIX_TO(genuVersion.V5)))
            If avarFile Is Nothing Then
                gfrmFrame.tmrBlink.Enabled = (mintNBlink > 0)
                Exit Sub
            End If

            For Each strCheckFile In avarFile
                ' The hourglass appears only once the scan has run for more than a second since
                ' dtmNow.
                If Now.Subtract(dtmNow).TotalSeconds > 1 Then
                    MousePointerHourglass()
                End If
                strFile = FileOf(strCheckFile)
                '-io
                strTTFileHDName = ChangeSuffix(strCheckFile, gstrSUFFIX_TO(genuVersion.V5), gstrSUFFIX_TT(genuVersion.V5))
                If Not FileExists(strTTFileHDName) Then Continue For
                vFileTU = New clsVFUserOpt()
                uTutorial = New clsTutorial(Nothing, mintNTrait, Nothing)
                uTutorial.Load(genuVersion.V5, strTTFileHDName)
                vFileTU.Load(genuVersion.V5, strCheckFile)

                ' Or evaluates both sides. An inactive tutorial or a DayCount of 0 or less skips
                ' the file before any entry is made.
                If Not vFileTU.mblnTutActive Or uTutorial.DayCount <= 0 Then
                    Continue For
                End If

                ' The entry is added before the values are calculated. A tutorial whose
                ' calculation fails therefore keeps an entry with an empty remark, and that entry
                ' still enables the blink timer.
                mintNBlink = mintNBlink + 1
                If mintNBlink > mintMBlink Then
                    mintMBlink = mintNBlink
                    ReDim Preserve mBlink(mintMBlink)
                End If
                mBlink(mintNBlink) = New clsTutorBlink(vFileTU.mstrFolder, NoSuffixVTCur(vFileTU.mstrFile), 0, "")

                ' Fills msngCheckValue for this tutorial and sets the entry's intensity; on False
                ' no remark is built for it.
                If Not uTutorial.CheckCalendarCalcVar(msngCheckValue, mBlink(mintNBlink).mshoIntensity) Then Continue For

                strTutStr = ""
                strRemarkFMT = ""

                intNRemark = 0
                ' Collects every remark of each enabled trait whose leading conditions all hold.
                ' strRemark and its capacity persist between files; only intNRemark starts again
                ' at 0.
                For intTrait = 1 To mintNTrait
                    If Not uTutorial.TraitOn(intTrait) Then Continue For
                    For intRemark = mTrait(intTrait).mintRemarkMin To mTrait(intTrait).mintRemarkMax
                        strTutStr = mstrRemark(intRemark)

                        'Check conditions:
                        Do While Left(strTutStr, 1) = "{"
                            ' Strips one leading group per pass. Example: '{HD > ND} {ND > 0}
                            ' Text' gives strCond 'HD > ND' and continues at Len(strCond) + 4,
                            ' which yields '{ND > 0} Text'; this skips both braces and exactly one
                            ' space. The first group that fails empties the remark.
                            strCond = Mid(strTutStr, 2, InStr(strTutStr, "}") - 2)
                            strTutStr = Mid(strTutStr, Len(strCond) + 4)
                            If Not CheckCalendarCond(strCond) Then
                                strTutStr = ""
                                Exit Do
                            End If
                        Loop

                        ' A remark that failed a condition, or is empty once its conditions are
                        ' removed, is not collected.
                        If strTutStr = "" Then
                            Continue For
                        End If

                        intNRemark = intNRemark + 1
                        ' Grows fifty slots beyond the count.
                        If intNRemark > intMRemark Then
                            intMRemark = intNRemark + 50
                            ReDim Preserve strRemark(intMRemark)
                        End If

                        strRemark(intNRemark) = strTutStr

                    Next intRemark
                Next intTrait

                ' With no candidates, strTutStr is already empty here: it was cleared before the
                ' loops or by a failed condition. In that case nothing is stored for this
                ' tutorial.
                If intNRemark > 0 Then
                    strTutStr = strRemark(RndInt(1, intNRemark))
                End If

                intCondChecked = 0

                Do
                    ' Replaces plain two-letter tags. A '[' counts as a tag only when
                    ' StrContainsAt finds ']' three characters further on, so '[NA]' qualifies
                    ' while '[{' choices are left for the next loop. Example: 'bis [HP] Prozent'
                    ' with HP 40 becomes 'bis 40 Prozent'.
                    intCondChecked = InStr(intCondChecked + 1, strTutStr, "[")
                    If intCondChecked = 0 Then Exit Do

                    If StrContainsAt(strTutStr, intCondChecked + 3, "]", True, 0) Then
                        strTagValue = CheckCalendarResolveTag(Mid(strTutStr, intCondChecked + 1, 2), vstrUserName, strFile)
                        strTutStr = Left(strTutStr, intCondChecked - 1) & strTagValue & Mid(strTutStr, intCondChecked + 4)
                    End If
                Loop

                'IfXXXElse:

                intCondChecked = 0

                Do
                    ' Resolves [{cond} yes|no] choices once tags are expanded. The condition runs
                    ' up to the first '}', and the branch text starts one space after it and ends
                    ' at the next ']'. Without a '|' the no-branch is empty. Example: '[{ST > 1}
                    ' Tage|Tag]' becomes 'Tage' with ST 3 and 'Tag' with ST 1.
                    intCondChecked = InStr(intCondChecked + 1, strTutStr, "[{")
                    If intCondChecked = 0 Then Exit Do
                    strCond = Mid(strTutStr, intCondChecked + 2)
                    strCond = Left(strCond, InStr(strCond, "}") - 1)
                    strNonCond = Mid(strTutStr, intCondChecked + Len(strCond) + 4)

                    strNonCond = Left(strNonCond, InStr(strNonCond, "]") - 1)
                    strRemarkNonCond = ""
                    If InStr(strNonCond, "|") > 0 Then
                        strRemarkNonCond = Mid(strNonCond, InStr(strNonCond, "|") + 1)
                        strNonCond = Left(strNonCond, InStr(strNonCond, "|") - 1)
                    End If
                    strRemarkCond = IIfStr(CheckCalendarCond(strCond), strNonCond, strRemarkNonCond)
                    ' The cut runs from '[' to the first ']' after the '{', so a branch must not
                    ' contain ']' itself.
                    strTutStr = Left(strTutStr, intCondChecked - 1) & strRemarkCond & Mid(strTutStr, InStr(intCondChecked + 2, strTutStr, "]") + 1)
                Loop While intCondChecked <> 0

                'CheckCalendarRemark:

                strRemarkFMT = Tx(Ty("Der Tutor von ~1, ~2:: ~3§05672§"),
                                  New String() {vFileTU.mstrFolder, NoSuffixVTCur(vFileTU.mstrFile), strTutStr})

                ' Only non-empty remarks are stored and listed in mintBlinkOfCurRemark, the pool
                ' the talking tutor draws from.
                If strTutStr <> "" Then
                    mBlink(mintNBlink).mstrRemark = strRemarkFMT

                    mintNCurRemark = mintNCurRemark + 1
                    If mintBlinkOfCurRemark Is Nothing OrElse mintNCurRemark > UBound(mintBlinkOfCurRemark) Then
                        ReDim Preserve mintBlinkOfCurRemark(mintNCurRemark)
                    End If
                    mintBlinkOfCurRemark(mintNCurRemark) = mintNBlink


                End If

            Next

            ' A random entry with a remark supplies the talking tutor. Its text is split at the
            ' first colon, and the name keeps that colon. mblnNewSentence is cleared only when a
            ' remark was available, so otherwise the request stays pending for the next run.
            If mblnNewSentence And mintNCurRemark > 0 Then
                mblnNewSentence = False
                strRemarkFMT = mBlink(mintBlinkOfCurRemark(RndInt(1, mintNCurRemark))).mstrRemark
                mstrTalkingTutorName = Left(strRemarkFMT, InStr(strRemarkFMT, ":"))
                mstrTalkingTutorRemark = Mid(strRemarkFMT, InStr(strRemarkFMT, ":") + 1)
            End If


            ' The timer runs whenever at least one entry exists, including entries without a
            ' remark.
            gfrmFrame.tmrBlink.Enabled = (mintNBlink > 0)


        Catch ex As Exception
            ErrorMsg(genuErrorLevel.OnlyForDeveloper, ex, strCheckFile, "")

        Finally
            MousePointerDefault()
        End Try

    End Sub

    ''' <summary>
    ''' Turns a two-letter tag into display text. NA gives the trimmed user name, with 'anonym'
    ''' replaced by a fixed word, and TU gives the tutorial file name with its current suffix. Any
    ''' other tag reads msngCheckValue: slots 0, 1, 6, 8, 10 and 14 are dates converted through
    ''' DtmOfDbl. Other values print without decimals when whole and with two decimals otherwise, so
    ''' 12 shows as 12 and 12.5 shows with two places.
    ''' </summary>
    Private Function CheckCalendarResolveTag(ByVal vstrTag As String, ByVal vstrUserName As String, ByVal vstrCheckFile As String) As String

        Dim sngValue As Single
        Dim intValueIndex As Integer

        Select Case vstrTag
            Case "NA"
                If Trim(vstrUserName) = "anonym" Then
                    CheckCalendarResolveTag = Ty("Anwender§05673§")
                Else
                    CheckCalendarResolveTag = Trim(vstrUserName)
                End If
            Case "TU"
                CheckCalendarResolveTag = Trim(WithSuffixVTCur(vstrCheckFile))
            Case Else
                ' An unknown tag maps to slot 0 and is therefore shown as a date.
                intValueIndex = CheckValueIndex(vstrTag)
                sngValue = CheckValue(vstrTag)
                Select Case intValueIndex
                    Case 0, 1, 6, 8, 10, 14
                        CheckCalendarResolveTag = Trim(CultStr(DtmOfDbl(sngValue), False))
                    Case Else
                        If sngValue = Int(sngValue) Then
                            CheckCalendarResolveTag = CultStr(sngValue, 0, True)
                        Else
                            CheckCalendarResolveTag = CultStr(sngValue, 2, True)
                        End If
                End Select
        End Select


    End Function

    ''' <summary>
    ''' Evaluates 'XX op YY' or 'XX op number'. The left operand is the first two characters. Up to
    ''' two operator characters follow; each is looked up in '&gt;=&lt;' (giving 1, 2, 3, or 0 for
    ''' anything else), and the results are ORed, so '&gt;=' means greater or equal and '&lt;&gt;'
    ''' means greater or less. Example: 'HD &lt;= ND' with HD 9 and ND 10 gives 9 &lt; 10, True.
    ''' </summary>
    Private Function CheckCalendarCond(ByVal vstrCond As String) As Boolean

        Dim sngValueL As Single, sngValueR As Single
        Dim intSimilarL As Integer, intSimilarR As Integer

        sngValueL = CheckValue(Left(vstrCond, 2))
        vstrCond = Trim(Mid(vstrCond, 3))
        intSimilarL = InStr(">=<", Mid(vstrCond, 1, 1))
        ' For a one-character operator the second character is the following space, which maps to
        ' 0 and adds nothing.
        intSimilarR = InStr(">=<", Mid(vstrCond, 2, 1))
        vstrCond = Trim(Mid(vstrCond, 3))

        ' A right side that parses to zero but does not begin with '0' is read as a tag. 'ND'
        ' therefore uses the ND value, while '0' stays the number zero and '10' in 'HV > 10' is
        ' used as the number.
        If DataSng(vstrCond, msngD0) = msngD0 And Not StrBeginsWith(vstrCond, "0", True) Then
            sngValueR = CheckValue(Left(vstrCond, 2))
        Else
            sngValueR = DataSng(vstrCond, msngD0)
        End If

        ' With no recognised operator character the result stays False.
        CheckCalendarCond = False
        Select Case intSimilarL
            Case 0
            Case 1
                CheckCalendarCond = CheckCalendarCond Or (sngValueL > sngValueR)
            Case 2
                CheckCalendarCond = CheckCalendarCond Or (sngValueL = sngValueR)
            Case 3
                CheckCalendarCond = CheckCalendarCond Or (sngValueL < sngValueR)
        End Select
        Select Case intSimilarR
            Case 0
            Case 1
                CheckCalendarCond = CheckCalendarCond Or (sngValueL > sngValueR)
            Case 2
                CheckCalendarCond = CheckCalendarCond Or (sngValueL = sngValueR)
            Case 3
                CheckCalendarCond = CheckCalendarCond Or (sngValueL < sngValueR)
        End Select

    End Function

    ''' <summary>
    ''' Finds the remark stored for a tutorial by folder and file name. Both are compared in upper
    ''' case, with the suffix removed from the stored file name. Returns the first matching entry
    ''' with a non-empty remark, or an empty string. Only entries up to mintNBlink from the latest
    ''' CheckCalendar run are searched.
    ''' </summary>
    Friend Function RemarkOfFile(ByVal vstrFolder As String, ByVal vstrFileWithoutSuffix As String) As String

        Dim intBlink As Integer
        Dim uBlink As clsTutorBlink

        RemarkOfFile = ""

        vstrFolder = vstrFolder.ToUpper
        vstrFileWithoutSuffix = vstrFileWithoutSuffix.ToUpper

        For intBlink = 1 To mintNBlink
            uBlink = mBlink(intBlink)
            If uBlink.mstrFolder.ToUpper = vstrFolder AndAlso
               NoSuffixVTCur(uBlink.mstrFile).ToUpper = vstrFileWithoutSuffix AndAlso
               uBlink.mstrRemark <> "" Then
                RemarkOfFile = uBlink.mstrRemark
                Exit For
            End If
        Next intBlink

    End Function
    ''' <summary>
    ''' Shows the named tutor picture in pic, placed within vrecPicBounds by SetPosition using the
    ''' bitmap's size. The previous image is detached and disposed first, so when False is returned
    ''' the box is left empty. Any exception, such as an unreadable image file, returns False.
    ''' </summary>
    Friend Shared Function TutOwnPicShow(ByVal vInstallInfo As clsInstallInfo, ByVal vUser As clsUser, ByVal vstrPicName As String,
  ByVal pic As System.Windows.Forms.PictureBox, ByVal vrecPicBounds As System.Drawing.Rectangle) As Boolean
        Dim imgOld As System.Drawing.Image = pic.Image
        pic.Image = Nothing
        If imgOld IsNot Nothing Then imgOld.Dispose()
        Try
            Dim bmpNew As System.Drawing.Bitmap
            Dim strPathFile As String
            strPathFile = TutOwnPicPathFile(vInstallInfo, vUser, vstrPicName)
            If strPathFile <> "" Then
                ' A Bitmap created from a path keeps that file open until it is disposed, which
                ' here happens on the next call.
                bmpNew = New System.Drawing.Bitmap(strPathFile)
                SetPosition(pic, vrecPicBounds, bmpNew.Width, bmpNew.Height)
                pic.Image = bmpNew
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Finds the picture file. The location is derived from the name's prefix, and
    ''' FirstMatchingPathFile searches the tutor folder for the file prefix plus the name with any
    ''' extension. An empty name gives an empty path, which TutOwnPicShow treats as no picture.
    ''' </summary>
    Friend Shared Function TutOwnPicPathFile(ByVal vInstallInfo As clsInstallInfo, ByVal vUser As clsUser,
  ByVal vstrPicName As String) As String
        If vstrPicName = "" Then Return ""
        Dim eLocation As clsFile.menuLocation
        eLocation = clsFile.LocationOfPrefix(vstrPicName)
        Dim uFile As clsFile
        uFile = vInstallInfo.File(eLocation, clsFile.menuType.Tutor_, vUser, False)
        Return FirstMatchingPathFile(uFile.Path, uFile.File & vstrPicName & ".*")
    End Function

    ''' <summary>
    ''' Reads the current tutorial's value for a tag through the shared index mapping.
    ''' </summary>
    Private Function CheckValue(ByVal vstrTag As String) As Single
        CheckValue = msngCheckValue(CheckValueIndex(vstrTag))
    End Function
    ''' <summary>
    ''' Example: 'HD' starts at position 31, giving (31 - 1) \ 3 = 10, the HD slot.
    ''' </summary>
    Private Shared Function CheckValueIndex(ByVal vstrTag As String) As Integer
        CheckValueIndex = (InStr(mstrCHECK_VAR_NAME, vstrTag) - 1) \ 3
    End Function
End Class
