' Prepares dictionary entries, held as a tree of XML-like tags, for vocabulary import in two
' stages. PreProcess overrides the base class's line preprocessing and rewrites the raw entry
' markup as a string: separators, colons, round and pointed brackets and leading grammar labels
' become elements of their own. For the Latin dictionary types it also merges neighbouring
' examples or turns them into lemma forms. The NewTag overrides create every parsed node as this
' class, which the Shadows navigation members cast to. PrepareEnterToVoc, called on an entry tag,
' renames the entry's children by role and fills meintBlock, mintLang, mintNum and mintPhrNum,
' which IsSameLangBlockNumAs and IsSameLangBlockPhrNumAs then compare; two shared label lists
' built once by the shared constructor decide whether italic text counts as a grammar label or a
' subject area.
Option Strict On
Option Explicit On

''' <summary>
''' One node of a parsed dictionary entry, either an element or a text piece. Nodes made by the
''' private constructors start with block None and with number and language at -1, meaning not yet
''' assigned. A node keeps the name it was parsed with until PrepareEnterToVoc renames it, and later
''' passes of that method match on the new names.
''' </summary>
Friend Class clsDictEntryXMLTag
    Inherits clsXMLTag

    'differences of this subclass to ancestor generic clsXMLTag object:
    '   - has constants in relevant tag names
    Friend Const mstrTAG_NUM_III As String = "num.i"
    ''' <summary>
    ''' The three numbering tag names are compared with mstrName in PrepareEnterToVoc. Each one
    ''' starts with "num.", and that method also tests this prefix when it resets bracket depth and
    ''' when it passes over a subject area that stands before a number.
    ''' </summary>
    Friend Const mstrTAG_NUM_123 As String = "num.1"
    Friend Const mstrTAG_NUM_ABC As String = "num.a"
    ''' <summary>
    ''' Grammar, inflection, register and regional labels, filled once by InitializeISA. PreProcess
    ''' uses this list to cut a leading label off italic text. TagContainsGrammar uses it to decide
    ''' whether an italic holds only a label; such an italic is then not taken as the start of a
    ''' translation.
    ''' </summary>
    Friend Shared mssaGrammar As clsSortedStringArray
    ''' <summary>
    ''' Subject-area labels, filled once by InitializeISA. TagContainsSubjArea tests each
    ''' comma-separated part of an italic against this list; an italic made only of such parts can
    ''' mark where the second language begins.
    ''' </summary>
    Friend Shared mssaSubjArea As clsSortedStringArray
    '   - has additional members
    Friend meintBlock As clsAbf.menuBlock   'type of dictenry block
    ''' <summary>
    ''' This field has two meanings over time. Before the numbering pass of PrepareEnterToVoc, 1
    ''' marks a node where a new segment begins and -1 means unmarked. That pass then overwrites it
    ''' on every descendant of the entry with a running segment counter, which IsSameLangBlockNumAs
    ''' compares.
    ''' </summary>
    Friend mintNum As Integer   'number index that applies for an Abf block or member
    ''' <summary>
    ''' Phrase counter set by the last pass of PrepareEnterToVoc. Nodes in the word block get 0;
    ''' phrase-block nodes get a number that grows each time a phrase starts. The private
    ''' constructors leave it at the Integer default of 0.
    ''' </summary>
    Friend mintPhrNum As Integer
    ''' <summary>
    ''' Language side of the node: -1 while unassigned, 1 or 2 once PrepareEnterToVoc marks it. Its
    ''' numbering pass then fills the value forward, so each descendant of the entry carries the
    ''' language of the last marked node before it, or 1 if none came before.
    ''' </summary>
    Friend mintLang As Integer

    ''' <summary>
    ''' A shared constructor runs once, before the first instance is created or a shared member is
    ''' used. Both label lists are therefore complete before PreProcess, PrepareEnterToVoc or the
    ''' two lookup helpers read them.
    ''' </summary>
    Shared Sub New()
        InitializeISA()
    End Sub

    ''' <summary>
    ''' Fills both shared lists with BuildAddUnsorted in no particular order, then calls BuildFinish
    ''' once per list. Both lists are created with CompareMethod.Binary, so "ARCH", "ARCH." and
    ''' "arch." are distinct strings, and a label that can occur in several case forms has to be
    ''' added in each of them.
    ''' </summary>
    Private Shared Sub InitializeISA()
        ' Abbreviations appear with and without a trailing period and in upper and lower case.
        ' Several strings, such as "ASTR" and "AGR", are added more than once. The code here only
        ' asks the list for membership, through TagContainsSubjArea.
        mssaSubjArea = New clsSortedStringArray(CompareMethod.Binary)
        With mssaSubjArea
            .BuildAddUnsorted("ANTIKE")
            .BuildAddUnsorted("ASTR")
            .BuildAddUnsorted("BIBEL")
            .BuildAddUnsorted("BUCHDRUCK")
            .BuildAddUnsorted("COMPUTER")
            .BuildAddUnsorted("FOTO")
            .BuildAddUnsorted("FUNKVERKEHR")
            .BuildAddUnsorted("IT")
            .BuildAddUnsorted("KERNPHYSIK")
            .BuildAddUnsorted("KUNST")
            .BuildAddUnsorted("KYBERNETIK")
            .BuildAddUnsorted("LANDW")
            .BuildAddUnsorted("LITERATUR")
            .BuildAddUnsorted("MALEREI")
            .BuildAddUnsorted("MATHE")
            .BuildAddUnsorted("MOT")
            .BuildAddUnsorted("PED")
            .BuildAddUnsorted("POST")
            .BuildAddUnsorted("PRESSE")
            .BuildAddUnsorted("RUNDFUNK")
            .BuildAddUnsorted("SCHIFF")
            .BuildAddUnsorted("THEAT")
            .BuildAddUnsorted("THEATER")
            .BuildAddUnsorted("UNI")
            .BuildAddUnsorted("WIRTSCH")
            .BuildAddUnsorted("ADMIN")
            .BuildAddUnsorted("ARCHIT")
            .BuildAddUnsorted("ARTE")
            .BuildAddUnsorted("BAU")
            .BuildAddUnsorted("D")
            .BuildAddUnsorted("DICHTUNG")
            .BuildAddUnsorted("ELEC")
            .BuildAddUnsorted("ESSEN")
            .BuildAddUnsorted("FINANZ")
            .BuildAddUnsorted("FUSSB")
            .BuildAddUnsorted("GARTEN")
            .BuildAddUnsorted("HAND")
            .BuildAddUnsorted("HANDEL")
            .BuildAddUnsorted("HERALD")
            .BuildAddUnsorted("INDUSTRIE")
            .BuildAddUnsorted("ING")
            .BuildAddUnsorted("KARTEN")
            .BuildAddUnsorted("KIRCHE")
            .BuildAddUnsorted("KOCH")
            .BuildAddUnsorted("LANDV")
            .BuildAddUnsorted("NATURW")
            .BuildAddUnsorted("NUKL")
            .BuildAddUnsorted("SCHACH")
            .BuildAddUnsorted("SEEF")
            .BuildAddUnsorted("SKI")
            .BuildAddUnsorted("SOZIALW")
            .BuildAddUnsorted("TELEK")
            .BuildAddUnsorted("THEOL")
            .BuildAddUnsorted("US")
            .BuildAddUnsorted("ZAHN")
            .BuildAddUnsorted("ZOO")
            .BuildAddUnsorted("AGR")
            .BuildAddUnsorted("ANAT")
            .BuildAddUnsorted("ARCH")
            .BuildAddUnsorted("ARCHÄOL")
            .BuildAddUnsorted("ASTR")
            .BuildAddUnsorted("ASTROL")
            .BuildAddUnsorted("AUT")
            .BuildAddUnsorted("BAHN")
            .BuildAddUnsorted("BERGB")
            .BuildAddUnsorted("BIOL")
            .BuildAddUnsorted("BOT")
            .BuildAddUnsorted("BRD")
            .BuildAddUnsorted("CHEM")
            .BuildAddUnsorted("DENT")
            .BuildAddUnsorted("ELEK")
            .BuildAddUnsorted("EU")
            .BuildAddUnsorted("FIN")
            .BuildAddUnsorted("FISCH")
            .BuildAddUnsorted("FLUG")
            .BuildAddUnsorted("FOT")
            .BuildAddUnsorted("GASTR")
            .BuildAddUnsorted("GB")
            .BuildAddUnsorted("GEOG")
            .BuildAddUnsorted("GEOL")
            .BuildAddUnsorted("GNT")
            .BuildAddUnsorted("GRAM")
            .BuildAddUnsorted("HER")
            .BuildAddUnsorted("HIST")
            .BuildAddUnsorted("INFORM")
            .BuildAddUnsorted("JAGD")
            .BuildAddUnsorted("JUR")
            .BuildAddUnsorted("KIRCHL")
            .BuildAddUnsorted("LING")
            .BuildAddUnsorted("LIT")
            .BuildAddUnsorted("MAL")
            .BuildAddUnsorted("MATH")
            .BuildAddUnsorted("MECH")
            .BuildAddUnsorted("MED")
            .BuildAddUnsorted("MET")
            .BuildAddUnsorted("METAL")
            .BuildAddUnsorted("MIL")
            .BuildAddUnsorted("MINER")
            .BuildAddUnsorted("MUS")
            .BuildAddUnsorted("MYTH")
            .BuildAddUnsorted("NAUT")
            .BuildAddUnsorted("ÖKO")
            .BuildAddUnsorted("ÖKON")
            .BuildAddUnsorted("OPT")
            .BuildAddUnsorted("ORN")
            .BuildAddUnsorted("P.P.")
            .BuildAddUnsorted("PÄD")
            .BuildAddUnsorted("PARL")
            .BuildAddUnsorted("PHARM")
            .BuildAddUnsorted("PHIL")
            .BuildAddUnsorted("PHON")
            .BuildAddUnsorted("PHYS")
            .BuildAddUnsorted("PHYSIOL")
            .BuildAddUnsorted("POL")
            .BuildAddUnsorted("PSYCH")
            .BuildAddUnsorted("R.C.")
            .BuildAddUnsorted("RAD")
            .BuildAddUnsorted("RAUMF")
            .BuildAddUnsorted("REL")
            .BuildAddUnsorted("RHET")
            .BuildAddUnsorted("SKULP")
            .BuildAddUnsorted("SOZIOL")
            .BuildAddUnsorted("SPORT")
            .BuildAddUnsorted("TECH")
            .BuildAddUnsorted("TEL")
            .BuildAddUnsorted("THEA")
            .BuildAddUnsorted("TM")
            .BuildAddUnsorted("TV")
            .BuildAddUnsorted("TYP")
            .BuildAddUnsorted("UNIV")
            .BuildAddUnsorted("USA")
            .BuildAddUnsorted("V.")
            .BuildAddUnsorted("VERK")
            .BuildAddUnsorted("VET")
            .BuildAddUnsorted("ZOOL")
            .BuildAddUnsorted("ADM")
            .BuildAddUnsorted("AGR")
            .BuildAddUnsorted("ANAT")
            .BuildAddUnsorted("ARCH")
            .BuildAddUnsorted("ASTR")
            .BuildAddUnsorted("AUTO")
            .BuildAddUnsorted("AVIAT")
            .BuildAddUnsorted("BIBL")
            .BuildAddUnsorted("BIOL")
            .BuildAddUnsorted("BOT")
            .BuildAddUnsorted("CATH")
            .BuildAddUnsorted("CH")
            .BuildAddUnsorted("CH DE FER")
            .BuildAddUnsorted("CHIM")
            .BuildAddUnsorted("CIN")
            .BuildAddUnsorted("COMM")
            .BuildAddUnsorted("CONSTR")
            .BuildAddUnsorted("COUT")
            .BuildAddUnsorted("CUIS")
            .BuildAddUnsorted("DIPL")
            .BuildAddUnsorted("ÉCOL")
            .BuildAddUnsorted("ÉCON")
            .BuildAddUnsorted("ÉGL")
            .BuildAddUnsorted("ÉLECT")
            .BuildAddUnsorted("ÉLECTRON")
            .BuildAddUnsorted("FIN")
            .BuildAddUnsorted("FORTIF")
            .BuildAddUnsorted("GÉOGR")
            .BuildAddUnsorted("GÉOL")
            .BuildAddUnsorted("GR")
            .BuildAddUnsorted("HIST")
            .BuildAddUnsorted("INFORM")
            .BuildAddUnsorted("JARD")
            .BuildAddUnsorted("JUR")
            .BuildAddUnsorted("LING")
            .BuildAddUnsorted("MAR")
            .BuildAddUnsorted("MATH")
            .BuildAddUnsorted("MÉD")
            .BuildAddUnsorted("MÉTALL")
            .BuildAddUnsorted("MÉTÉO")
            .BuildAddUnsorted("MIL")
            .BuildAddUnsorted("MINÉR")
            .BuildAddUnsorted("MUS")
            .BuildAddUnsorted("MYTH")
            .BuildAddUnsorted("NUCL")
            .BuildAddUnsorted("OPT")
            .BuildAddUnsorted("PÉD")
            .BuildAddUnsorted("PEINT")
            .BuildAddUnsorted("PHARM")
            .BuildAddUnsorted("PHILOS")
            .BuildAddUnsorted("PHON")
            .BuildAddUnsorted("PHOT")
            .BuildAddUnsorted("PHYS")
            .BuildAddUnsorted("PHYSIOL")
            .BuildAddUnsorted("POL")
            .BuildAddUnsorted("PROT")
            .BuildAddUnsorted("PSYCH")
            .BuildAddUnsorted("RAD")
            .BuildAddUnsorted("REL")
            .BuildAddUnsorted("RHÉT")
            .BuildAddUnsorted("SCULP")
            .BuildAddUnsorted("TECH")
            .BuildAddUnsorted("TÉL")
            .BuildAddUnsorted("TÉLÉCOMM")
            .BuildAddUnsorted("TEXT")
            .BuildAddUnsorted("THÉ")
            .BuildAddUnsorted("TV")
            .BuildAddUnsorted("TYPO")
            .BuildAddUnsorted("VÉT")
            .BuildAddUnsorted("VIT")
            .BuildAddUnsorted("ZO")
            .BuildAddUnsorted("ABBIGL.")
            .BuildAddUnsorted("ACUST.")
            .BuildAddUnsorted("AER.")
            .BuildAddUnsorted("AGR.")
            .BuildAddUnsorted("ALCH.")
            .BuildAddUnsorted("ALIM.")
            .BuildAddUnsorted("ALLEV.")
            .BuildAddUnsorted("ALP.")
            .BuildAddUnsorted("AMM.")
            .BuildAddUnsorted("ANAT.")
            .BuildAddUnsorted("ANT.")
            .BuildAddUnsorted("ANTROP.")
            .BuildAddUnsorted("ARALD.")
            .BuildAddUnsorted("ARCH.")
            .BuildAddUnsorted("ARCHEOL.")
            .BuildAddUnsorted("ARM.")
            .BuildAddUnsorted("ARRED.")
            .BuildAddUnsorted("ART.")
            .BuildAddUnsorted("ARTIG.")
            .BuildAddUnsorted("ASTR.")
            .BuildAddUnsorted("ASTROL.")
            .BuildAddUnsorted("AUSTR.")
            .BuildAddUnsorted("AUT.")
            .BuildAddUnsorted("BANC.")
            .BuildAddUnsorted("BIBL.")
            .BuildAddUnsorted("BIBLIOT.")
            .BuildAddUnsorted("BIOL.")
            .BuildAddUnsorted("BOT.")
            .BuildAddUnsorted("BUROCR.")
            .BuildAddUnsorted("CART.")
            .BuildAddUnsorted("CH")
            .BuildAddUnsorted("CHIM.")
            .BuildAddUnsorted("CHIR.")
            .BuildAddUnsorted("CINEM.")
            .BuildAddUnsorted("COLLOQ.")
            .BuildAddUnsorted("COMM.")
            .BuildAddUnsorted("COREOGR.")
            .BuildAddUnsorted("COSMET.")
            .BuildAddUnsorted("DIPL.")
            .BuildAddUnsorted("DIR.")
            .BuildAddUnsorted("ECCL.")
            .BuildAddUnsorted("ECON.")
            .BuildAddUnsorted("EDIL.")
            .BuildAddUnsorted("EDIT.")
            .BuildAddUnsorted("EL.")
            .BuildAddUnsorted("ELETTRON.")
            .BuildAddUnsorted("ENOL.")
            .BuildAddUnsorted("ENTOM.")
            .BuildAddUnsorted("EQUIT.")
            .BuildAddUnsorted("ESTENS.")
            .BuildAddUnsorted("ETNOL.")
            .BuildAddUnsorted("EUFEM.")
            .BuildAddUnsorted("EX-RDT")
            .BuildAddUnsorted("FAL.")
            .BuildAddUnsorted("FAM.")
            .BuildAddUnsorted("FARM.")
            .BuildAddUnsorted("FERR.")
            .BuildAddUnsorted("FIG.")
            .BuildAddUnsorted("FILOL.")
            .BuildAddUnsorted("FILOS.")
            .BuildAddUnsorted("FIS.")
            .BuildAddUnsorted("FISIOL.")
            .BuildAddUnsorted("FON.")
            .BuildAddUnsorted("FOT.")
            .BuildAddUnsorted("GASTR.")
            .BuildAddUnsorted("GEOGR.")
            .BuildAddUnsorted("GEOL.")
            .BuildAddUnsorted("GEOM.")
            .BuildAddUnsorted("GERG.")
            .BuildAddUnsorted("GINN.")
            .BuildAddUnsorted("GIOC.")
            .BuildAddUnsorted("GIORN.")
            .BuildAddUnsorted("GRAMM.")
            .BuildAddUnsorted("IDR.")
            .BuildAddUnsorted("IND.")
            .BuildAddUnsorted("INFANT.")
            .BuildAddUnsorted("INFORM.")
            .BuildAddUnsorted("ING.")
            .BuildAddUnsorted("INTRAD.")
            .BuildAddUnsorted("IRON.")
            .BuildAddUnsorted("ITTIOL.")
            .BuildAddUnsorted("LETT.")
            .BuildAddUnsorted("LING.")
            .BuildAddUnsorted("LIT.")
            .BuildAddUnsorted("MAR.")
            .BuildAddUnsorted("MAT.")
            .BuildAddUnsorted("MECC.")
            .BuildAddUnsorted("MED.")
            .BuildAddUnsorted("METALL.")
            .BuildAddUnsorted("METEOR.")
            .BuildAddUnsorted("METR.")
            .BuildAddUnsorted("METROL.")
            .BuildAddUnsorted("MIL.")
            .BuildAddUnsorted("MIN.")
            .BuildAddUnsorted("MINER.")
            .BuildAddUnsorted("MITOL.")
            .BuildAddUnsorted("MOT.")
            .BuildAddUnsorted("MUS.")
            .BuildAddUnsorted("NUCL.")
            .BuildAddUnsorted("NUMISM.")
            .BuildAddUnsorted("ORNIT.")
            .BuildAddUnsorted("OROL.")
            .BuildAddUnsorted("OTT.")
            .BuildAddUnsorted("PALEOGR.")
            .BuildAddUnsorted("PALEONT.")
            .BuildAddUnsorted("PED.")
            .BuildAddUnsorted("PESC.")
            .BuildAddUnsorted("PITT.")
            .BuildAddUnsorted("POL.")
            .BuildAddUnsorted("PROV.")
            .BuildAddUnsorted("PSIC.")
            .BuildAddUnsorted("RAD.")
            .BuildAddUnsorted("RAR.")
            .BuildAddUnsorted("REGION.")
            .BuildAddUnsorted("RELIG.")
            .BuildAddUnsorted("RET.")
            .BuildAddUnsorted("RFT")
            .BuildAddUnsorted("SART.")
            .BuildAddUnsorted("SCHERZ.")
            .BuildAddUnsorted("SCOL.")
            .BuildAddUnsorted("SCULT.")
            .BuildAddUnsorted("SOCIOL.")
            .BuildAddUnsorted("SPORT")
            .BuildAddUnsorted("SPREG.")
            .BuildAddUnsorted("STATIST.")
            .BuildAddUnsorted("STOR.")
            .BuildAddUnsorted("STRAD.")
            .BuildAddUnsorted("SVIZZ.")
            .BuildAddUnsorted("TEATR.")
            .BuildAddUnsorted("TECN.")
            .BuildAddUnsorted("TEL.")
            .BuildAddUnsorted("TELEV.")
            .BuildAddUnsorted("TEOL.")
            .BuildAddUnsorted("TESS.")
            .BuildAddUnsorted("TIP.")
            .BuildAddUnsorted("TOPOGR.")
            .BuildAddUnsorted("UNIV.")
            .BuildAddUnsorted("VENAT.")
            .BuildAddUnsorted("VETER.")
            .BuildAddUnsorted("VEZZ.")
            .BuildAddUnsorted("VOLG.")
            .BuildAddUnsorted("ZOOL.")
            .BuildAddUnsorted("ADM")
            .BuildAddUnsorted("AGR")
            .BuildAddUnsorted("ANAT")
            .BuildAddUnsorted("ARCHÄOL")
            .BuildAddUnsorted("ARCHI")
            .BuildAddUnsorted("ARQUEO")
            .BuildAddUnsorted("ARQUIT")
            .BuildAddUnsorted("ASTROL")
            .BuildAddUnsorted("ASTRON")
            .BuildAddUnsorted("AUTO")
            .BuildAddUnsorted("AVIA")
            .BuildAddUnsorted("BAHN")
            .BuildAddUnsorted("BANCA")
            .BuildAddUnsorted("BANK")
            .BuildAddUnsorted("BAUW")
            .BuildAddUnsorted("BERGB")
            .BuildAddUnsorted("BIOL")
            .BuildAddUnsorted("BÖRSE")
            .BuildAddUnsorted("BOT")
            .BuildAddUnsorted("CAT")
            .BuildAddUnsorted("CAZA")
            .BuildAddUnsorted("CHEM")
            .BuildAddUnsorted("CHIR")
            .BuildAddUnsorted("CINE")
            .BuildAddUnsorted("CR")
            .BuildAddUnsorted("COM")
            .BuildAddUnsorted("CONSTR")
            .BuildAddUnsorted("CORREOS")
            .BuildAddUnsorted("DEP")
            .BuildAddUnsorted("ECOL")
            .BuildAddUnsorted("ECON")
            .BuildAddUnsorted("ELECTR")
            .BuildAddUnsorted("ELEKTR")
            .BuildAddUnsorted("EQUIT")
            .BuildAddUnsorted("ESCUL")
            .BuildAddUnsorted("ETNOL")
            .BuildAddUnsorted("FARM")
            .BuildAddUnsorted("FERR")
            .BuildAddUnsorted("FIL")
            .BuildAddUnsorted("FILM")
            .BuildAddUnsorted("FÍS")
            .BuildAddUnsorted("FISIOL")
            .BuildAddUnsorted("FLUG")
            .BuildAddUnsorted("FON")
            .BuildAddUnsorted("FONO")
            .BuildAddUnsorted("FORST")
            .BuildAddUnsorted("FOT")
            .BuildAddUnsorted("GAST")
            .BuildAddUnsorted("GEOGR")
            .BuildAddUnsorted("GEOL")
            .BuildAddUnsorted("GEOM")
            .BuildAddUnsorted("GRAM")
            .BuildAddUnsorted("HIST")
            .BuildAddUnsorted("INFORM")
            .BuildAddUnsorted("JAGD")
            .BuildAddUnsorted("JUR")
            .BuildAddUnsorted("KATH")
            .BuildAddUnsorted("LING")
            .BuildAddUnsorted("LIT")
            .BuildAddUnsorted("LÓG")
            .BuildAddUnsorted("MAL")
            .BuildAddUnsorted("MAR")
            .BuildAddUnsorted("MAT")
            .BuildAddUnsorted("MATH")
            .BuildAddUnsorted("MEC")
            .BuildAddUnsorted("MED")
            .BuildAddUnsorted("MED POP")
            .BuildAddUnsorted("METALL")
            .BuildAddUnsorted("METEO")
            .BuildAddUnsorted("MIL")
            .BuildAddUnsorted("MIN")
            .BuildAddUnsorted("MINER")
            .BuildAddUnsorted("MIT")
            .BuildAddUnsorted("MODE")
            .BuildAddUnsorted("MUS")
            .BuildAddUnsorted("MÚS")
            .BuildAddUnsorted("MYTH")
            .BuildAddUnsorted("NUCL")
            .BuildAddUnsorted("ODONT")
            .BuildAddUnsorted("ÖKOL")
            .BuildAddUnsorted("OPT")
            .BuildAddUnsorted("ÓPT")
            .BuildAddUnsorted("ORN")
            .BuildAddUnsorted("PHARM")
            .BuildAddUnsorted("PHIL")
            .BuildAddUnsorted("PHON")
            .BuildAddUnsorted("PHYS")
            .BuildAddUnsorted("PHYSIOL")
            .BuildAddUnsorted("PINT")
            .BuildAddUnsorted("POL")
            .BuildAddUnsorted("POSTW")
            .BuildAddUnsorted("PREHIST")
            .BuildAddUnsorted("PROT")
            .BuildAddUnsorted("PSIC")
            .BuildAddUnsorted("PSYCH")
            .BuildAddUnsorted("QUÍM")
            .BuildAddUnsorted("RADIO")
            .BuildAddUnsorted("REL")
            .BuildAddUnsorted("RET")
            .BuildAddUnsorted("RFA")
            .BuildAddUnsorted("RHET")
            .BuildAddUnsorted("SCHULE")
            .BuildAddUnsorted("SID")
            .BuildAddUnsorted("SILV")
            .BuildAddUnsorted("SKULP")
            .BuildAddUnsorted("SOC")
            .BuildAddUnsorted("SOZ")
            .BuildAddUnsorted("SPORT")
            .BuildAddUnsorted("STIERK")
            .BuildAddUnsorted("TAUR")
            .BuildAddUnsorted("TEA")
            .BuildAddUnsorted("TEC")
            .BuildAddUnsorted("TECH")
            .BuildAddUnsorted("TEL")
            .BuildAddUnsorted("TEX")
            .BuildAddUnsorted("THEA")
            .BuildAddUnsorted("TIPO")
            .BuildAddUnsorted("TONTECH")
            .BuildAddUnsorted("TRANSP")
            .BuildAddUnsorted("TYPO")
            .BuildAddUnsorted("UNIV")
            .BuildAddUnsorted("URB")
            .BuildAddUnsorted("VERKEHR")
            .BuildAddUnsorted("VERS")
            .BuildAddUnsorted("VERW")
            .BuildAddUnsorted("VET")
            .BuildAddUnsorted("ZAHNMED")
            .BuildAddUnsorted("ZO")
            .BuildAddUnsorted("arch.")
            .BuildAddUnsorted("astr.")
            .BuildAddUnsorted("chr.")
            .BuildAddUnsorted("dcht.")
            .BuildAddUnsorted("geom.")
            .BuildAddUnsorted("jur.")
            .BuildAddUnsorted("math.")
            .BuildAddUnsorted("med.")
            .BuildAddUnsorted("meton.")
            .BuildAddUnsorted("mil.")
            .BuildAddUnsorted("mus.")
            .BuildAddUnsorted("myth.")
            .BuildAddUnsorted("naut.")
            .BuildAddUnsorted("pol.")
            .BuildAddUnsorted("publ.")
            .BuildAddUnsorted("relig.")
            .BuildAddUnsorted("rhet.")
            .BuildAddUnsorted("Apul.")
            .BuildAddUnsorted("AT")
            .BuildAddUnsorted("C.")
            .BuildAddUnsorted("Ca.")
            .BuildAddUnsorted("Ci.")
            .BuildAddUnsorted("Com.")
            .BuildAddUnsorted("Cu.")
            .BuildAddUnsorted("Eutr.")
            .BuildAddUnsorted("Ge.")
            .BuildAddUnsorted("Ho.")
            .BuildAddUnsorted("Ju.")
            .BuildAddUnsorted("Li.")
            .BuildAddUnsorted("Lu.")
            .BuildAddUnsorted("Ma.")
            .BuildAddUnsorted("Ne.")
            .BuildAddUnsorted("NT")
            .BuildAddUnsorted("Ov.")
            .BuildAddUnsorted("Pe.")
            .BuildAddUnsorted("Pers.")
            .BuildAddUnsorted("Ph.")
            .BuildAddUnsorted("Plaut.")
            .BuildAddUnsorted("Pli.")
            .BuildAddUnsorted("Prud.")
            .BuildAddUnsorted("Qu.")
            .BuildAddUnsorted("Sa.")
            .BuildAddUnsorted("Se.")
            .BuildAddUnsorted("Suet.")
            .BuildAddUnsorted("Ta.")
            .BuildAddUnsorted("Te.")
            .BuildAddUnsorted("Tert.")
            .BuildAddUnsorted("Ti.")
            .BuildAddUnsorted("Ve.")
            .BuildAddUnsorted("Vi.")
            .BuildAddUnsorted("belg.")
            .BuildAddUnsorted("dt.")
            .BuildAddUnsorted("etrusk.")
            .BuildAddUnsorted("gall.")
            .BuildAddUnsorted("germ.")
            .BuildAddUnsorted("griech.")
            .BuildAddUnsorted("hebr.")
            .BuildAddUnsorted("iber.")
            .BuildAddUnsorted("kelt.")
            .BuildAddUnsorted("orient.")
            .BuildAddUnsorted("patriz.")
            .BuildAddUnsorted("pers.")
            .BuildAddUnsorted("pleb.")
            .BuildAddUnsorted("röm.")
            .BuildFinish(True, True)
        End With

        ' The returned prefix length matters here, not only membership. In PreProcess an italic
        ' that starts with a listed label but runs on is split after the length MaxMatchPrefixLen
        ' returns. TagContainsGrammar accepts a text when that length covers the whole text.
        ' Multiword entries such as "v/t und v/i" give a longer prefix than "v/t" alone for the
        ' same text.
        mssaGrammar = New clsSortedStringArray(CompareMethod.Binary)
        With mssaGrammar
            .BuildAddUnsorted("m")
            .BuildAddUnsorted("f")
            .BuildAddUnsorted("n")
            .BuildAddUnsorted("mf")
            .BuildAddUnsorted("m, f")
            .BuildAddUnsorted("f, m")
            .BuildAddUnsorted("m(f)")
            .BuildAddUnsorted("f(m)")
            .BuildAddUnsorted("m oder n")
            .BuildAddUnsorted("oder n")
            .BuildAddUnsorted("m, n")
            .BuildAddUnsorted("n, m")
            .BuildAddUnsorted("m (Gen)")
            .BuildAddUnsorted("f (Gen)")
            .BuildAddUnsorted("m.")
            .BuildAddUnsorted("f.")
            .BuildAddUnsorted("n.")
            .BuildAddUnsorted("f, n")
            .BuildAddUnsorted("m, f, n")
            .BuildAddUnsorted("s")

            .BuildAddUnsorted("v/i")
            .BuildAddUnsorted("vi")
            .BuildAddUnsorted("v/t")
            .BuildAddUnsorted("vt")
            .BuildAddUnsorted("vti")
            .BuildAddUnsorted("vtr")
            .BuildAddUnsorted("vr")
            .BuildAddUnsorted("v/i, v/t")
            .BuildAddUnsorted("v/t, v/i")
            .BuildAddUnsorted("v/t und v/i")
            .BuildAddUnsorted("v/t et v/i")
            .BuildAddUnsorted("v/t & v/i")
            .BuildAddUnsorted("v/i und v/t")
            .BuildAddUnsorted("v/i et v/t")
            .BuildAddUnsorted("v/i & v/t")
            .BuildAddUnsorted("vi +Obj")
            .BuildAddUnsorted("vt trennb")
            .BuildAddUnsorted("v/t (unreg)")
            .BuildAddUnsorted("v/i (unreg)")
            .BuildAddUnsorted("unreg")
            .BuildAddUnsorted("v/hilf")
            .BuildAddUnsorted("v/unpers")
            .BuildAddUnsorted("refl")
            .BuildAddUnsorted("v/refl")
            .BuildAddUnsorted("v/hilf (unreg)")
            .BuildAddUnsorted("(unreg)")
            .BuildAddUnsorted("v/t und v/refl")
            .BuildAddUnsorted("v/i und v/refl")
            .BuildAddUnsorted("v/i und v/unpers")
            .BuildAddUnsorted("v/t, v/i und v/unpers")
            .BuildAddUnsorted("v/t, v/i und v/refl")

            .BuildAddUnsorted("Adj")
            .BuildAddUnsorted("Adj (+er)")
            .BuildAddUnsorted("Adv")
            .BuildAddUnsorted("Adj, Adv")
            .BuildAddUnsorted("Adj präd")
            .BuildAddUnsorted("Adj präd, Adv")
            .BuildAddUnsorted("Adj attr")
            .BuildAddUnsorted("Präp")
            .BuildAddUnsorted("Interj")
            .BuildAddUnsorted("Inf")
            .BuildAddUnsorted("Imp")
            .BuildAddUnsorted("Int")
            .BuildAddUnsorted("Ger")
            .BuildAddUnsorted("(Ger)")
            .BuildAddUnsorted("Konj")
            .BuildAddUnsorted("Adj und Adv")
            .BuildAddUnsorted("Adv und Adj")
            .BuildAddUnsorted("Eigenn Pl")
            .BuildAddUnsorted("Eigenn")
            .BuildAddUnsorted("Adj präd und Adv")
            .BuildAddUnsorted("Adv und Konj")
            .BuildAddUnsorted("Adv fragend")
            .BuildAddUnsorted("Adv relativisch")
            .BuildAddUnsorted("Adv fragend und relativisch")
            .BuildAddUnsorted("substantivisch")
            .BuildAddUnsorted("adjektivisch")

            .BuildAddUnsorted("Pron")
            .BuildAddUnsorted("pron")
            .BuildAddUnsorted("Pron und Adj")
            .BuildAddUnsorted("Pron und Inf")
            .BuildAddUnsorted("Pron und s")
            .BuildAddUnsorted("Possessivpron")
            .BuildAddUnsorted("Relativpron")
            .BuildAddUnsorted("Interrogativpron")
            .BuildAddUnsorted("Reflexivpron")
            .BuildAddUnsorted("Personalpron")
            .BuildAddUnsorted("Indefinitpron")

            .BuildAddUnsorted("Abk")
            .BuildAddUnsorted("Abk von")
            .BuildAddUnsorted("Abk =")
            .BuildAddUnsorted("abbr von")
            .BuildAddUnsorted("abbr of")
            .BuildAddUnsorted("contr von")
            .BuildAddUnsorted("contr of")
            .BuildAddUnsorted("Komp")
            .BuildAddUnsorted("Koll")
            .BuildAddUnsorted("präd")
            .BuildAddUnsorted("s Sg")
            .BuildAddUnsorted("s Pl")
            .BuildAddUnsorted("s, Pl")
            .BuildAddUnsorted("s, kein Pl")
            .BuildAddUnsorted("Pl")
            .BuildAddUnsorted("Pl.")
            .BuildAddUnsorted("kein Pl")
            .BuildAddUnsorted("kein Pl.")
            .BuildAddUnsorted("Sg")
            .BuildAddUnsorted("Sg.")
            .BuildAddUnsorted("meist Sg.")
            .BuildAddUnsorted("nur Sg.")
            .BuildAddUnsorted("m Pl")
            .BuildAddUnsorted("m, Pl")
            .BuildAddUnsorted("f Pl")
            .BuildAddUnsorted("f, Pl")
            .BuildAddUnsorted("n Pl")
            .BuildAddUnsorted("n, Pl")
            .BuildAddUnsorted("s Koll")
            .BuildAddUnsorted("n und Pl")
            .BuildAddUnsorted("Sg konstr")
            .BuildAddUnsorted("s Pl (meist Sg konstruiert)")
            .BuildAddUnsorted("s Pl (oft Sg konstruiert)")
            .BuildAddUnsorted("s Pl (a. Sg konstruiert)")
            .BuildAddUnsorted("Pl (meist Sg konstruiert)")
            .BuildAddUnsorted("(meist Sg konstruiert)")
            .BuildAddUnsorted("Pl (a. Sg konstruiert)")
            .BuildAddUnsorted("Pl (oft Sg konstruiert)")
            .BuildAddUnsorted("mit Sg konstruiert")
            .BuildAddUnsorted("(meist mit Sg konstruiert)")
            .BuildAddUnsorted("f kein Pl")
            .BuildAddUnsorted("n kein Pl")
            .BuildAddUnsorted("kein Pl")
            .BuildAddUnsorted("Nom")
            .BuildAddUnsorted("Gen")
            .BuildAddUnsorted("Dat")
            .BuildAddUnsorted("Akk")
            .BuildAddUnsorted("Nom.")
            .BuildAddUnsorted("Gen.")
            .BuildAddUnsorted("Dat.")
            .BuildAddUnsorted("Akk.")
            .BuildAddUnsorted("(Nom)")
            .BuildAddUnsorted("(Gen)")
            .BuildAddUnsorted("(Dat)")
            .BuildAddUnsorted("(Akk)")
            .BuildAddUnsorted("(Nom.)")
            .BuildAddUnsorted("(Gen.)")
            .BuildAddUnsorted("(Dat.)")
            .BuildAddUnsorted("(Akk.)")
            .BuildAddUnsorted("+Gen")
            .BuildAddUnsorted("+Dat")
            .BuildAddUnsorted("+Akk")
            .BuildAddUnsorted("(+Nom)")
            .BuildAddUnsorted("(+Gen)")
            .BuildAddUnsorted("(+Dat)")
            .BuildAddUnsorted("(+Akk)")
            .BuildAddUnsorted("Akk, Dat")
            .BuildAddUnsorted("(Akk, Dat)")
            .BuildAddUnsorted("Dat, Akk")
            .BuildAddUnsorted("(Dat, Akk)")

            .BuildAddUnsorted("Präp")

            .BuildAddUnsorted("in Zssgn")
            .BuildAddUnsorted("meist in Zssgn")
            .BuildAddUnsorted("oft in Zssgn")

            .BuildAddUnsorted("(a. fig)")
            .BuildAddUnsorted("(fig)")
            .BuildAddUnsorted("(fig umg)")
            .BuildAddUnsorted("(sl)")
            .BuildAddUnsorted("(umg)")
            .BuildAddUnsorted("(ugs)")
            .BuildAddUnsorted("a.")
            .BuildAddUnsorted("Am")
            .BuildAddUnsorted("auch")
            .BuildAddUnsorted("bes")
            .BuildAddUnsorted("Br")
            .BuildAddUnsorted("eng. S.")
            .BuildAddUnsorted("euph")
            .BuildAddUnsorted("fig")
            .BuildAddUnsorted("hist")
            .BuildAddUnsorted("hum")
            .BuildAddUnsorted("humor")
            .BuildAddUnsorted("iron")
            .BuildAddUnsorted("irisch")
            .BuildAddUnsorted("ironisch")
            .BuildAddUnsorted("oder")
            .BuildAddUnsorted("pej")
            .BuildAddUnsorted("poet")
            .BuildAddUnsorted("südd")
            .BuildAddUnsorted("südd.")
            .BuildAddUnsorted("schott.")
            .BuildAddUnsorted("österr")
            .BuildAddUnsorted("österr.")
            .BuildAddUnsorted("schweiz.")
            .BuildAddUnsorted("sl")
            .BuildAddUnsorted("ugs")
            .BuildAddUnsorted("und")
            .BuildAddUnsorted("unpers")
            .BuildAddUnsorted("veralt")
            .BuildAddUnsorted("vulg")
            .BuildAddUnsorted("weit. S.")

            .BuildAddUnsorted("(Aus)")
            .BuildAddUnsorted("(dated)")
            .BuildAddUnsorted("(dial)")
            .BuildAddUnsorted("(dial inf)")
            .BuildAddUnsorted("(esp US)")
            .BuildAddUnsorted("(form)")
            .BuildAddUnsorted("(geh)")
            .BuildAddUnsorted("(hum, inf)")
            .BuildAddUnsorted("(hum, pej)")
            .BuildAddUnsorted("(inf)")
            .BuildAddUnsorted("(lit, fig)")
            .BuildAddUnsorted("(old)")
            .BuildAddUnsorted("(rare)")
            .BuildAddUnsorted("(Sw)")
            .BuildAddUnsorted("(US)")
            .BuildAddUnsorted("+gen")
            .BuildAddUnsorted("+dat")

            .BuildAddUnsorted("adj")
            .BuildAddUnsorted("adv")
            .BuildAddUnsorted("attr")
            .BuildAddUnsorted("decl as")
            .BuildAddUnsorted("in cpds")
            .BuildAddUnsorted("interj")
            .BuildAddUnsorted("inv")
            .BuildAddUnsorted("konj")
            .BuildAddUnsorted("n")
            .BuildAddUnsorted("no pl")
            .BuildAddUnsorted("num")
            .BuildAddUnsorted("or")
            .BuildAddUnsorted("pl")
            .BuildAddUnsorted("präp")
            .BuildAddUnsorted("pred")
            .BuildAddUnsorted("prep")
            .BuildAddUnsorted("ptp")
            .BuildAddUnsorted("sing")
            .BuildAddUnsorted("usu pl")

            .BuildAddUnsorted("f -")
            .BuildAddUnsorted("f -, -en")
            .BuildAddUnsorted("f -, -n")
            .BuildAddUnsorted("f -, -nen")
            .BuildAddUnsorted("f -, -s")
            .BuildAddUnsorted("f -, -se")

            .BuildAddUnsorted("m -, -se")

            .BuildAddUnsorted("m")
            .BuildAddUnsorted("m -en, -en")
            .BuildAddUnsorted("m -es, -e")
            .BuildAddUnsorted("m -(es), -e")
            .BuildAddUnsorted("m -(e)s, -e")
            .BuildAddUnsorted("m -(e)s, ÷e")
            .BuildAddUnsorted("m -(e)s, ÷e or (hum, inf) ÷er")
            .BuildAddUnsorted("m -(e)s, -s")
            .BuildAddUnsorted("m -(e)s, -s or -e")
            .BuildAddUnsorted("m -n, -n")
            .BuildAddUnsorted("m -s, -")
            .BuildAddUnsorted("m -s, ÷")
            .BuildAddUnsorted("m -s, ÷e")
            .BuildAddUnsorted("m -s, -e")
            .BuildAddUnsorted("m -s, -s")
            .BuildAddUnsorted("m (S Ger)")

            .BuildAddUnsorted("nt")
            .BuildAddUnsorted("nt -")
            .BuildAddUnsorted("nt - -s")
            .BuildAddUnsorted("nt -s")
            .BuildAddUnsorted("nt -(s)")
            .BuildAddUnsorted("nt -s, -")
            .BuildAddUnsorted("nt -s, -e")
            .BuildAddUnsorted("nt -s, ÷er")
            .BuildAddUnsorted("nt -s, -s")
            .BuildAddUnsorted("nt -(s), -(s)")

            .BuildAddUnsorted("nt")
            .BuildAddUnsorted("-s")

            .BuildAddUnsorted("vi sep irreg")
            .BuildAddUnsorted("vt")

            .BuildAddUnsorted("-(e)n")
            .BuildAddUnsorted("-(e)s")
            .BuildAddUnsorted("-(e)s oder -en")
            .BuildAddUnsorted("-(e)s oder -en, -e(n)")
            .BuildAddUnsorted("-(e)s, -e")
            .BuildAddUnsorted("-(e)s, -s")
            .BuildAddUnsorted("-, -")
            .BuildAddUnsorted("-, -en")
            .BuildAddUnsorted("-, kein Pl.")
            .BuildAddUnsorted("-, -n")
            .BuildAddUnsorted("-, -nen")
            .BuildAddUnsorted("-, -s")
            .BuildAddUnsorted("-, -se")
            .BuildAddUnsorted("-en, -en")
            .BuildAddUnsorted("-es, -e")
            .BuildAddUnsorted("-(es), -e")
            .BuildAddUnsorted("-n, -n")
            .BuildAddUnsorted("-s")
            .BuildAddUnsorted("-s, -")
            .BuildAddUnsorted("-s, - oder fam. -s")
            .BuildAddUnsorted("-s, -e")
            .BuildAddUnsorted("-s, -en")
            .BuildAddUnsorted("-s, -er")
            .BuildAddUnsorted("-s, -ien")
            .BuildAddUnsorted("-s, kein Pl.")
            .BuildAddUnsorted("-s, -s")
            .BuildAddUnsorted("-(s), -(s)")

            .BuildAddUnsorted("(-)")
            .BuildAddUnsorted("(-,-)")
            .BuildAddUnsorted("(-,-en)")
            .BuildAddUnsorted("(-,-n)")
            .BuildAddUnsorted("(-,-nen)")
            .BuildAddUnsorted("(-,-s)")
            .BuildAddUnsorted("(-,-se)")
            .BuildAddUnsorted("(-en,-en)")
            .BuildAddUnsorted("(-es,-e)")
            .BuildAddUnsorted("(-[e]s, -e)")
            .BuildAddUnsorted("(-n,-n)")
            .BuildAddUnsorted("(-s)")
            .BuildAddUnsorted("(-[s])")
            .BuildAddUnsorted("(-s,-)")
            .BuildAddUnsorted("(-s, e)")
            .BuildAddUnsorted("(-s,-e)")
            .BuildAddUnsorted("(-s,-en)")
            .BuildAddUnsorted("(-s,-er)")
            .BuildAddUnsorted("(-s,-ien)")
            .BuildAddUnsorted("(-s,-s)")
            .BuildAddUnsorted("(-ses,-se)")

            .BuildAddUnsorted("(trennb., -ge-)")
            .BuildAddUnsorted("(trennb., hat)")
            .BuildAddUnsorted("(trennb., ist)")
            .BuildAddUnsorted("(trennb., hat -ge-)")
            .BuildAddUnsorted("(trennb., ist -ge-)")
            .BuildAddUnsorted("(unreg., trennb., -ge-)")
            .BuildAddUnsorted("(unreg., trennb., hat)")
            .BuildAddUnsorted("(unreg., trennb., ist)")
            .BuildAddUnsorted("(unreg., trennb., hat -ge-)")
            .BuildAddUnsorted("(unreg., trennb., ist -ge-)")
            .BuildAddUnsorted("(unreg., trennb., hat -ge)")

            .BuildAddUnsorted("a.")
            .BuildAddUnsorted("abbr.")
            .BuildAddUnsorted("abgek.")
            .BuildAddUnsorted("Abk.")
            .BuildAddUnsorted("acc.")
            .BuildAddUnsorted("adj.")
            .BuildAddUnsorted("Adj.")
            .BuildAddUnsorted("adv.")
            .BuildAddUnsorted("Adv.")
            .BuildAddUnsorted("Akk.")
            .BuildAddUnsorted("allg.")
            .BuildAddUnsorted("altm.")
            .BuildAddUnsorted("Am.")
            .BuildAddUnsorted("amer.")
            .BuildAddUnsorted("Amtsspr.")
            .BuildAddUnsorted("antiq.")
            .BuildAddUnsorted("Arab.")
            .BuildAddUnsorted("art.")
            .BuildAddUnsorted("Art.")
            .BuildAddUnsorted("attr.")
            .BuildAddUnsorted("Austral.")
            .BuildAddUnsorted("b.s.")
            .BuildAddUnsorted("Bergsteigen")
            .BuildAddUnsorted("best.")
            .BuildAddUnsorted("bibl.")
            .BuildAddUnsorted("Brit.")
            .BuildAddUnsorted("brit.")
            .BuildAddUnsorted("bzw.")
            .BuildAddUnsorted("cj.")
            .BuildAddUnsorted("coll.")
            .BuildAddUnsorted("comp.")
            .BuildAddUnsorted("contp.")
            .BuildAddUnsorted("Dat.")
            .BuildAddUnsorted("dat.")
            .BuildAddUnsorted("dem.")
            .BuildAddUnsorted("Dem.")
            .BuildAddUnsorted("dem.pron.")
            .BuildAddUnsorted("dial.")
            .BuildAddUnsorted("Dial.")
            .BuildAddUnsorted("Dim.")
            .BuildAddUnsorted("engS.")
            .BuildAddUnsorted("etc.")
            .BuildAddUnsorted("euph.")
            .BuildAddUnsorted("euphem.")
            .BuildAddUnsorted("ev.")
            .BuildAddUnsorted("f")
            .BuildAddUnsorted("fachspr.")
            .BuildAddUnsorted("fam.")
            .BuildAddUnsorted("fig.")
            .BuildAddUnsorted("förm.")
            .BuildAddUnsorted("Fr.")
            .BuildAddUnsorted("frz.")
            .BuildAddUnsorted("geh.")
            .BuildAddUnsorted("Gen.")
            .BuildAddUnsorted("gen.")
            .BuildAddUnsorted("ger.")
            .BuildAddUnsorted("Ger.")
            .BuildAddUnsorted("gespr.")
            .BuildAddUnsorted("Ggs.")
            .BuildAddUnsorted("Hilfsv.")
            .BuildAddUnsorted("hum.")
            .BuildAddUnsorted("humor.")
            .BuildAddUnsorted("Id.")
            .BuildAddUnsorted("Imperf.")
            .BuildAddUnsorted("impers.")
            .BuildAddUnsorted("in Zssgn")
            .BuildAddUnsorted("ind.")
            .BuildAddUnsorted("indekl.")
            .BuildAddUnsorted("inf.")
            .BuildAddUnsorted("Inf.")
            .BuildAddUnsorted("Interj.")
            .BuildAddUnsorted("Interr.")
            .BuildAddUnsorted("interrog.")
            .BuildAddUnsorted("intr.")
            .BuildAddUnsorted("Ir.")
            .BuildAddUnsorted("iro.")
            .BuildAddUnsorted("irr.")
            .BuildAddUnsorted("ital.")
            .BuildAddUnsorted("Jugendspr.")
            .BuildAddUnsorted("kath.")
            .BuildAddUnsorted("Kinderspr.")
            .BuildAddUnsorted("Koll.")
            .BuildAddUnsorted("Komp.")
            .BuildAddUnsorted("Konj.")
            .BuildAddUnsorted("konkr.")
            .BuildAddUnsorted("konstr.")
            .BuildAddUnsorted("Kurzf.")
            .BuildAddUnsorted("Landvermessung")
            .BuildAddUnsorted("Lat.")
            .BuildAddUnsorted("m")
            .BuildAddUnsorted("Modalv.")
            .BuildAddUnsorted("n")
            .BuildAddUnsorted("neg.")
            .BuildAddUnsorted("neg. rel. pron.")
            .BuildAddUnsorted("neg.!")
            .BuildAddUnsorted("nom.")
            .BuildAddUnsorted("Nom.")
            .BuildAddUnsorted("nordd.")
            .BuildAddUnsorted("npr.")
            .BuildAddUnsorted("o.s.")
            .BuildAddUnsorted("Obj.")
            .BuildAddUnsorted("obs.")
            .BuildAddUnsorted("ostd.")
            .BuildAddUnsorted("österr.")
            .BuildAddUnsorted("Österr.")
            .BuildAddUnsorted("östr.")
            .BuildAddUnsorted("p.p.")
            .BuildAddUnsorted("p.pr.")
            .BuildAddUnsorted("Part.")
            .BuildAddUnsorted("pass.")
            .BuildAddUnsorted("pej.")
            .BuildAddUnsorted("Perf.")
            .BuildAddUnsorted("pers.")
            .BuildAddUnsorted("pers. pron.")
            .BuildAddUnsorted("pl.")
            .BuildAddUnsorted("Pl.")
            .BuildAddUnsorted("poet.")
            .BuildAddUnsorted("Poss.")
            .BuildAddUnsorted("poss. pron.")
            .BuildAddUnsorted("Poss. Pron.")
            .BuildAddUnsorted("Postwesen")
            .BuildAddUnsorted("präd.")
            .BuildAddUnsorted("Präp.")
            .BuildAddUnsorted("Präs.")
            .BuildAddUnsorted("pred.")
            .BuildAddUnsorted("pres.")
            .BuildAddUnsorted("pres. p.")
            .BuildAddUnsorted("pret.")
            .BuildAddUnsorted("pron.")
            .BuildAddUnsorted("Pron.")
            .BuildAddUnsorted("pron. (interrog.)")
            .BuildAddUnsorted("pron. (relativ)")
            .BuildAddUnsorted("pron. interrog.")
            .BuildAddUnsorted("pron. rel.")
            .BuildAddUnsorted("prp.")
            .BuildAddUnsorted("Redew.")
            .BuildAddUnsorted("refl.")
            .BuildAddUnsorted("refl. pron.")
            .BuildAddUnsorted("reg.")
            .BuildAddUnsorted("reg.adv.")
            .BuildAddUnsorted("Rel.")
            .BuildAddUnsorted("rel. pron.")
            .BuildAddUnsorted("Russ.")
            .BuildAddUnsorted("s.")
            .BuildAddUnsorted("s.o.")
            .BuildAddUnsorted("s.th.")
            .BuildAddUnsorted("schw.")
            .BuildAddUnsorted("schweiz.")
            .BuildAddUnsorted("Scot.")
            .BuildAddUnsorted("sg.")
            .BuildAddUnsorted("Sg.")
            .BuildAddUnsorted("Sl.")
            .BuildAddUnsorted("Sprichw.")
            .BuildAddUnsorted("subj.")
            .BuildAddUnsorted("subst.")
            .BuildAddUnsorted("Subst.")
            .BuildAddUnsorted("südd.")
            .BuildAddUnsorted("sup.")
            .BuildAddUnsorted("Sup.")
            .BuildAddUnsorted("trennb.")
            .BuildAddUnsorted("unbest.")
            .BuildAddUnsorted("undekl.")
            .BuildAddUnsorted("unpers.")
            .BuildAddUnsorted("unreg.")
            .BuildAddUnsorted("untr.")
            .BuildAddUnsorted("v/aux.")
            .BuildAddUnsorted("v/i")
            .BuildAddUnsorted("v/i.")
            .BuildAddUnsorted("v/i. (ist)")
            .BuildAddUnsorted("v/refl")
            .BuildAddUnsorted("v/refl.")
            .BuildAddUnsorted("v/t")
            .BuildAddUnsorted("v/t.")
            .BuildAddUnsorted("v/t. (hat)")
            .BuildAddUnsorted("v/t., v/i. und v/refl.")
            .BuildAddUnsorted("vgl.")
            .BuildAddUnsorted("vt/i")
            .BuildAddUnsorted("vt/i.")
            .BuildAddUnsorted("vulg.")
            .BuildAddUnsorted("weitS.")
            .BuildAddUnsorted("wörtl.")
            .BuildAddUnsorted("z. B.")
            .BuildAddUnsorted("Zahlw.")
            .BuildAddUnsorted("®")
            .BuildAddUnsorted("abr")
            .BuildAddUnsorted("abs")
            .BuildAddUnsorted("abus")
            .BuildAddUnsorted("acc")
            .BuildAddUnsorted("adj")
            .BuildAddUnsorted("adj/dém")
            .BuildAddUnsorted("adj/ind")
            .BuildAddUnsorted("adj/int")
            .BuildAddUnsorted("adj/poss")
            .BuildAddUnsorted("adjt")
            .BuildAddUnsorted("adv")
            .BuildAddUnsorted("advt")
            .BuildAddUnsorted("arg")
            .BuildAddUnsorted("coll")
            .BuildAddUnsorted("comp")
            .BuildAddUnsorted("conj")
            .BuildAddUnsorted("dat")
            .BuildAddUnsorted("déf")
            .BuildAddUnsorted("Dep.")
            .BuildAddUnsorted("enf")
            .BuildAddUnsorted("etc")
            .BuildAddUnsorted("f")
            .BuildAddUnsorted("f/pl")
            .BuildAddUnsorted("fam")
            .BuildAddUnsorted("fig")
            .BuildAddUnsorted("frz")
            .BuildAddUnsorted("gén")
            .BuildAddUnsorted("ind")
            .BuildAddUnsorted("inf")
            .BuildAddUnsorted("int")
            .BuildAddUnsorted("inv")
            .BuildAddUnsorted("iron")
            .BuildAddUnsorted("j")
            .BuildAddUnsorted("litt")
            .BuildAddUnsorted("loc")
            .BuildAddUnsorted("loc/adj")
            .BuildAddUnsorted("loc/adv")
            .BuildAddUnsorted("loc/conj")
            .BuildAddUnsorted("loc/prép")
            .BuildAddUnsorted("m")
            .BuildAddUnsorted("m/pl")
            .BuildAddUnsorted("n")
            .BuildAddUnsorted("n/pl")
            .BuildAddUnsorted("n/pr")
            .BuildAddUnsorted("→ n/pr")
            .BuildAddUnsorted("nordd")
            .BuildAddUnsorted("num/c")
            .BuildAddUnsorted("num/o")
            .BuildAddUnsorted("obj/dir")
            .BuildAddUnsorted("obj/indir")
            .BuildAddUnsorted("od")
            .BuildAddUnsorted("österr")
            .BuildAddUnsorted("p/fort")
            .BuildAddUnsorted("p/p")
            .BuildAddUnsorted("p/pr")
            .BuildAddUnsorted("par ext")
            .BuildAddUnsorted("partic")
            .BuildAddUnsorted("péj")
            .BuildAddUnsorted("pl")
            .BuildAddUnsorted("plais")
            .BuildAddUnsorted("poét")
            .BuildAddUnsorted("pop")
            .BuildAddUnsorted("pr")
            .BuildAddUnsorted("pr/dém")
            .BuildAddUnsorted("pr/ind")
            .BuildAddUnsorted("pr/int")
            .BuildAddUnsorted("pr/pers")
            .BuildAddUnsorted("pr/poss")
            .BuildAddUnsorted("pr/rel")
            .BuildAddUnsorted("pr dem")
            .BuildAddUnsorted("pr indef")
            .BuildAddUnsorted("pr int")
            .BuildAddUnsorted("pr pers")
            .BuildAddUnsorted("pr pos")
            .BuildAddUnsorted("pr rel")
            .BuildAddUnsorted("prép")
            .BuildAddUnsorted("prov")
            .BuildAddUnsorted("qc")
            .BuildAddUnsorted("qn")
            .BuildAddUnsorted("sc")
            .BuildAddUnsorted("schweiz")
            .BuildAddUnsorted("sg")
            .BuildAddUnsorted("st/s")
            .BuildAddUnsorted("subj")
            .BuildAddUnsorted("subst")
            .BuildAddUnsorted("südd")
            .BuildAddUnsorted("sup")
            .BuildAddUnsorted("t/t")
            .BuildAddUnsorted("v/aux")
            .BuildAddUnsorted("v/i")
            .BuildAddUnsorted("v/imp")
            .BuildAddUnsorted("v/pr")
            .BuildAddUnsorted("v/t")
            .BuildAddUnsorted("v/t/indir")
            .BuildAddUnsorted("vulg")

            .BuildAddUnsorted("a")
            .BuildAddUnsorted("®")
            .BuildAddUnsorted("acc")
            .BuildAddUnsorted("accorc")
            .BuildAddUnsorted("agg")
            .BuildAddUnsorted("agg inv")
            .BuildAddUnsorted("artc")
            .BuildAddUnsorted("artc det")
            .BuildAddUnsorted("artc indet")
            .BuildAddUnsorted("aus.")
            .BuildAddUnsorted("avv")
            .BuildAddUnsorted("avv pron")
            .BuildAddUnsorted("compar")
            .BuildAddUnsorted("condiz")
            .BuildAddUnsorted("cong")
            .BuildAddUnsorted("congiunt")
            .BuildAddUnsorted("congiunt pass")
            .BuildAddUnsorted("dat")
            .BuildAddUnsorted("dimostr")
            .BuildAddUnsorted("enfat")
            .BuildAddUnsorted("etw.")
            .BuildAddUnsorted("f")
            .BuildAddUnsorted("f/m")
            .BuildAddUnsorted("fut")
            .BuildAddUnsorted("gen")
            .BuildAddUnsorted("ger")
            .BuildAddUnsorted("imper")
            .BuildAddUnsorted("imperf")
            .BuildAddUnsorted("impers")
            .BuildAddUnsorted("indef")
            .BuildAddUnsorted("inf")
            .BuildAddUnsorted("interiez")
            .BuildAddUnsorted("interrog")
            .BuildAddUnsorted("inv.")
            .BuildAddUnsorted("jd")
            .BuildAddUnsorted("jdm")
            .BuildAddUnsorted("jdn")
            .BuildAddUnsorted("jds")
            .BuildAddUnsorted("m")
            .BuildAddUnsorted("m/f")
            .BuildAddUnsorted("n")
            .BuildAddUnsorted("nom")
            .BuildAddUnsorted("p/pass")
            .BuildAddUnsorted("p/pres")
            .BuildAddUnsorted("part.at.")
            .BuildAddUnsorted("pass rem")
            .BuildAddUnsorted("pers")
            .BuildAddUnsorted("pl")
            .BuildAddUnsorted("poss")
            .BuildAddUnsorted("prep")
            .BuildAddUnsorted("pres")
            .BuildAddUnsorted("pret")
            .BuildAddUnsorted("pron")
            .BuildAddUnsorted("pron dimostr")
            .BuildAddUnsorted("qcn.")
            .BuildAddUnsorted("qcs.")
            .BuildAddUnsorted("rafforz")
            .BuildAddUnsorted("rel")
            .BuildAddUnsorted("rif")
            .BuildAddUnsorted("s")
            .BuildAddUnsorted("sg")
            .BuildAddUnsorted("spec")
            .BuildAddUnsorted("u.")
            .BuildAddUnsorted("v/i")
            .BuildAddUnsorted("v/m")
            .BuildAddUnsorted("v/pr")
            .BuildAddUnsorted("v/r")
            .BuildAddUnsorted("v/t")

            .BuildAddUnsorted("(A)")
            .BuildAddUnsorted("(D)")
            .BuildAddUnsorted("(G)")
            .BuildAddUnsorted("ac")
            .BuildAddUnsorted("adv")
            .BuildAddUnsorted("al.d.N")
            .BuildAddUnsorted("al.d.S")
            .BuildAddUnsorted("allg")
            .BuildAddUnsorted("antig")
            .BuildAddUnsorted("art")
            .BuildAddUnsorted("bes")
            .BuildAddUnsorted("cj")
            .BuildAddUnsorted("col")
            .BuildAddUnsorted("comp")
            .BuildAddUnsorted("concr")
            .BuildAddUnsorted("corresp. a")
            .BuildAddUnsorted("cult")
            .BuildAddUnsorted("dat")
            .BuildAddUnsorted("desp")
            .BuildAddUnsorted("dim")
            .BuildAddUnsorted("drog")
            .BuildAddUnsorted("espec")
            .BuildAddUnsorted("etc")
            .BuildAddUnsorted("etw")
            .BuildAddUnsorted("euf")
            .BuildAddUnsorted("f")
            .BuildAddUnsorted("fam")
            .BuildAddUnsorted("fig")
            .BuildAddUnsorted("f/pl")
            .BuildAddUnsorted("frec")
            .BuildAddUnsorted("Gaunerspr")
            .BuildAddUnsorted("geh")
            .BuildAddUnsorted("gen")
            .BuildAddUnsorted("gener")
            .BuildAddUnsorted("ger")
            .BuildAddUnsorted("Ggs")
            .BuildAddUnsorted("hum")
            .BuildAddUnsorted("i. e. S")
            .BuildAddUnsorted("imp")
            .BuildAddUnsorted("impers")
            .BuildAddUnsorted("impf")
            .BuildAddUnsorted("incorr")
            .BuildAddUnsorted("ind")
            .BuildAddUnsorted("indef")
            .BuildAddUnsorted("inf")
            .BuildAddUnsorted("int")
            .BuildAddUnsorted("interr")
            .BuildAddUnsorted("inv")
            .BuildAddUnsorted("iron")
            .BuildAddUnsorted("irón")
            .BuildAddUnsorted("irr")
            .BuildAddUnsorted("i. w. S")
            .BuildAddUnsorted("jerga h")
            .BuildAddUnsorted("jerga mil")
            .BuildAddUnsorted("Jugendspr")
            .BuildAddUnsorted("Kinderspr")
            .BuildAddUnsorted("koll")
            .BuildAddUnsorted("leng. inf")
            .BuildAddUnsorted("leng. juv")
            .BuildAddUnsorted("lit")
            .BuildAddUnsorted("loc")
            .BuildAddUnsorted("m")
            .BuildAddUnsorted("m,f")
            .BuildAddUnsorted("m,n")
            .BuildAddUnsorted("m/pl")
            .BuildAddUnsorted("mst")
            .BuildAddUnsorted("n")
            .BuildAddUnsorted("neg!")
            .BuildAddUnsorted("nom")
            .BuildAddUnsorted("n/pl")
            .BuildAddUnsorted("n/pr")
            .BuildAddUnsorted("num")
            .BuildAddUnsorted("o")
            .BuildAddUnsorted("od")
            .BuildAddUnsorted("onom")
            .BuildAddUnsorted("part")
            .BuildAddUnsorted("p. ej")
            .BuildAddUnsorted("p. ext")
            .BuildAddUnsorted("pl")
            .BuildAddUnsorted("poet")
            .BuildAddUnsorted("poét")
            .BuildAddUnsorted("pop")
            .BuildAddUnsorted("p/p")
            .BuildAddUnsorted("p/prs")
            .BuildAddUnsorted("pr/dem")
            .BuildAddUnsorted("pr/indef")
            .BuildAddUnsorted("pr/int")
            .BuildAddUnsorted("pr/pers")
            .BuildAddUnsorted("pr/pos")
            .BuildAddUnsorted("pr/ref")
            .BuildAddUnsorted("pref")
            .BuildAddUnsorted("pret")
            .BuildAddUnsorted("pron")
            .BuildAddUnsorted("prov")
            .BuildAddUnsorted("prp")
            .BuildAddUnsorted("prs")
            .BuildAddUnsorted("reg")
            .BuildAddUnsorted("resp")
            .BuildAddUnsorted("subj")
            .BuildAddUnsorted("sup")
            .BuildAddUnsorted("sust")
            .BuildAddUnsorted("tb")
            .BuildAddUnsorted("t/t")
            .BuildAddUnsorted("tv")
            .BuildAddUnsorted("u")
            .BuildAddUnsorted("v.")
            .BuildAddUnsorted("v/aux")
            .BuildAddUnsorted("v/i")
            .BuildAddUnsorted("v/imp")
            .BuildAddUnsorted("v/modal")
            .BuildAddUnsorted("v/r")
            .BuildAddUnsorted("v/t")
            .BuildAddUnsorted("vulg")
            .BuildAddUnsorted("y")
            .BuildAddUnsorted("z. B.")
            .BuildAddUnsorted("Zssgn")

            .BuildAddUnsorted("austr")
            .BuildAddUnsorted("helv")
            .BuildAddUnsorted("nordd")
            .BuildAddUnsorted("österr")
            .BuildAddUnsorted("schweiz")
            .BuildAddUnsorted("südd")

            .BuildAddUnsorted("Am.")
            .BuildAddUnsorted("Am. Cent")
            .BuildAddUnsorted("Am. Mer")
            .BuildAddUnsorted("Am. reg")
            .BuildAddUnsorted("Am. trop")
            .BuildAddUnsorted("Arg")
            .BuildAddUnsorted("Bol")
            .BuildAddUnsorted("BRD")
            .BuildAddUnsorted("C. Rica")
            .BuildAddUnsorted("Chile")
            .BuildAddUnsorted("Col")
            .BuildAddUnsorted("Cuba")
            .BuildAddUnsorted("Ec")
            .BuildAddUnsorted("Esp")
            .BuildAddUnsorted("Guat")
            .BuildAddUnsorted("Guay")
            .BuildAddUnsorted("Hond")
            .BuildAddUnsorted("Mex")
            .BuildAddUnsorted("Méx")
            .BuildAddUnsorted("Nic")
            .BuildAddUnsorted("Pan")
            .BuildAddUnsorted("Par")
            .BuildAddUnsorted("Perú")
            .BuildAddUnsorted("Peru")
            .BuildAddUnsorted("P. Rico")
            .BuildAddUnsorted("Rpl")
            .BuildAddUnsorted("S. Dgo")
            .BuildAddUnsorted("Salv")
            .BuildAddUnsorted("Span")
            .BuildAddUnsorted("Ur")
            .BuildAddUnsorted("Ven")
            .BuildAddUnsorted("Am Centr")
            .BuildAddUnsorted("Am Mer")
            .BuildAddUnsorted("Am reg")
            .BuildAddUnsorted("Am süd")
            .BuildAddUnsorted("Am zentr")
            .BuildAddUnsorted("andal")
            .BuildAddUnsorted("Austr")
            .BuildAddUnsorted("Brit")
            .BuildAddUnsorted("Nordd")
            .BuildAddUnsorted("RPl")
            .BuildAddUnsorted("schott")
            .BuildAddUnsorted("Schweiz")
            .BuildAddUnsorted("Sp")
            .BuildAddUnsorted("span")
            .BuildAddUnsorted("Südd")
            .BuildAddUnsorted("Suiza")

            .BuildAddUnsorted("(förml)")

            .BuildAddUnsorted("mpl")
            .BuildAddUnsorted("adj/adv")
            .BuildAddUnsorted("adv/adj")
            .BuildAddUnsorted("N")
            .BuildAddUnsorted("nw.")
            .BuildAddUnsorted("nö.")
            .BuildAddUnsorted("O")
            .BuildAddUnsorted("ö.")
            .BuildAddUnsorted("S")
            .BuildAddUnsorted("sö.")
            .BuildAddUnsorted("sw.")
            .BuildAddUnsorted("W")
            .BuildAddUnsorted("w.")

            .BuildAddUnsorted("abgek")
            .BuildAddUnsorted("Abl.")
            .BuildAddUnsorted("abl. abs.")
            .BuildAddUnsorted("abs.")
            .BuildAddUnsorted("Abstr.")
            .BuildAddUnsorted("abstr.")
            .BuildAddUnsorted("AcI.")
            .BuildAddUnsorted("adj.")
            .BuildAddUnsorted("adv.")
            .BuildAddUnsorted("advers.")
            .BuildAddUnsorted("akt.")
            .BuildAddUnsorted("altl.")
            .BuildAddUnsorted("Appos.")
            .BuildAddUnsorted("Bed.")
            .BuildAddUnsorted("bsd.")
            .BuildAddUnsorted("ca.")
            .BuildAddUnsorted("cm")
            .BuildAddUnsorted("d. h.")
            .BuildAddUnsorted("Dat.")
            .BuildAddUnsorted("Defekt.")
            .BuildAddUnsorted("Demin.")
            .BuildAddUnsorted("Dempr.")
            .BuildAddUnsorted("Denom.")
            .BuildAddUnsorted("Desid.")
            .BuildAddUnsorted("Determpr.")
            .BuildAddUnsorted("dir.")
            .BuildAddUnsorted("distr.")
            .BuildAddUnsorted("dopp.")
            .BuildAddUnsorted("erg.")
            .BuildAddUnsorted("evtl.")
            .BuildAddUnsorted("fdl.")
            .BuildAddUnsorted("fin.")
            .BuildAddUnsorted("Fins.")
            .BuildAddUnsorted("frdl.")
            .BuildAddUnsorted("Frequ.")
            .BuildAddUnsorted("Frgs.")
            .BuildAddUnsorted("Fut.")
            .BuildAddUnsorted("fut.")
            .BuildAddUnsorted("Fut. ex.")
            .BuildAddUnsorted("Fw.")
            .BuildAddUnsorted("g")
            .BuildAddUnsorted("geb.")
            .BuildAddUnsorted("Gen.")
            .BuildAddUnsorted("Gen. obi.")
            .BuildAddUnsorted("Gen. subi.")
            .BuildAddUnsorted("gest.")
            .BuildAddUnsorted("gramm.")
            .BuildAddUnsorted("h.")
            .BuildAddUnsorted("Hdschr.")
            .BuildAddUnsorted("Imp.")
            .BuildAddUnsorted("Impf.")
            .BuildAddUnsorted("Ind.")
            .BuildAddUnsorted("indef.")
            .BuildAddUnsorted("indir.")
            .BuildAddUnsorted("indir. Frgs.")
            .BuildAddUnsorted("Indpr.")
            .BuildAddUnsorted("inf.")
            .BuildAddUnsorted("Inkoh.")
            .BuildAddUnsorted("Inschr.")
            .BuildAddUnsorted("Intens.")
            .BuildAddUnsorted("Interrogpr.")
            .BuildAddUnsorted("iron.")
            .BuildAddUnsorted("Iterat.")
            .BuildAddUnsorted("jd.")
            .BuildAddUnsorted("jdm.")
            .BuildAddUnsorted("jdn.")
            .BuildAddUnsorted("jds.")
            .BuildAddUnsorted("Jh.")
            .BuildAddUnsorted("kaus.")
            .BuildAddUnsorted("kg")
            .BuildAddUnsorted("Kjtn.")
            .BuildAddUnsorted("Kjtv.")
            .BuildAddUnsorted("KL")
            .BuildAddUnsorted("klass.")
            .BuildAddUnsorted("km")
            .BuildAddUnsorted("konsek.")
            .BuildAddUnsorted("Konseks.")
            .BuildAddUnsorted("konz.")
            .BuildAddUnsorted("Konzs.")
            .BuildAddUnsorted("l")
            .BuildAddUnsorted("lat.")
            .BuildAddUnsorted("Ldsch.")
            .BuildAddUnsorted("lit.")
            .BuildAddUnsorted("log.")
            .BuildAddUnsorted("Lw.")
            .BuildAddUnsorted("MA")
            .BuildAddUnsorted("mdl.")
            .BuildAddUnsorted("metr.")
            .BuildAddUnsorted("mlat.")
            .BuildAddUnsorted("mod.")
            .BuildAddUnsorted("n")
            .BuildAddUnsorted("n. Chr.")
            .BuildAddUnsorted("Nbs.")
            .BuildAddUnsorted("NcI.")
            .BuildAddUnsorted("Neg.")
            .BuildAddUnsorted("neg.")
            .BuildAddUnsorted("nkl.")
            .BuildAddUnsorted("nlat.")
            .BuildAddUnsorted("Num.")
            .BuildAddUnsorted("Num. adv.")
            .BuildAddUnsorted("Num. card.")
            .BuildAddUnsorted("Num. distr.")
            .BuildAddUnsorted("Num. ord.")
            .BuildAddUnsorted("od.")
            .BuildAddUnsorted("örtl.")
            .BuildAddUnsorted("P.")
            .BuildAddUnsorted("p.")
            .BuildAddUnsorted("P.P.P.")
            .BuildAddUnsorted("Part. Perf.")
            .BuildAddUnsorted("Part. Präs.")
            .BuildAddUnsorted("pejor.")
            .BuildAddUnsorted("persön.")
            .BuildAddUnsorted("Philos.")
            .BuildAddUnsorted("philos.")
            .BuildAddUnsorted("Plqpf.")
            .BuildAddUnsorted("Pos.")
            .BuildAddUnsorted("pos.")
            .BuildAddUnsorted("Posspr.")
            .BuildAddUnsorted("Präd.")
            .BuildAddUnsorted("Präf.")
            .BuildAddUnsorted("Prop.")
            .BuildAddUnsorted("qual.")
            .BuildAddUnsorted("quant.")
            .BuildAddUnsorted("räuml.")
            .BuildAddUnsorted("Reflpr.")
            .BuildAddUnsorted("rel.")
            .BuildAddUnsorted("Rels.")
            .BuildAddUnsorted("scherzh.")
            .BuildAddUnsorted("schriftl.")
            .BuildAddUnsorted("sog.")
            .BuildAddUnsorted("spätl.")
            .BuildAddUnsorted("Subj.")
            .BuildAddUnsorted("subst.")
            .BuildAddUnsorted("Supl.")
            .BuildAddUnsorted("Synon.")
            .BuildAddUnsorted("synon.")
            .BuildAddUnsorted("trans.")
            .BuildAddUnsorted("übh.")
            .BuildAddUnsorted("unkl.")
            .BuildAddUnsorted("unpersön.")
            .BuildAddUnsorted("urspr.")
            .BuildAddUnsorted("v. Chr.")
            .BuildAddUnsorted("Vf.")
            .BuildAddUnsorted("vkl.")
            .BuildAddUnsorted("Vok.")
            .BuildAddUnsorted("z. Zt.")
            .BuildAddUnsorted("zeitl.")
            .BuildAddUnsorted("zw.")

            .BuildAddUnsorted("a/c")
            .BuildAddUnsorted("abk")
            .BuildAddUnsorted("acus")
            .BuildAddUnsorted("advl")
            .BuildAddUnsorted("akk")
            .BuildAddUnsorted("Akk Obj")
            .BuildAddUnsorted("alg")
            .BuildAddUnsorted("Art")
            .BuildAddUnsorted("av")
            .BuildAddUnsorted("best")
            .BuildAddUnsorted("bzw")
            .BuildAddUnsorted("Dat Obj")
            .BuildAddUnsorted("dem")
            .BuildAddUnsorted("dem Pr")
            .BuildAddUnsorted("dem pr")
            .BuildAddUnsorted("demonstr")
            .BuildAddUnsorted("Demonstrativpron")
            .BuildAddUnsorted("dial")
            .BuildAddUnsorted("emph")
            .BuildAddUnsorted("es")
            .BuildAddUnsorted("fachspr")
            .BuildAddUnsorted("Fachw")
            .BuildAddUnsorted("form")
            .BuildAddUnsorted("förml")
            .BuildAddUnsorted("fpl")
            .BuildAddUnsorted("fsg")
            .BuildAddUnsorted("h")
            .BuildAddUnsorted("(h)")
            .BuildAddUnsorted("(h, sn)")
            .BuildAddUnsorted("Imperf")
            .BuildAddUnsorted("Ind")
            .BuildAddUnsorted("indef Pr")
            .BuildAddUnsorted("insep")
            .BuildAddUnsorted("int Pr")
            .BuildAddUnsorted("Kindspr")
            .BuildAddUnsorted("komp")
            .BuildAddUnsorted("Kompos")
            .BuildAddUnsorted("konjkt")
            .BuildAddUnsorted("kop")
            .BuildAddUnsorted("leng inf")
            .BuildAddUnsorted("leng juv")
            .BuildAddUnsorted("liter")
            .BuildAddUnsorted("m/n")
            .BuildAddUnsorted("msg")
            .BuildAddUnsorted("n/f")
            .BuildAddUnsorted("n/m")
            .BuildAddUnsorted("npl")
            .BuildAddUnsorted("nsg")
            .BuildAddUnsorted("Num")
            .BuildAddUnsorted("Obj")
            .BuildAddUnsorted("p. ej.")
            .BuildAddUnsorted("Part")
            .BuildAddUnsorted("Part Perf")
            .BuildAddUnsorted("Part Präs")
            .BuildAddUnsorted("pers Pr")
            .BuildAddUnsorted("poss Pr")
            .BuildAddUnsorted("poss pr")
            .BuildAddUnsorted("pp")
            .BuildAddUnsorted("PPerf")
            .BuildAddUnsorted("pperf")
            .BuildAddUnsorted("Präf")
            .BuildAddUnsorted("präf")
            .BuildAddUnsorted("Präs")
            .BuildAddUnsorted("Prät")
            .BuildAddUnsorted("prät")
            .BuildAddUnsorted("Rel")
            .BuildAddUnsorted("rel Pr")
            .BuildAddUnsorted("rel pr")
            .BuildAddUnsorted("sb")
            .BuildAddUnsorted("selten")
            .BuildAddUnsorted("sep")
            .BuildAddUnsorted("Sl")
            .BuildAddUnsorted("sn")
            .BuildAddUnsorted("(sn)")
            .BuildAddUnsorted("Sprichw")
            .BuildAddUnsorted("sth")
            .BuildAddUnsorted("Subj")
            .BuildAddUnsorted("Subst")
            .BuildAddUnsorted("Suffix")
            .BuildAddUnsorted("Sup")
            .BuildAddUnsorted("trennb")
            .BuildAddUnsorted("umg")
            .BuildAddUnsorted("unbest")
            .BuildAddUnsorted("unbest Artikel")
            .BuildAddUnsorted("untr")
            .BuildAddUnsorted("unv")
            .BuildAddUnsorted("v")
            .BuildAddUnsorted("v/mod")
            .BuildAddUnsorted("Vb")
            .BuildAddUnsorted("vtir")
            .BuildAddUnsorted("wörtl")
            .BuildFinish(True, True)
        End With
    End Sub

    ''' <summary>
    ''' Builds an entry tree of dictionary type from raw text, handing vEDict and vDict to the base.
    ''' PreProcess runs its type-specific steps only when it receives a non-Nothing vDict or vEDict
    ''' of a matching type.
    ''' </summary>
    Friend Sub New(ByVal vstrText As String, vEDict As clsEDict, vDict As clsDict)
        MyBase.New(vstrText, clsXMLTag.menuType.Dict, Nothing, vEDict, vDict)

    End Sub

    ''' <summary>
    ''' Rewrites one raw entry line as a string and returns it. The aim is that each separator,
    ''' colon, bracket or leading label becomes an element of its own before the line is parsed into
    ''' tags. Steps run in a fixed order because later patterns look for markup that earlier ones
    ''' produce, such as the sep elements made from semicolons and commas and the normals split at
    ''' brackets. vDict and vEDict select extra steps for TW_ENG_DEU_5, the two Latin types and
    ''' HW_DEU_FRA.
    ''' </summary>
    Protected Overrides Function PreProcess(ByVal vstrLine As String, ByVal vErrorLog As clsXMLErrorLog, Optional vEDict As clsEDict = Nothing, Optional vDict As clsDict = Nothing) As String
        'entry specific caching and replacing

        Dim intSt As Integer

        Dim intGr As Integer
        Dim intGr2 As Integer
        Dim strBeginMarginSymbol As String
        Dim strEndMarginSymbol As String
        Dim intEnd As Integer, intClose As Integer
        Dim intOpenBraces As Integer
        Dim intCloseBraces As Integer, strSearchBracket As String, strReplaceBracket As String
        Dim strSepText As String
        Dim intExampleBegin As Integer, intExampleEnd As Integer
        Dim strReplace As String
        Dim strMargin As String
        Dim strSearch As String
        Dim blnSplitLine As Boolean

        ' Empty normals carry no text and would sit between elements that the patterns below
        ' expect to be adjacent.
        vstrLine = SReplace(vstrLine, "<normal></normal>", "", True)
        ' This rule and the next one must run before the general space rule below. Otherwise a
        ' trailing space normal, or a space normal followed by a comma normal, would already have
        ' become sep.space and would no longer match.
        vstrLine = SReplace(vstrLine, "<normal> </normal></entry>", "</entry>", True)
        vstrLine = SReplace(vstrLine, "<normal> </normal><normal>, </normal>", "<sep>, </sep>", True)
        vstrLine = SReplace(vstrLine, "<normal> </normal>", "<sep.space> </sep.space>", True)
        ' A double-space normal also becomes a single-space sep.space, so one space is lost.
        vstrLine = SReplace(vstrLine, "<normal>  </normal>", "<sep.space> </sep.space>", True)
        ' A comma left at the end of the lemma moves out into a comma-and-space separator. It
        ' takes the place of the sep.space just made from the following space.
        vstrLine = SReplace(vstrLine, ",</lemma><sep.space> </sep.space>", "</lemma><sep>, </sep>", True)
        ' These rules cut a closing parenthesis off the start of a normal so that it becomes its
        ' own element. The bracket splitting below and PrepareEnterToVoc both treat a normal that
        ' is only ")" as a bracket.
        vstrLine = SReplace(vstrLine, "<normal>) ", "<normal>)</normal><normal> ", True)
        vstrLine = SReplace(vstrLine, "<normal>),</normal>", "<normal>)</normal><normal>,</normal>", True)
        ' A closing square bracket followed by ", " at the end of a normal is split the same way,
        ' leaving the comma and space in a normal of their own.
        vstrLine = SReplace(vstrLine, "], </normal>", "]</normal><normal>, </normal>", True)
        vstrLine = SReplace(vstrLine, "<normal>);</normal>", "<normal>)</normal><normal>;</normal>", True)
        ' A closing parenthesis followed by a colon becomes a normal and a sep.colon, whether the
        ' two came in one normal or in two.
        vstrLine = SReplace(vstrLine, "<normal>):</normal>", "<normal>)</normal><sep.colon>:</sep.colon>", True)
        vstrLine = SReplace(vstrLine, "<normal>)</normal><normal>:</normal>", "<normal>)</normal><sep.colon>:</sep.colon>", True)
        ' After an "abr" italic that follows the lemma, the leading space of the lemma variant
        ' becomes a separator of its own.
        vstrLine = SReplace(vstrLine, "</lemma><italic> abr</italic><lem.var> ", "</lemma><italic> abr</italic><sep> </sep><lem.var>", True)

        'semicolons in margin become separators
        For intGr = 1 To 4
            strBeginMarginSymbol = ""
            strEndMarginSymbol = ""
            ' One pass per element that can follow the semicolon: italic, example, num.1 and
            ' lem.var. Each pass moves a semicolon that ends a normal out into a sep element.
            ' Example: "a;</normal><italic>" becomes "a</normal><sep>;</sep><italic>".
            Select Case intGr
                Case 1 : strBeginMarginSymbol = ";</normal><italic>" : strEndMarginSymbol = "</normal><sep>;</sep><italic>"
                Case 2 : strBeginMarginSymbol = ";</normal><example>" : strEndMarginSymbol = "</normal><sep>;</sep><example>"
                Case 3 : strBeginMarginSymbol = ";</normal><num.1>" : strEndMarginSymbol = "</normal><sep>;</sep><num.1>"
                Case 4 : strBeginMarginSymbol = ";</normal><lem.var>" : strEndMarginSymbol = "</normal><sep>;</sep><lem.var>"
                ' UnexpectedCase is called for a pass number that has no pattern here; the loop
                ' bounds 1 to 4 never produce one.
                Case Else : UnexpectedCase("")
            End Select
            intSt = 1
            Do
                ' intSt is 1-based, as InStr returns it. The loop ends when no further match
                ' exists or the resume position has run past the end of the line.
                intSt = InStr(intSt, vstrLine, strBeginMarginSymbol)
                If intSt = 0 Then Exit Do
                ' A semicolon that closes a character reference such as "&eacute;" belongs to the
                ' text. The match is skipped by its own length and left unchanged.
                If SemicolonIsEndOfISOChar(vstrLine, intSt) Then
                    intSt += strBeginMarginSymbol.Length
                Else
                    ' Splices in the replacement and resumes after it. The replacement no longer
                    ' has a semicolon directly before "</normal>", so it cannot match again.
                    vstrLine = Left(vstrLine, intSt - 1) & strEndMarginSymbol & Mid(vstrLine, intSt + strBeginMarginSymbol.Length)
                    intSt += strEndMarginSymbol.Length
                End If
            Loop While intSt <= Len(vstrLine)
        Next

        ' Commas get the same treatment, each in one SReplace. No entity check is needed, because
        ' a character reference ends in a semicolon, not a comma.
        vstrLine = SReplace(vstrLine, ",</normal><italic>", "</normal><sep>,</sep><italic>", True)
        vstrLine = SReplace(vstrLine, ",</normal><example>", "</normal><sep>,</sep><example>", True)
        vstrLine = SReplace(vstrLine, ",</normal><num.1>", "</normal><sep>,</sep><num.1>", True)
        vstrLine = SReplace(vstrLine, ",</normal><lem.var>", "</normal><sep>,</sep><lem.var>", True)

        intSt = 0
        Do While True
            ' Visits each italic in turn. After the next step, intSt is the first content
            ' character, and intEnd is the position of the close tag.
            intSt = InStr(intSt + 1, vstrLine, "<italic>")
            If intSt = 0 Then Exit Do
            intSt += "<italic>".Length
            intEnd = InStr(intSt, vstrLine, "</italic>")
            If intEnd = 0 Then UnexpectedCase("") : Exit Do
            ' The text between the tags is looked up in mssaGrammar. The returned length is used
            ' as the number of leading characters that form a label.
            intClose = mssaGrammar.MaxMatchPrefixLen(Mid(vstrLine, intSt, intEnd - intSt), True, True, True, True, Nothing, 0)
            ' Nothing changes when there is no match or the match covers the whole content.
            ' Example: with 10 content characters and a match of 3, the first 3 characters stay,
            ' "</italic><italic>" is inserted, and 7 characters move into the new italic. The next
            ' search starts one character after the old content start, so it finds the inserted
            ' open tag and tests the remainder too, cutting a run of labels into one italic per
            ' label.
            If intClose > 0 And intClose < intEnd - intSt Then
                vstrLine = Left(vstrLine, intSt - 1) & Mid(vstrLine, intSt, intClose) & "</italic><italic>" & Mid(vstrLine, intSt + intClose)
            End If
        Loop
        ' A colon right after an italic becomes sep.colon, with or without a following space. A
        ' following space stays inside the sep.colon.
        vstrLine = SReplace(vstrLine, "</italic><normal>: ", "</italic><sep.colon>: </sep.colon><normal>", True)
        vstrLine = SReplace(vstrLine, "</italic><normal>:", "</italic><sep.colon>:</sep.colon><normal>", True)
        ' A colon ending a normal before an example group becomes sep.colon as well.
        vstrLine = SReplace(vstrLine, ":</normal><example.gp>", "</normal><sep.colon>:</sep.colon><example.gp>", True)
        ' Two forms become a semicolon-and-space separator: the ChrW(&H95) character with a space
        ' on each side at the end of a normal, and a normal holding only "⇒ ".
        vstrLine = SReplace(vstrLine, " " & ChrW(&H95) & " </normal>", "</normal><sep>; </sep>", True)
        vstrLine = SReplace(vstrLine, "<normal>⇒ </normal>", "<sep>; </sep>", True)
        ' " Abk von" at the end of an italic is cut into an italic of its own. PrepareEnterToVoc
        ' looks for "Abk von" as an italic's whole trimmed text.
        vstrLine = SReplace(vstrLine, " Abk von</italic>", "</italic><italic> Abk von</italic>", True)
        ' Removes empty italics, such as the one left when " Abk von" was the whole content of an
        ' italic.
        vstrLine = SReplace(vstrLine, "<italic></italic>", "", True)
        ' A "&yen;" reference that directly follows any tag's closing ">" is dropped.
        vstrLine = SReplace(vstrLine, ">&yen;", ">", True)
        ' An italic " s, Pl" is split into two italics with a comma separator between them.
        vstrLine = SReplace(vstrLine, "<italic> s, Pl</italic>", "<italic> s</italic><sep>, </sep><italic>Pl</italic>", True)
        ' Past-tense labels get a space separator in front and lose their leading space. Each
        ' pattern includes the closing tag, so each one matches only its exact italic and the
        ' patterns don't overlap.
        vstrLine = SReplace(vstrLine, "<italic> Prät</italic>", "<sep> </sep><italic>Prät</italic>", True)
        vstrLine = SReplace(vstrLine, "<italic> Prät, Part Perf</italic>", "<sep> </sep><italic>Prät, Part Perf</italic>", True)
        vstrLine = SReplace(vstrLine, "<italic> Vb: Prät, Part Perf</italic>", "<sep> </sep><italic>Vb: Prät, Part Perf</italic>", True)

        ' Empty normals are removed again. The separator rules above can leave them, for example
        ' when a normal held only the ChrW(&H95) character between spaces.
        vstrLine = SReplace(vstrLine, "<normal></normal>", "", True)
        ' A usage element holding several labels is split into one usage per label.
        ' PrepareEnterToVoc compares a usage's whole trimmed text with "fam", "vulg" and "enf", so
        ' combined text would not match.
        vstrLine = SReplace(vstrLine, "<usage> fam fig fam</usage>", "<usage> fam</usage><usage> fig</usage><usage> fam</usage>", True)
        vstrLine = SReplace(vstrLine, "<usage> fam fig</usage>", "<usage> fam</usage><usage> fig</usage>", True)
        vstrLine = SReplace(vstrLine, "<usage> fam péj</usage>", "<usage> fam</usage><usage> péj</usage>", True)

        ' Drops a trailing space separator before the end of the entry, including one made by the
        ' space rules above.
        vstrLine = SReplace(vstrLine, "<sep.space> </sep.space></entry>", "</entry>", False)
        vstrLine = SReplace(vstrLine, "<sep.colon>:</sep.colon><example.gp>", "<sep.colon>:</sep.colon>", False)
        ' Example-group wrappers are removed, so their examples become direct neighbours of the
        ' surrounding elements.
        vstrLine = SReplace(vstrLine, "<example.gp>", "", False)
        vstrLine = SReplace(vstrLine, "</example.gp>", "", False)
        ' Cross-reference text in normal or italic wrappers is renamed to plain normal and italic.
        ' The bracket isolation and bracket splitting that follow then apply to it as well.
        vstrLine = SReplace(vstrLine, "<ref.x.normal>", "<normal>", False)
        vstrLine = SReplace(vstrLine, "</ref.x.normal>", "</normal>", False)
        vstrLine = SReplace(vstrLine, "<ref.x.italic>", "<italic>", False)
        vstrLine = SReplace(vstrLine, "</ref.x.italic>", "</italic>", False)

        ' Pointed-bracket groups are isolated in normals and italics first. The round-bracket
        ' splitting that follows looks only at normals.
        vstrLine = PreProcessIsolatePointedBrackets(vstrLine, "<normal>", "</normal>")
        vstrLine = PreProcessIsolatePointedBrackets(vstrLine, "<italic>", "</italic>")

        intSt = 0
        Do While True
            ' Splits a single round bracket out of a normal. A normal is split only when it has
            ' exactly one "(" and no ")", or one ")" and no "("; balanced or repeated brackets
            ' stay in place.
            intSt = InStr(intSt + 1, vstrLine, "<normal>")
            If intSt = 0 Then Exit Do
            intSt += "<normal>".Length
            intEnd = InStr(intSt, vstrLine, "</normal>")
            If intEnd = 0 Then UnexpectedCase("") : Exit Do
            ' Content of at most two characters that trims to a lone bracket, such as " (" or ")",
            ' is already an element of its own. Skipping it avoids splitting it into empty normals
            ' around the bracket.
            If intEnd - intSt <= 2 Then
                Select Case Trim(Mid(vstrLine, intSt, intEnd - intSt))
                    Case "(" : Continue Do
                    Case ")" : Continue Do
                End Select
            End If
            ' Both counts cover only the range from the content start to the close tag.
            intOpenBraces = InstrCount(vstrLine, "(", intSt, intEnd, False)
            intCloseBraces = InstrCount(vstrLine, ")", intSt, intEnd, False)
            If intOpenBraces = 1 And intCloseBraces = 0 Then
                ' A preceding space is split off with the bracket only when the content starts
                ' with " (". Otherwise the first "(" in the content is cut out alone. Example:
                ' "<normal>ab (cd</normal>" becomes "<normal>ab
                ' </normal><normal>(</normal><normal>cd</normal>".
                If StrContainsAt(vstrLine, intSt, " (", True, 0) Then
                    strSearchBracket = " ("
                Else
                    strSearchBracket = "("
                End If
            ElseIf intOpenBraces = 0 And intCloseBraces = 1 Then
                ' intEnd - 2 is the position of the last two content characters, so ") " is taken
                ' as one unit only when it ends the content.
                If StrContainsAt(vstrLine, intEnd - 2, ") ", True, 0) Then
                    strSearchBracket = ") "
                Else
                    strSearchBracket = ")"
                End If
            Else
                Continue Do
            End If
            strReplaceBracket = "</normal><normal>" & strSearchBracket & "</normal><normal>"
            ' InStr finds the first occurrence from the content start. A match beyond this
            ' element's close tag goes to UnexpectedCase, and the line is left unchanged.
            intClose = InStr(intSt, vstrLine, strSearchBracket)
            If intClose = 0 Or intClose > intEnd Then
                UnexpectedCase("")
            Else
                vstrLine = Left(vstrLine, intClose - 1) & strReplaceBracket & Mid(vstrLine, intClose + strSearchBracket.Length)
                ' Moves past the pieces just made. The element grew by the replacement's length
                ' minus the search's, so this sum is the new position of its close tag. For "(",
                ' one character becomes 35 (9 for "</normal>", 8 for "<normal>", the bracket, then
                ' 9 and 8 again), so intSt becomes intEnd + 34. The next search starts inside that
                ' close tag, and the new pieces are not scanned again.
                intSt = intEnd - strSearchBracket.Length + strReplaceBracket.Length
            End If
        Loop
        ' Removes the empty normals left when the bracket sat at the content start or end.
        vstrLine = SReplace(vstrLine, "<normal></normal>", "", False)

        If Not vDict Is Nothing Then
            ' For this dictionary type only, a mark right after the first lemma's opening tag is
            ' removed: either "●" alone or "◊●". The Do block runs once, since every branch leaves
            ' it.
            If vDict.meintType = clsDict.menuType.TW_ENG_DEU_5 Then
                Do
                    ' The search looks for "<lemma" and then the next ">", so attributes on the
                    ' lemma tag do not affect where the mark is expected.
                    intSt = InStr(vstrLine, "<lemma", CompareMethod.Binary)
                    If intSt = 0 Then Exit Do
                    intSt = InStr(intSt, vstrLine, ">", CompareMethod.Binary)
                    If intSt = 0 Then Exit Do
                    intSt += 1
                    If StrContainsAt(vstrLine, intSt, "●", True, 0) Then
                        vstrLine = StrWithoutMid(vstrLine, intSt, intSt)
                        Exit Do
                    ElseIf StrContainsAt(vstrLine, intSt, "◊●", True, 0) Then
                        vstrLine = StrWithoutMid(vstrLine, intSt, intSt + 1)
                        Exit Do
                    Else
                        Exit Do
                    End If
                Loop
            End If
        End If

        ' AndAlso binds tighter than Or, so this reads (vDict is GSW_LAT_DEU) Or (vEDict is
        ' HW_LAT_DEU). Or evaluates both sides, and each side is guarded by its own Nothing check.
        If Not vDict Is Nothing AndAlso vDict.meintType = clsDict.menuType.GSW_LAT_DEU Or _
                Not vEDict Is Nothing AndAlso vEDict.Type = clsEDict.menuType.HW_LAT_DEU _
                Then
            ' The four separator forms are: a comma; a comma and a space; a comma followed by
            ' a "Gen." label; and homonym number 1 with a comma. strSepText holds the plain-text
            ' form of the same separator.
            For intGr = 1 To 4
                strSepText = ""
                strMargin = ""
                Select Case intGr
                    Case 1
                        strMargin = "<sep>,</sep>"
                        strSepText = ","
                    Case 2
                        strMargin = "<sep>, </sep>"
                        strSepText = ", "
                    Case 3
                        strMargin = "<sep>,</sep><italic> Gen.</italic>"
                        strSepText = ", Gen."
                    Case 4
                        strMargin = "<hom.num>1</hom.num><sep>,</sep>"
                        strSepText = "1,"
                End Select
                ' Three kinds of element may come before the separator. After a lemma or a lemma
                ' variant, the following example is renamed lem.form (blnSplitLine True). After an
                ' example, the two examples are merged into one.
                For intGr2 = 1 To 3
                    strBeginMarginSymbol = ""
                    Select Case intGr2
                        Case 1
                            strBeginMarginSymbol = "lemma"
                            blnSplitLine = True
                        Case 2
                            strBeginMarginSymbol = "lem.var"
                            blnSplitLine = True
                        Case 3
                            strBeginMarginSymbol = "example"
                            blnSplitLine = False
                    End Select
                    ' Tx fills ~1 with the element name and ~2 with the separator markup. For the
                    ' first pass with lemma this gives "</lemma><sep>,</sep><example>".
                    strSearch = Tx("</~1>~2<example>", strBeginMarginSymbol, strMargin)
                    strReplace = "</example>"
                    intSt = 0
                    Do While True
                        intSt = InStr(intSt + 1, vstrLine, strSearch)
                        If intSt = 0 Then Exit Do
                        ' intExampleBegin is the first content character of the following example,
                        ' and intExampleEnd is its close tag. Without a close tag, this pass
                        ' stops.
                        intExampleBegin = intSt + strSearch.Length
                        intExampleEnd = InStr(intExampleBegin, vstrLine, strReplace)
                        If intExampleEnd = 0 Then Exit Do
                        If blnSplitLine Then
                            ' Keeps the preceding close tag and separator and renames only the
                            ' example. Example: "</lemma><sep>,</sep><example>x</example>" becomes
                            ' "</lemma><sep>,</sep><lem.form>x</lem.form>".
                            vstrLine = Left(vstrLine, intSt - 1) & Tx("</~1>~2<lem.form>", strBeginMarginSymbol, strMargin) & Mid(vstrLine, intExampleBegin, intExampleEnd - intExampleBegin) & "</lem.form>" & Mid(vstrLine, intExampleEnd + strReplace.Length)
                        Else
                            ' Merges two examples. The first example's close tag and the separator
                            ' markup become the separator's plain text, the second example's
                            ' content follows, and one close tag ends both.
                            ' "<example>a</example><sep>, </sep><example>b</example>" becomes
                            ' "<example>a, b</example>". The search resumes one character after
                            ' the old match, so a chain a, b, c merges into one example.
                            vstrLine = Left(vstrLine, intSt - 1) & strSepText & Mid(vstrLine, intExampleBegin, intExampleEnd - intExampleBegin) & Tx("</~1>", strBeginMarginSymbol) & Mid(vstrLine, intExampleEnd + strReplace.Length)
                        End If
                    Loop
                Next
            Next

            'examples before the first number become variants of the lemma
            intSt = InStr(vstrLine, "<num.i>")
            ' The boundary is the first num.i, else the first num.1, else the first "&gt;".
            ' With none of them, no example is converted.
            If intSt = 0 Then
                intSt = InStr(vstrLine, "<num.1>")
            End If
            If intSt = 0 Then
                intSt = InStr(vstrLine, "&gt;")
            End If
            If intSt > 0 Then
                strReplace = Left(vstrLine, intSt - 1)
                ' Inside the prefix before the boundary, every example open and close tag becomes
                ' lem.var. Elements after the boundary keep their names.
                strReplace = SReplace(strReplace, "<example>", "<lem.var>", False)
                strReplace = SReplace(strReplace, "</example>", "</lem.var>", False)
                vstrLine = strReplace & Mid(vstrLine, intSt)
            End If
            ' A final period before the end of the entry is dropped from a last italic or normal.
            ' In a normal, up to two spaces after that period are dropped too.
            vstrLine = SReplace(vstrLine, ".</italic></entry>", "</italic></entry>", False)
            vstrLine = SReplace(vstrLine, ".</normal></entry>", "</normal></entry>", False)
            vstrLine = SReplace(vstrLine, ". </normal></entry>", "</normal></entry>", False)
            vstrLine = SReplace(vstrLine, ".  </normal></entry>", "</normal></entry>", False)
        End If

        ' For the two Latin types and HW_DEU_FRA, each "&lt;" and "&gt;" inside a normal
        ' becomes a normal of its own. Example: "<normal>a &lt;b</normal>" becomes "<normal>a
        ' </normal><normal>&lt;</normal><normal>b</normal>". Empty normals left at element
        ' edges are removed after the loop.
        If Not vDict Is Nothing AndAlso vDict.meintType = clsDict.menuType.GSW_LAT_DEU Or _
                Not vEDict Is Nothing AndAlso vEDict.Type = clsEDict.menuType.HW_LAT_DEU _
           Or Not vEDict Is Nothing AndAlso vEDict.Type = clsEDict.menuType.HW_DEU_FRA _
                Then
            For intGr = 1 To 2
                strMargin = ""
                Select Case intGr
                    Case 1 : strMargin = "&lt;"
                    Case 2 : strMargin = "&gt;"
                End Select

                intSt = 0
                Do While True
                    intSt = InStr(intSt + 1, vstrLine, strMargin, CompareMethod.Binary)
                    If intSt = 0 Then Exit Do
                    ' Only marks inside a normal are split; a mark inside any other element is
                    ' passed over.
                    If TagsEmbracePos(vstrLine, intSt, "<normal>", "</normal>") Then
                        strReplace = "</normal><normal>" & strMargin & "</normal><normal>"
                        vstrLine = Left(vstrLine, intSt - 1) & strReplace & Mid(vstrLine, intSt + strMargin.Length)
                        ' Skips past the inserted text so that the mark it contains is not found
                        ' again. For "&lt;" the replacement is 38 characters (9 + 8 + 4 + 9 + 8).
                        ' Adding 37 puts intSt on the replacement's last character, and the next
                        ' search starts just after it.
                        intSt += strReplace.Length - 1
                    End If
                Loop
            Next

            vstrLine = SReplace(vstrLine, "<normal></normal>", "", True)
        End If
        Return vstrLine

    End Function

    ''' <summary>
    ''' For each element between vstrTagB and vstrTagE, moves every "&amp;lt;…&amp;gt;" group into
    ''' an element of its own by inserting a close-then-open tag pair before and after the group.
    ''' Example with normal: "&lt;normal&gt;ab &amp;lt;cd&amp;gt; ef&lt;/normal&gt;" becomes
    ''' "&lt;normal&gt;ab
    ''' &lt;/normal&gt;&lt;normal&gt;&amp;lt;cd&amp;gt;&lt;/normal&gt;&lt;normal&gt;
    ''' ef&lt;/normal&gt;". PreProcess calls this for normal and for italic.
    ''' </summary>
    Private Function PreProcessIsolatePointedBrackets(ByVal vstrLine As String, ByVal vstrTagB As String, ByVal vstrTagE As String) As String

        Dim intIDELB As Integer, intIDELE As Integer
        Dim strPrepare As String
        Dim intLB As Integer
        Dim intLE As Integer


        ' The pair ends the current element and starts a new one with the same name at the
        ' insertion point.
        strPrepare = vstrTagE & vstrTagB

        intIDELB = 0
        Do While True
            intIDELB = InStr(intIDELB + 1, vstrLine, vstrTagB)
            If intIDELB = 0 Then Exit Do
            intIDELB += vstrTagB.Length
            ' intIDELB is the content start and intIDELE the position of the close tag. Both are
            ' kept current as text is inserted, so the range checks below stay inside this
            ' element.
            intIDELE = InStr(intIDELB, vstrLine, vstrTagE)
            If intIDELE = 0 Then UnexpectedCase("") : Exit Do

            ' A "&lt;" without a "&gt;" before the element's end stays in place and ends the
            ' work on this element.
            Do While InstrCount(vstrLine, "&lt;", intIDELB, intIDELE, False) > 0

                intLB = InStr(intIDELB, vstrLine, "&lt;")
                If InstrCount(vstrLine, "&gt;", intLB, intIDELE, False) = 0 Then Exit Do
                intLE = InStr(intLB, vstrLine, "&gt;")
                intLE += "&gt;".Length

                ' No split is made before a group that already begins the content, or that follows
                ' a single space at the content start. This keeps the code from making an element
                ' that is empty or holds only that space.
                If intLB <> intIDELB Then
                    If Not (intLB = intIDELB + 1 AndAlso StrContainsAt(vstrLine, intIDELB, " ", True, 0)) Then
                        vstrLine = StrInsert(vstrLine, strPrepare, intLB)
                        ' After the insertion, the element being worked on starts at the "&lt;",
                        ' and every later position has moved by the pair's length. The pair is 17
                        ' characters for both normal and italic.
                        intIDELB = intLB + strPrepare.Length
                        intLE += strPrepare.Length
                        intIDELE += strPrepare.Length
                    End If
                End If

                ' No split is made after a group that reaches the element's end, or that is
                ' followed only by one trailing space.
                If intLE = intIDELE Then Exit Do
                If intLE = intIDELE - 1 AndAlso StrContainsAt(vstrLine, intIDELE - 1, " ", True, 0) Then Exit Do
                vstrLine = StrInsert(vstrLine, strPrepare, intLE)
                ' The content start moves to just after the group, so the loop's "&lt;" count
                ' covers only the rest of the element. The next group is handled the same way.
                intIDELB = intLE + strPrepare.Length
                intIDELE += strPrepare.Length

            Loop
            ' The outer search resumes at the close tag of the last piece, so its next match is
            ' the following element.
            intIDELB = intIDELE
        Loop
        Return vstrLine

    End Function

    ''' <summary>
    ''' Child constructors used by NewTag. Both leave the node unclassified, with no block, no
    ''' segment marker and no language. PrepareEnterToVoc tests those markers as values above zero.
    ''' </summary>
    Private Sub New(ByVal vParentTag As clsXMLTag, ByVal vPrevTag As clsXMLTag, ByVal vstrText As String, ByVal vErrorLog As clsXMLErrorLog)
        MyBase.New(vParentTag, vPrevTag, vstrText, vErrorLog)
        meintBlock = clsAbf.menuBlock.None
        mintNum = -1
        mintLang = -1
    End Sub

    Private Sub New(ByVal vParentTag As clsXMLTag, ByVal vPrevTag As clsXMLTag, ByVal vstrName As String, ByVal vstrAttributes As String, ByVal vblnSingle As Boolean, ByVal vErrorLog As clsXMLErrorLog)
        MyBase.New(vParentTag, vPrevTag, vstrName, vstrAttributes, vblnSingle, vErrorLog)
        meintBlock = clsAbf.menuBlock.None
        mintNum = -1
        mintLang = -1
    End Sub

    ''' <summary>
    ''' Creating each child here as clsDictEntryXMLTag is what lets the casts in the Shadows members
    ''' below succeed on a parsed tree.
    ''' </summary>
    Protected Overrides Function NewTag(ByVal vParentTag As clsXMLTag, ByVal vPrevTag As clsXMLTag, ByVal vstrText As String, ByVal vErrorLog As clsXMLErrorLog) As clsXMLTag
        Return CType(New clsDictEntryXMLTag(vParentTag, vPrevTag, vstrText, vErrorLog), clsXMLTag)
    End Function

    Protected Overrides Function NewTag(ByVal vParentTag As clsXMLTag, ByVal vPrevTag As clsXMLTag, ByVal vstrName As String, ByVal vstrAttributes As String, ByVal vblnSingle As Boolean, ByVal vErrorLog As clsXMLErrorLog) As clsXMLTag
        Return CType(New clsDictEntryXMLTag(vParentTag, vPrevTag, vstrName, vstrAttributes, vblnSingle, vErrorLog), clsXMLTag)

    End Function

    ''' <summary>
    ''' The Shadows members return the base's results cast to this class. CType passes Nothing
    ''' through, so a missing child or brother still comes back as Nothing; a node of another class
    ''' raises InvalidCastException. When called through a clsXMLTag reference, the base members run
    ''' instead.
    ''' </summary>
    Friend Shadows Function ChildTag(ByVal vintIndex As Integer) As clsDictEntryXMLTag
        Return CType(MyBase.ChildTag(vintIndex), clsDictEntryXMLTag)
    End Function

    Friend Shadows Function ChildTag(ByVal vstrName As String) As clsDictEntryXMLTag
        Return CType(MyBase.ChildTag(vstrName, Nothing), clsDictEntryXMLTag)
    End Function

    Friend Shadows Function PrevBrotherTag() As clsDictEntryXMLTag
        Return CType(MyBase.PrevBrotherTag(), clsDictEntryXMLTag)
    End Function

    Friend Shadows Function PrevBrotherTag(ByVal vstrName As String) As clsDictEntryXMLTag
        Return CType(MyBase.PrevBrotherTag(vstrName), clsDictEntryXMLTag)
    End Function

    Friend Shadows Function NextBrotherTag() As clsDictEntryXMLTag
        Return CType(MyBase.NextBrotherTag(), clsDictEntryXMLTag)
    End Function

    Friend Shadows Function NextBrotherTag(ByVal vstrName As String) As clsDictEntryXMLTag
        Return CType(MyBase.NextBrotherTag(vstrName), clsDictEntryXMLTag)
    End Function

    ''' <summary>
    ''' ParentTag, PrevTag, NextTag and SkipTag return the base's links, cast the same way.
    ''' PrepareEnterToVoc walks the tree with NextTag, and UnicodeText walks it backwards with
    ''' PrevTag.
    ''' </summary>
    Friend Shadows ReadOnly Property ParentTag() As clsDictEntryXMLTag
        Get
            Return CType(MyBase.ParentTag(), clsDictEntryXMLTag)
        End Get
    End Property

    Friend Shadows ReadOnly Property PrevTag() As clsDictEntryXMLTag
        Get
            Return CType(MyBase.PrevTag, clsDictEntryXMLTag)
        End Get
    End Property

    Friend Shadows ReadOnly Property NextTag() As clsDictEntryXMLTag
        Get
            Return CType(MyBase.NextTag, clsDictEntryXMLTag)
        End Get
    End Property

    Friend Shadows ReadOnly Property SkipTag() As clsDictEntryXMLTag
        Get
            Return CType(MyBase.SkipTag, clsDictEntryXMLTag)
        End Get
    End Property

    ''' <summary>
    ''' Through a reference of this class the property can only be read; it returns the base's text
    ''' unchanged.
    ''' </summary>
    Friend Shadows ReadOnly Property ISOText() As String
        Get
            Return MyBase.ISOText

        End Get
    End Property

    ''' <summary>
    ''' Display text of a text node, with options; a non-text node gives an empty string. With
    ''' vblnRemoveSquareBrackContent, text inside square brackets is dropped. Earlier nodes, back to
    ''' vFirstTag, are checked to find out whether this node lies inside a bracket opened before it.
    ''' </summary>
    Friend Overloads ReadOnly Property UnicodeText(vblnRemoveSquareBrackContent As Boolean, vFirstTag As clsDictEntryXMLTag, vblnRemoveAccents As Boolean, vblnSimplifyAccents As Boolean, vEDict As clsEDict, vDict As clsDict) As String
        Get
            Dim intSt As Integer, tagC As clsDictEntryXMLTag
            Dim strT As String

            If Not IsTextTag Then Return ""

            ' Starts from the three-argument overload, which receives the accent-removal flag and
            ' both dictionaries.
            strT = Me.UnicodeText(vblnRemoveAccents, vEDict, vDict)
            ' All the replacements in this block apply only with vblnSimplifyAccents. The Latin
            ' step inside it also needs a Lang1 whose ISO language is valid and Latin.
            If vblnSimplifyAccents Then
                strT = clsIPA.CaptionOfIPA(strT)
                strT = SReplace(strT, ChrW(&H92), "'", False)
                strT = SReplace(strT, "⇒", "∙", False)
                strT = SReplace(strT, ChrW(&H95), "•", False)   'bullet
                strT = SReplace(strT, "◇", "", False)      'diamond
                strT = SReplace(strT, "◿", "", False)      'diamond
                strT = SReplace(strT, "♦", "", False)      'diamond
                strT = SReplace(strT, "◊", "", False)      'diamond
                ' For a Latin Lang1, a vowel followed by a combining overline, written out for i
                ' as ChrW(&H305), becomes the precomposed vowel with a macron; y with the mark
                ' becomes a plain y. The checks on vEDict and Lang1 run left to right, so a
                ' Nothing at any step skips this block.
                If Not vEDict Is Nothing AndAlso Not vEDict.Lang1 Is Nothing AndAlso vEDict.Lang1.HasValidISOLang AndAlso vEDict.Lang1.ISOLang.IsLatin Then
                    strT = SReplace(strT, "a̅", "ā", False)
                    strT = SReplace(strT, "e̅", "ē", False)
                    strT = SReplace(strT, "i" & ChrW(&H305), "ī", False)
                    strT = SReplace(strT, "o̅", "ō", False)
                    strT = SReplace(strT, "u̅", "ū", False)
                    strT = SReplace(strT, "y̅", "y", False)
                End If
            End If
            ' Style makes a new clsDictEntryXMLStyle for this node on each access, and its Text is
            ' applied in every case before the bracket options are looked at.
            strT = Style.Text(strT)
            If Not vblnRemoveSquareBrackContent Then Return strT

            ' An italic child whose text holds both square brackets is returned as is, without
            ' removal.
            If Not ParentTag Is Nothing AndAlso ParentTag.mstrName = "italic" AndAlso InStr(strT, "[") > 0 AndAlso InStr(strT, "]") > 0 Then
                Return strT
            ElseIf InStr(strT, "[") <> 0 Or InStr(strT, "]") <> 0 Then
                ' RemoveTags takes out the bracketed spans. A leftover "]" closes a bracket opened
                ' in an earlier node, so everything up to it is dropped; a leftover "[" opens one
                ' that closes later, so everything from it on is dropped. Example: a remaining
                ' "ab] cd" gives " cd", and "cd [ef" gives "cd ".
                strT = RemoveTags(strT, "[", "]")
                intSt = InStr(strT, "]")
                If intSt > 0 Then
                    strT = Mid(strT, intSt + 1)
                End If
                intSt = InStrRev(strT, "[")
                If intSt > 0 Then
                    strT = Left(strT, intSt - 1)
                End If
                Return strT
            Else
                ' No bracket in this node: earlier nodes are walked in document order, up to and
                ' including vFirstTag. The nearest node with any square bracket decides. A "["
                ' after its last "]", or with no "]", means this text is inside a bracket and
                ' becomes empty; otherwise the text is kept. With vFirstTag Nothing, the walk runs
                ' to the first node.
                tagC = Me
                Do While tagC IsNot vFirstTag
                    tagC = tagC.PrevTag
                    If tagC Is Nothing Then Exit Do
                    intSt = InStrRev(tagC.ISOText, "[")
                    Dim intEnde As Integer = InStrRev(tagC.ISOText, "]")
                    If intSt > 0 And (intEnde = 0 Or intEnde < intSt) Then
                        strT = ""
                        Exit Do
                    End If
                    If intEnde > 0 Then Exit Do
                Loop
                Return strT
            End If

        End Get
    End Property

    ''' <summary>
    ''' True when the semicolon at vintPos (1-based) closes an ISO code "&amp;name;", as in
    ''' "caf&amp;eacute;". The name is 1 to clsISO.mintLONGEST_NAME letters, digits or "#".
    ''' </summary>
    Private Shared Function SemicolonIsEndOfISOChar(ByVal vstrLine As String, ByVal vintPos As Integer) As Boolean
        ' The shortest reference, "&x;", needs the semicolon at position 3 or later.
        If vintPos <= 2 Then Return False
        ' Only the nearest "&" before the semicolon counts. Example: in "caf&eacute;" the
        ' semicolon is at 11 and "&" at 4, so the name has 11 - 4 - 1 = 6 characters, "eacute". A
        ' space or punctuation mark between them returns False.
        Dim intAmp As Integer = InStrRev(vstrLine, "&", vintPos - 1)
        If intAmp = 0 OrElse intAmp = vintPos - 1 OrElse vintPos - intAmp - 1 > clsISO.mintLONGEST_NAME Then Return False
        For Each chrC As Char In Mid(vstrLine, intAmp + 1, vintPos - intAmp - 1)
            If Not Char.IsLetterOrDigit(chrC) AndAlso chrC <> "#"c Then Return False
        Next
        Return True
    End Function

    ''' <summary>
    ''' Sets the block on this node and, with vblnIncludeChildren, on its whole subtree by
    ''' recursion.
    ''' </summary>
    Friend Sub SetBlock(ByVal veintBlock As clsAbf.menuBlock, ByVal vblnIncludeChildren As Boolean)
        meintBlock = veintBlock
        If vblnIncludeChildren And ChildTagCount > 0 Then
            For intC As Integer = 0 To ChildTagCount - 1
                ChildTag(intC).SetBlock(veintBlock, vblnIncludeChildren)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Classifies the children of an entry for vocabulary import in a series of passes. The passes
    ''' rename children by pattern (separators, lemma forms and variants, pointed and round
    ''' brackets, pronunciation, homonym references), find the open bracket for each child, split
    ''' the children into word and phrase blocks, find where the second language starts in the
    ''' leading word block, and assign languages 1 and 2. The last passes number segments and
    ''' phrases over all descendants. Later passes match names given by earlier ones, so the order
    ''' must be kept.
    ''' </summary>
    Friend Sub PrepareEnterToVoc(ByVal vstrEDictText As String, vEDict As clsEDict)

        Dim blnLang1Open As Boolean, blnAfterWrd As Boolean
        Dim intBracketABFDepth As Integer, intParenDepth As Integer, intBracketDepth As Integer
        Dim intNum As Integer, intPhrNum As Integer
        Dim blnPrevCharWasLower As Boolean, blnLang2Found As Boolean
        Dim rgblnExampleIn() As Boolean, rgblnNormalIn() As Boolean
        Dim blnHasPhr As Boolean, blnHasWrd As Boolean, blnLeading As Boolean, blnInPhr As Boolean
        Dim enumEDictType As clsEDict.menuType
        Dim rgintOpenInd() As Integer
        'start indices of open (not yet closed) brackets
        Dim intOpenBracketsABF As Integer, intOpenParentheses As Integer, intOpenBrackets As Integer
        Dim intLang As Integer, intLastLead As Integer, intC As Integer, intLastLang As Integer, intLastLemma As Integer, intNumCount As Integer
        Dim tagNum As clsDictEntryXMLTag, tagC As clsDictEntryXMLTag, tag1 As clsDictEntryXMLTag
        Dim sastrBracket() As String = {"(", ")", "[", "]", "&lt;", "&gt;"}
        Dim strPosSepNum As String
        Dim tsHasExample As TriState
        Dim strTrim As String, strText As String
        Dim blnOnlyCharsAreHomonumber As Boolean
        Dim strT As String
        Dim blnInBracket As Boolean
        Dim strIPh As String
        Dim intC2 As Integer
        Dim tagNext As clsDictEntryXMLTag, tagEx As clsDictEntryXMLTag
        Dim blnNumFollows As Boolean, blnEnf As Boolean, blnFam As Boolean, blnVulg As Boolean, blnRepeated As Boolean
        Dim intInd As Integer
        Dim blnItalicBefore As Boolean
        Dim tagNumPrev As clsDictEntryXMLTag

        ' strPosSepNum is the name of one numbering tag, compared with mstrName below. A numbering
        ' tag of that name is treated as language 1, and the other numbering tags as language 2.
        enumEDictType = clsEDict.Type(vEDict)
        strPosSepNum = clsEDict.PosSeparatingNum(vEDict)

        ' Only an entry element is prepared; any other tag is reported, and the method returns
        ' without changes.
        If mstrName <> "entry" Then UnexpectedCase("") : Exit Sub

        'separating commas and semicolons become sep elements
        tagC = Me
        ' Walks all descendants in document order; HasParent(Me) ends the walk at the first node
        ' outside this entry. A text node that is exactly a comma or semicolon, with or without
        ' one trailing space, renames its normal parent to sep.
        Do
            If tagC.IsTextTag Then
                Select Case tagC.ISOText
                    Case ",", ";", ", ", "; "
                        Select Case tagC.ParentTag.mstrName
                            Case "normal" : tagC.ParentTag.mstrName = "sep"
                            Case "sep" 'already processed
                            Case "italic"
                            Case "lemma"
                            Case Else : UnexpectedCase("")
                        End Select
                End Select
            End If
            tagC = tagC.NextTag
        Loop While tagC IsNot Nothing AndAlso tagC.HasParent(Me)

        ' Italic labels for forms such as past tense, participle, plural or article make the
        ' following example a lem.form. An "oder" italic plus one more example makes that example
        ' a lem.form too. The Case lines with no body all fall through to the code after the
        ' Select; only Case Else skips the child.
        For intC = 0 To ChildTagCount - 1
            tagC = ChildTag(intC)
            If Not tagC.mstrName = "italic" Then Continue For
            Select Case Trim(tagC.TextSum())
                Case "s, Pl", "Vb: Prät, Part Perf", "Prät, Part Perf", "Prät", "Pret, Part Perf", "Pret", "Part Perf"
                Case "unbest Artikel, vor Vokal"
                Case "Prät und Part Perf"
                Case "Pl"
                Case Else : Continue For
            End Select
            tagNum = tagC.NextBrotherTag()
            If tagNum Is Nothing Then Continue For
            If Not tagNum.mstrName = "example" Then Continue For
            tagNum.mstrName = "lem.form"
            tagNum = tagNum.NextBrotherTag()
            If tagNum Is Nothing Then Continue For
            If Not tagNum.mstrName = "italic" Then Continue For
            If Not Trim(tagNum.TextSum()) = "oder" Then Continue For
            tagNum = tagNum.NextBrotherTag()
            If tagNum Is Nothing Then Continue For
            If Not tagNum.mstrName = "example" Then Continue For
            tagNum.mstrName = "lem.form"
        Next

        'pairing of pointed brackets
        tag1 = Nothing
        ' Only a normal whose trimmed text is exactly "&lt;" or "&gt;" takes part. A later
        ' "&lt;" replaces an unpaired one, so only the last open mark before a "&gt;" is
        ' paired. A "&gt;" with nothing open is ignored.
        For intC = 0 To ChildTagCount - 1
            tagC = ChildTag(intC)
            If Not tagC.mstrName = "normal" Then Continue For
            strText = Trim(tagC.TextSum())
            If strText = "&lt;" Then
                tag1 = tagC
            ElseIf strText = "&gt;" AndAlso Not tag1 Is Nothing Then
                tag1.mstrName = "bracket"
                tagC.mstrName = "bracket"
                tag1 = Nothing
            End If
        Next
        ' A normal that starts and ends with "&lt;" becomes lem.conj. With one text child, its
        ' text is rewritten into round brackets, keeping one leading and one trailing space.
        ' Example: " &lt;und&lt; " becomes " (und) ". With several children, only the name
        ' changes.
        For intC = 0 To ChildTagCount - 1  'word groups in pointed brackets
            tagC = ChildTag(intC)
            If Not tagC.mstrName = "normal" Then Continue For
            strText = tagC.TextSum()
            strTrim = Trim(strText)
            ' A lone "&lt;" was already dealt with by the pairing pass, and a "&lt;…&gt;" group is
            ' renamed lem.formnorm by the next pass.
            If strTrim = "&lt;" Then Continue For
            If Not StrBeginsWith(strTrim, "&lt;", True) Then Continue For
            If StrEndsWith(strTrim, "&gt;", True) Then Continue For
            If Not StrEndsWith(strTrim, "&lt;", True) Then Continue For
            If tagC.ChildTagCount = 1 Then
                tagC.mChildTag(0).ISOText = IIfStr(StrBeginsWith(strText, " ", True), " ", "") & "(" & SReplace(strTrim, "&lt;", "", False) & ")" & IIfStr(StrEndsWith(strText, " ", True), " ", "")
            End If
            tagC.mstrName = "lem.conj"
        Next
        ' Text enclosed in "&lt;" and "&gt;" within a single normal or italic becomes
        ' lem.formnorm.
        For intC = 0 To ChildTagCount - 1
            tagC = ChildTag(intC)
            If Not tagC.mstrName = "normal" And Not tagC.mstrName = "italic" Then Continue For
            strText = Trim(tagC.TextSum())
            If Not StrBeginsWith(strText, "&lt;", True) Then Continue For
            If Not StrEndsWith(strText, "&gt;", True) Then Continue For
            tagC.mstrName = "lem.formnorm"
        Next

        'an example after lemma and separator is a lemma variant
        tagC = ChildTag(0)
        ' The pattern is a lemma, an optional sep.space, an optional italic, a sep, and then an
        ' example.
        If tagC.mstrName = "lemma" Then
            tagNum = tagC.NextBrotherTag()
            If Not tagNum Is Nothing AndAlso tagNum.mstrName = "sep.space" Then tagNum = tagNum.NextBrotherTag()
            If Not tagNum Is Nothing AndAlso tagNum.mstrName = "italic" Then tagNum = tagNum.NextBrotherTag()
            If Not tagNum Is Nothing AndAlso tagNum.mstrName = "sep" Then
                tagNum = tagNum.NextBrotherTag()
                If Not tagNum Is Nothing AndAlso tagNum.mstrName = "example" Then tagNum.mstrName = "lem.var"
            End If
        End If

        'phonetic characters in square brackets after lemma forms
        For intC = 0 To ChildTagCount - 1
            tagC = ChildTag(intC)
            If Not tagC.mstrName = "normal" Then Continue For
            strText = Trim(tagC.TextSum())
            ' A normal whose trimmed text is wrapped in square brackets becomes phon when it
            ' follows a lemma form, a lemma variant, an example or a ")" normal. One sep and one
            ' single-space normal before it are skipped. A bracketed normal that is the first
            ' child has no previous brother and also becomes phon.
            If StrBeginsWith(strText, "[", True) AndAlso StrEndsWith(strText, "]", True) Then

                tagNum = tagC.PrevBrotherTag()

                If Not tagNum Is Nothing AndAlso tagNum.mstrName = "sep" Then tagNum = tagNum.PrevBrotherTag()
                If Not tagNum Is Nothing AndAlso tagNum.mstrName = "normal" AndAlso tagNum.TextSum() = " " Then tagNum = tagNum.PrevBrotherTag()
                If Not tagNum Is Nothing Then
                    Select Case tagNum.mstrName
                        Case "lemma", "lem.conj", "lem.form", "lem.var", "example", "lem.formnorm"
                        Case "normal"
                            If Trim(tagNum.TextSum()) <> ")" Then Continue For
                        Case Else
                            Continue For
                    End Select
                End If
                tagC.mstrName = "phon"
            End If
        Next

        ' Examples after the lemma form a chain of variants. After the lemma (and an optional
        ' phon) there must be a sep, a sep.space or an italic starting " Prät,". One optional
        ' lem.var with its phon is then skipped, and each following example becomes lem.var,
        ' passing over " oder" text and the listed usage italics.
        tagC = ChildTag(0)
        If tagC.mstrName = "lemma" Then
            tagNum = tagC.NextBrotherTag()
            If Not tagNum Is Nothing AndAlso tagNum.mstrName = "phon" Then tagNum = tagNum.NextBrotherTag()
            If Not tagNum Is Nothing Then
                ' And binds tighter than Or and OrElse, so the italic branch needs both the name
                ' and the text; either separator name passes on its own.
                If tagNum.mstrName = "sep" Or tagNum.mstrName = "sep.space" OrElse tagNum.mstrName = "italic" And StrBeginsWith(tagNum.TextSum(), " Prät,", True) Then
                    tagNum = tagNum.NextBrotherTag()
                    If Not tagNum Is Nothing AndAlso tagNum.mstrName = "lem.var" Then
                        tagNum = tagNum.NextBrotherTag()
                        If Not tagNum Is Nothing AndAlso tagNum.mstrName = "phon" Then tagNum = tagNum.NextBrotherTag()
                    End If
                    Do
                        If Not tagNum Is Nothing AndAlso StrBeginsWith(tagNum.TextSum(), " oder", True) Then tagNum = tagNum.NextBrotherTag()
                        If Not tagNum Is Nothing AndAlso tagNum.mstrName = "italic" Then
                            Select Case Trim(tagNum.TextSum())
                                'usage type could be embedded in italic markers:
                                Case "abbr of", "abbr von", "(US)", "(Scot, US)" : tagNum = tagNum.NextBrotherTag()
                            End Select
                        End If
                        If tagNum Is Nothing Then Exit Do
                        If tagNum.mstrName <> "example" Then Exit Do
                        ' An example that is the entry's last child becomes a normal instead of a
                        ' variant.
                        If tagNum.NextBrotherTag() Is Nothing Then
                            tagNum.mstrName = "normal"
                        Else
                            tagNum.mstrName = "lem.var"
                        End If
                        tagNum = tagNum.NextBrotherTag()
                    Loop While Not tagNum Is Nothing
                End If
            End If
        End If

        'references followed by homonym numbers
        For intC = 0 To ChildTagCount - 1
            tagC = ChildTag(intC)
            ' Precedence makes the test a ref, or an italic whose trimmed text is "siehe". If the
            ' next brother is a normal, it becomes hom.num.ref when its text holds only digits,
            ' spaces, commas, hyphens, periods, I, V, X and single lowercase letters. "2, 3a"
            ' qualifies; "ab" does not, because two lowercase letters in a row end the test.
            If tagC.mstrName = "ref" OrElse tagC.mstrName = "italic" AndAlso Trim(tagC.TextSum()) = "siehe" Then
                tagNum = tagC.NextBrotherTag()
                If tagNum IsNot Nothing Then
                    If tagNum.mstrName = "normal" Then
                        strT = tagNum.TextSum()
                        If Not String.IsNullOrEmpty(strT) Then
                            blnOnlyCharsAreHomonumber = True
                            blnPrevCharWasLower = False
                            For Each ch As Char In strT
                                If InStr("0123456789 ,-IVX.", ch) > 0 Then
                                    blnPrevCharWasLower = False
                                ElseIf Char.IsLetter(ch) And Char.IsLower(ch) Then
                                    If blnPrevCharWasLower Then
                                        blnOnlyCharsAreHomonumber = False
                                        Exit For
                                    End If
                                    blnPrevCharWasLower = True
                                Else
                                    blnOnlyCharsAreHomonumber = False
                                    Exit For
                                End If
                            Next
                            If blnOnlyCharsAreHomonumber Then
                                tagNum.mstrName = "hom.num.ref"
                            End If
                        End If
                    End If
                End If
            End If
        Next

        ' Normals holding only a round bracket, including those split out by PreProcess, become
        ' bracket so the language pass can find them by name.
        For intC = 0 To ChildTagCount - 1
            tagC = ChildTag(intC)
            If tagC.mstrName = "normal" Then
                Select Case Trim(tagC.TextSum())
                    Case "(", ")" : tagC.mstrName = "bracket"
                End Select
            End If
        Next

        'determine the innermost open bracket for each child
        ReDim rgintOpenInd(0 To ChildTagCount - 1)
        ReDim rgblnNormalIn(0 To ChildTagCount - 1)
        ReDim rgblnExampleIn(0 To ChildTagCount - 1)
        ' The open indices hold the child at which the current depth of each bracket kind went
        ' above zero, or -1 when none is open. The depth locals start at zero for the entry.
        intOpenParentheses = -1 : intOpenBrackets = -1 : intOpenBracketsABF = -1
        For intC = 0 To ChildTagCount - 1
            rgintOpenInd(intC) = -1
            tagC = ChildTag(intC)
            strIPh = tagC.TextSum()
            ' A numbering tag or homonym reference resets round and square bracket state, so an
            ' unbalanced bracket does not run on into the next numbered part. Pointed-bracket
            ' depth is not reset.
            If StrBeginsWith(tagC.mstrName, "num.", True) Or tagC.mstrName = "hom.num.ref" Then
                intParenDepth = 0 : intBracketDepth = 0
                intOpenParentheses = -1 : intOpenBrackets = -1
                blnInBracket = False
            ElseIf FirstInstr(strIPh, sastrBracket, 0) = "" Then
                blnInBracket = True
            Else
                ' A child with bracket characters is judged by the depth before its own brackets
                ' are counted, while the test below uses the depth after. So the child that opens
                ' a bracket is inside only if an outer bracket was already open, and the child
                ' that closes the last open bracket is not marked.
                blnInBracket = intParenDepth > 0 Or intBracketDepth > 0 Or intBracketABFDepth > 0

                ' The open index is set before counting and cleared when the depth is zero
                ' afterwards. It therefore stays at this child exactly when this child made the
                ' depth positive.
                If intOpenParentheses < 0 Then intOpenParentheses = intC
                intParenDepth += InstrCount(strIPh, "(", 0, 0, False) - InstrCount(strIPh, ")", 0, 0, False)
                If intParenDepth = 0 Then intOpenParentheses = -1

                If intOpenBrackets < 0 Then intOpenBrackets = intC
                intBracketDepth += InstrCount(strIPh, "[", 0, 0, False) - InstrCount(strIPh, "]", 0, 0, False)
                If intBracketDepth = 0 Then intOpenBrackets = -1

                ' Pointed brackets are counted only on children renamed "bracket" by the
                ' pairing step. A "&lt;" in other text does not change the depth.
                If tagC.mstrName = "bracket" Then
                    If intOpenBracketsABF < 0 Then intOpenBracketsABF = intC
                    intBracketABFDepth += InstrCount(strIPh, "&lt;", 0, 0, False) - InstrCount(strIPh, "&gt;", 0, 0, False)
                    If intBracketABFDepth = 0 Then intOpenBracketsABF = -1
                End If
            End If
            ' rgintOpenInd records, for the child, one open index that MinIntPositive picks from
            ' the three kinds. An example inside becomes example.br and marks its opener in
            ' rgblnExampleIn. A normal inside becomes lem.formnorm when the picked opener is the
            ' pointed-bracket one, else normal.br, and marks rgblnNormalIn. The language pass uses
            ' both flags on "(" brackets.
            If blnInBracket And (intParenDepth > 0 Or intBracketDepth > 0 Or intBracketABFDepth > 0) Then
                rgintOpenInd(intC) = MinIntPositive(intOpenParentheses, intOpenBrackets, intOpenBracketsABF)
                Select Case tagC.mstrName
                    Case "example"
                        tagC.mstrName = "example.br"
                        If rgintOpenInd(intC) >= 0 Then rgblnExampleIn(rgintOpenInd(intC)) = True
                    Case "normal"
                        If rgintOpenInd(intC) = intOpenBracketsABF Then
                            tagC.mstrName = "lem.formnorm"
                        Else
                            tagC.mstrName = "normal.br"
                        End If
                        If rgintOpenInd(intC) >= 0 Then rgblnNormalIn(rgintOpenInd(intC)) = True
                End Select
            End If
        Next

        'assign word and phrase blocks
        blnInPhr = False
        blnHasWrd = False
        blnHasPhr = False
        ' tsHasExample is UseDefault while the current numbered part has not been checked. The
        ' check scans forward from the current child and is True only when a plain example comes
        ' before the next numbering tag or sep.
        tsHasExample = TriState.UseDefault
        For intC = 0 To ChildTagCount - 1
            If tsHasExample = TriState.UseDefault Then
                tsHasExample = TriState.False
                For intC2 = intC To ChildTagCount - 1
                    tagNext = ChildTag(intC2)
                    Select Case tagNext.mstrName
                        Case mstrTAG_NUM_III, mstrTAG_NUM_123, mstrTAG_NUM_ABC, "sep"
                            Exit For
                        Case "example"
                            tsHasExample = TriState.True
                            Exit For
                    End Select
                Next
            End If
            tagC = ChildTag(intC)
            Select Case tagC.mstrName
                Case "example", "example.br"
                    tagEx = Nothing
                    ' An example.br starts a phrase only when its part also has a plain example.
                    ' The phrase then starts at the bracket's opener, whose subtree is set to the
                    ' phrase block.
                    If tagC.mstrName = "example.br" Then
                        If tsHasExample = TriState.True Then
                            blnInPhr = True
                            tagEx = ChildTag(rgintOpenInd(intC))
                            tagEx.SetBlock(clsAbf.menuBlock.Phr, True)
                        Else
                            tagEx = Nothing
                        End If
                    Else
                        ' A plain example does not start a phrase in one case: it follows an
                        ' italic (with an optional empty sep between) that follows a numbering tag
                        ' named strPosSepNum, and it is followed by a num.1, with an optional
                        ' usage and br between.
                        blnNumFollows = False
                        tagNum = tagC.PrevBrotherTag()
                        If tagNum IsNot Nothing AndAlso tagNum.mstrName = "sep" AndAlso String.IsNullOrEmpty(tagNum.TextSum()) Then
                            tagNum = tagNum.PrevBrotherTag()
                        End If
                        If tagNum IsNot Nothing AndAlso tagNum.mstrName = "italic" Then
                            tagNum = tagNum.PrevBrotherTag()
                            If tagNum IsNot Nothing AndAlso tagNum.mstrName = strPosSepNum Then
                                tagNum = tagC.NextBrotherTag()
                                If tagNum IsNot Nothing AndAlso tagNum.mstrName = "usage" Then tagNum = tagNum.NextBrotherTag()
                                If tagNum IsNot Nothing AndAlso tagNum.mstrName = "br" Then tagNum = tagNum.NextBrotherTag()
                                If tagNum IsNot Nothing AndAlso tagNum.mstrName = mstrTAG_NUM_123 Then blnNumFollows = True
                            End If
                        End If
                        If blnNumFollows Then
                            tagEx = Nothing
                        Else
                            blnInPhr = True
                            tagEx = tagC
                        End If
                    End If
                    ' A phrase start also pulls in the separator before it. It also pulls in a
                    ' usage, italic or subjarea before it, when that in turn follows a sep, num.1
                    ' or num.a. These brothers were handled in earlier iterations and the loop
                    ' does not return to them, so the block set here stands.
                    If tagEx IsNot Nothing AndAlso tagEx.HasPrevBrotherTag() Then
                        Select Case tagEx.PrevBrotherTag().mstrName
                            Case "sep", "br", "sep.colon"
                                tagEx.PrevBrotherTag().SetBlock(clsAbf.menuBlock.Phr, True)
                            Case "usage", "italic", "subjarea"
                                If tagEx.PrevBrotherTag().HasPrevBrotherTag() Then
                                    Select Case tagEx.PrevBrotherTag().PrevBrotherTag().mstrName
                                        Case "sep", mstrTAG_NUM_123, mstrTAG_NUM_ABC
                                            tagEx.PrevBrotherTag().SetBlock(clsAbf.menuBlock.Phr, True)
                                            tagEx.PrevBrotherTag().PrevBrotherTag().SetBlock(clsAbf.menuBlock.Phr, True)
                                    End Select
                                End If
                        End Select
                    End If
                ' A numbering tag ends the phrase and asks for a new example check. A separator
                ' right before it is put back into the word block.
                Case mstrTAG_NUM_III, mstrTAG_NUM_123, mstrTAG_NUM_ABC
                    blnInPhr = False
                    tsHasExample = TriState.UseDefault
                    If tagC.HasPrevBrotherTag() Then
                        Select Case tagC.PrevBrotherTag().mstrName
                            Case "sep", "br", "sep.colon"
                                tagC.PrevBrotherTag().SetBlock(clsAbf.menuBlock.Wrd, True)
                        End Select
                    End If
            End Select
            ' Each child and its subtree take the current block.
            If blnInPhr Then
                blnHasPhr = True
                tagC.SetBlock(clsAbf.menuBlock.Phr, True)
            Else
                blnHasWrd = True
                tagC.SetBlock(clsAbf.menuBlock.Wrd, True)
            End If
        Next

        'leading word block: last lemma form and last element
        intLastLead = -1
        intLastLemma = -1
        blnLeading = True
        intNumCount = 0
        For intC = 0 To ChildTagCount - 1
            tagC = ChildTag(intC)
            ' mintNum = 1 marks the first child and each child whose block differs from the
            ' previous child's. The numbering pass turns these marks into segment boundaries.
            If intC = 0 OrElse tagC.meintBlock <> ChildTag(intC - 1).meintBlock Then
                tagC.mintNum = 1
            End If
            ' The leading word block is the run of word-block children from the start. intLastLead
            ' is its last child. intLastLemma is its last lemma-like child seen while at most one
            ' numbering tag has passed.
            If blnLeading Then
                If tagC.meintBlock <> clsAbf.menuBlock.Wrd Then
                    blnLeading = False
                Else
                    Select Case tagC.mstrName
                        Case "lemma", "lem.conj", "lem.var", "lem.add", "lem.form", "lem.formnorm", "phon"
                            If intNumCount <= 1 Then intLastLemma = intC
                        Case mstrTAG_NUM_III, mstrTAG_NUM_123, mstrTAG_NUM_ABC
                            intNumCount += 1
                    End Select
                    intLastLead = intC
                End If
            End If
        Next

        'find the start of the translation in the leading word block
        If intLastLemma >= 0 And intLastLead >= 0 Then
            blnFam = False
            blnEnf = False
            blnVulg = False
            ' Usage labels fam, vulg and enf that appear up to the last lemma form are recorded
            ' first. The same label seen again later in the leading block then marks the start of
            ' the second language.
            For intC = 1 To intLastLemma
                tagC = ChildTag(intC)
                If tagC.mstrName <> "usage" Then Continue For
                Select Case Trim(tagC.TextSum())
                    Case "fam", "fam." : blnFam = True
                    Case "vulg", "vulg." : blnVulg = True
                    Case "enf" : blnEnf = True
                End Select
            Next
            ' Scans from just after the last lemma form to the end of the leading block for the
            ' first child that starts language 2, and marks it with mintNum 1 and mintLang 2. A
            ' numbering tag ends the search without marking anything.
            For intC = intLastLemma + 1 To intLastLead
                tagC = ChildTag(intC)
                Select Case tagC.mstrName
                    Case "normal"
                        ' A normal holding only a space or a colon is skipped. Otherwise the
                        ' normal starts language 2. If the brother before it (past an optional
                        ' sep.colon) is an italic that is a subject area, or is not a grammar
                        ' label, that italic is marked instead.
                        If tagC.TextSum() = " " Then Continue For
                        If Trim(tagC.TextSum()) = ":" Then Continue For
                        If intC > intLastLemma + 1 Then
                            tagNum = tagC.PrevBrotherTag()
                            If tagNum IsNot Nothing AndAlso tagNum.mstrName = "sep.colon" Then tagNum = tagNum.PrevBrotherTag()
                            If tagNum IsNot Nothing AndAlso tagNum.mstrName = "italic" Then
                                If TagContainsSubjArea(tagNum) Then
                                    tagC = tagNum
                                ElseIf Not TagContainsGrammar(tagNum) Then
                                    tagC = tagNum
                                End If
                            End If
                        End If
                        tagC.mintNum = 1
                        tagC.mintLang = 2
                        blnLang2Found = True
                        Exit For
                    ' Inside a bracket, the opener is marked instead of the normal itself.
                    Case "normal.br"
                        With ChildTag(rgintOpenInd(intC))
                            .mintNum = 1
                            .mintLang = 2
                        End With
                        blnLang2Found = True
                        Exit For
                    ' A subject area followed by a numbering tag is passed over. Inside a bracket
                    ' whose opener index is above 0, the opener is marked. Otherwise a preceding
                    ' "besonders" italic is marked, or else the subject area itself.
                    Case "subjarea"
                        If tagC.HasNextBrotherTag() AndAlso StrBeginsWith(tagC.NextBrotherTag().mstrName, "num.", True) Then Continue For
                        If rgintOpenInd(intC) > 0 Then
                            With ChildTag(rgintOpenInd(intC))
                                .mintNum = 1
                                .mintLang = 2
                            End With
                            blnLang2Found = True
                            Exit For
                        End If
                        If tagC.HasPrevBrotherTag() AndAlso tagC.PrevBrotherTag().mstrName = "italic" AndAlso Trim(tagC.PrevBrotherTag().TextSum()) = "besonders" Then
                            tagC = tagC.PrevBrotherTag()
                        End If
                        tagC.mintNum = 1
                        tagC.mintLang = 2
                        blnLang2Found = True
                        Exit For
                    Case mstrTAG_NUM_III, mstrTAG_NUM_123, mstrTAG_NUM_ABC
                        blnLang2Found = True
                        Exit For
                    Case "usage"
                        blnRepeated = False
                        Select Case Trim(tagC.TextSum())
                            Case "fam", "fam."
                                If blnFam Then
                                    blnRepeated = True
                                Else
                                    blnFam = True
                                End If
                            Case "vulg", "vulg."
                                If blnVulg Then
                                    blnRepeated = True
                                Else
                                    blnVulg = True
                                End If
                            Case "enf"
                                If blnEnf Then
                                    blnRepeated = True
                                Else
                                    blnEnf = True
                                End If
                        End Select
                        If blnRepeated Then
                            tagC.mintNum = 1
                            tagC.mintLang = 2
                            blnLang2Found = True
                            Exit For
                        End If
                End Select
            Next
            ' Fallback when no start was found: the block's last child is marked when it is an
            ' italic that is not a grammar label and the entry has no phrase block.
            If Not blnLang2Found Then
                tagC = ChildTag(intLastLead)
                If tagC.mstrName = "italic" And Not blnHasPhr AndAlso Not TagContainsGrammar(tagC) Then
                    tagC.mintNum = 1
                    tagC.mintLang = 2
                End If
            End If
        End If

        'assign languages
        intLastLang = -1
        ' Walks the children once. blnLang1Open is set when an example opens language 1 and
        ' cleared when the next qualifying child starts language 2. intLastLang holds the last
        ' language assigned.
        For intC = 0 To ChildTagCount - 1
            tagC = ChildTag(intC)
            Select Case tagC.mstrName
                ' Inside a phrase with language 1 open, an opening round bracket starts language
                ' 2. This does not happen when the bracket group contains a normal or an example;
                ' the group is looked up through the opener when that index is above 0, else
                ' through the bracket itself.
                Case "bracket"
                    If blnLang1Open And tagC.meintBlock = clsAbf.menuBlock.Phr Then
                        If Trim(tagC.TextSum()) = "(" Then
                            If rgintOpenInd(intC) > 0 Then
                                intInd = rgintOpenInd(intC)
                            Else
                                intInd = intC
                            End If
                            If Not rgblnNormalIn(intInd) And Not rgblnExampleIn(intInd) Then
                                tagC.mintLang = 2
                                tagC.mintNum = 1
                                blnLang1Open = False
                            End If
                        End If
                    End If
                ' An example opens language 1. An example.br is ignored when language 2 was the
                ' last one assigned; otherwise its opener stands for it. The mark then moves back
                ' over one usage, italic or subjarea. A sep before that also gets language 1;
                ' after num.1 or num.a, the moved-to tag keeps language 1.
                Case "example", "example.br"
                    If tagC.mstrName = "example.br" Then
                        If intLastLang = 2 Then Exit Select
                        tagEx = ChildTag(rgintOpenInd(intC))
                    Else
                        tagEx = tagC
                    End If
                    blnLang1Open = True
                    tagEx.mintLang = 1
                    If tagEx.HasPrevBrotherTag() AndAlso (tagEx.PrevBrotherTag().mstrName = "usage" Or tagEx.PrevBrotherTag().mstrName = "italic" Or tagEx.PrevBrotherTag().mstrName = "subjarea") Then
                        tagEx = tagEx.PrevBrotherTag()
                    End If
                    If tagEx.HasPrevBrotherTag() Then
                        If tagEx.PrevBrotherTag().mstrName = "sep" Then
                            tagEx.PrevBrotherTag().mintLang = 1
                        ElseIf tagEx.PrevBrotherTag().mstrName = mstrTAG_NUM_123 Or tagEx.PrevBrotherTag().mstrName = mstrTAG_NUM_ABC Then
                            tagEx.mintLang = 1
                        End If
                    End If
                Case "normal.br"
                    If blnLang1Open And tagC.meintBlock = clsAbf.menuBlock.Phr Then
                        With ChildTag(rgintOpenInd(intC))
                            .mintLang = 2
                            .mintNum = 1
                        End With
                        blnLang1Open = False
                    End If
                ' In a phrase with language 1 open, a normal or subjarea starts language 2. The
                ' italic before it starts language 2 instead when it is a subject area or is not a
                ' grammar label.
                Case "normal", "subjarea"
                    If blnLang1Open And tagC.meintBlock = clsAbf.menuBlock.Phr Then
                        If intC > 0 Then
                            tagNum = tagC.PrevBrotherTag()
                            If tagNum IsNot Nothing AndAlso tagNum.mstrName = "sep.colon" Then tagNum = tagNum.PrevBrotherTag()
                            If tagNum IsNot Nothing AndAlso tagNum.mstrName = "italic" Then
                                If TagContainsSubjArea(tagNum) Then
                                    tagC = tagNum
                                ElseIf Not TagContainsGrammar(tagNum) Then
                                    tagC = tagNum
                                End If
                            End If
                        End If
                        tagC.mintLang = 2
                        tagC.mintNum = 1
                        blnLang1Open = False
                    ElseIf tagC.meintBlock = clsAbf.menuBlock.Wrd Then
                        blnItalicBefore = False
                        tagNum = tagC.PrevBrotherTag()
                        Do While tagNum IsNot Nothing AndAlso (tagNum.mstrName = "italic" Or tagNum.mstrName = "usage")
                            blnItalicBefore = True
                            tagNum = tagNum.PrevBrotherTag()
                        Loop
                        If blnItalicBefore Then
                            If enumEDictType = clsEDict.menuType.HW_LAT_DEU Then
                                If tagNum IsNot Nothing AndAlso tagNum.mstrName = "example" Then tagNum = tagNum.PrevBrotherTag()
                            ElseIf tagNum IsNot Nothing AndAlso tagNum.mstrName = "phon" Then
                                tagNum = tagNum.PrevBrotherTag()
                            End If
                            If tagNum IsNot Nothing AndAlso (tagNum.mstrName = strPosSepNum Or tagNum.mstrName = "lem.var") Then
                                tagNum = tagC.PrevBrotherTag()
                                If tagNum IsNot Nothing AndAlso tagNum.mstrName = "italic" Then
                                    If TagContainsSubjArea(tagNum) Then
                                        tagC = tagNum
                                    ElseIf Not TagContainsGrammar(tagNum) Then
                                        tagC = tagNum
                                    End If
                                End If
                                tagC.mintLang = 2
                                tagC.mintNum = 1
                                blnLang1Open = False
                            End If
                        End If
                    End If
                ' A separator outside brackets becomes a segment boundary, and one right before a
                ' plain example also takes language 1.
                Case "sep"
                    If rgintOpenInd(intC) < 0 Then
                        tagC.mintNum = 1
                        If intC < ChildTagCount - 1 AndAlso ChildTag(intC + 1).mstrName = "example" Then
                            tagC.mintLang = 1
                        End If
                    End If
                ' A numbering tag takes language 1 when its name is strPosSepNum and 2 otherwise.
                ' If a br or sep directly precedes it, that separator is marked in its place.
                Case mstrTAG_NUM_III, mstrTAG_NUM_123, mstrTAG_NUM_ABC
                    tagNumPrev = tagC
                    If tagNumPrev.HasPrevBrotherTag() Then
                        Select Case tagNumPrev.PrevBrotherTag().mstrName
                            Case "br", "sep" : tagNumPrev = tagNumPrev.PrevBrotherTag()
                        End Select
                    End If
                    With tagNumPrev
                        .mintLang = IIfInt(tagC.mstrName = strPosSepNum, 1, 2)
                        .mintNum = 1
                    End With
                    intLastLang = tagNumPrev.mintLang
                ' Abbreviation and reference labels start language 2 unless language 2 was already
                ' the last one. Any other italic in an open phrase, outside brackets, starts
                ' language 2 when it is the last child or the next brother is not in the phrase
                ' block.
                Case "italic"
                    Select Case Trim(tagC.TextSum())
                        Case "Abk von", "Abk =", "siehe", "abbr von", "abbr of", "contr von", "contr of"
                            If intLastLang = 2 Then Exit Select
                            tagC.mintNum = 1
                            tagC.mintLang = 2
                        Case Else
                            If blnLang1Open And tagC.meintBlock = clsAbf.menuBlock.Phr Then
                                tagNum = tagC.NextBrotherTag()
                                If rgintOpenInd(intC) < 0 Then
                                    If tagNum Is Nothing OrElse tagNum.meintBlock <> clsAbf.menuBlock.Phr Then
                                        tagC.mintLang = 2
                                        tagC.mintNum = 1
                                        blnLang1Open = False
                                    End If
                                End If
                            End If
                    End Select
            End Select
            ' tagC may by now be a brother that was marked in its place, and its language becomes
            ' the last one.
            If tagC.mintLang > 0 Then intLastLang = tagC.mintLang
        Next

        'numbering of language changes
        intLang = 1
        ' Segment numbering over all descendants in document order. A new number begins at each
        ' node marked with mintNum above 0, or with an assigned language that differs from the
        ' current one (And binds before Or). Unmarked nodes inherit the current language. Example:
        ' nodes marked (1,-1), (-1,-1), (1,2), (-1,1) become (1,1), (1,1), (2,2), (3,1).
        tagC = NextTag
        Do While tagC IsNot Nothing AndAlso tagC.HasParent(Me)
            If tagC.mintNum > 0 Or tagC.mintLang > 0 And tagC.mintLang <> intLang Then
                intNum += 1
            End If
            If tagC.mintLang > 0 Then intLang = tagC.mintLang
            tagC.mintNum = intNum
            tagC.mintLang = intLang
            tagC = tagC.NextTag
        Loop

        'numbering of phrases
        tagC = NextTag
        intLang = -1
        ' Phrase numbering: word-block nodes get 0. In the phrase block, a new number begins after
        ' any word-block node and wherever the language switches to 1. Example with blocks and
        ' languages W, P1, P2, P1, W, P1: 0, 1, 1, 2, 0, 3.
        Do While tagC IsNot Nothing AndAlso tagC.HasParent(Me)
            If tagC.meintBlock = clsAbf.menuBlock.Wrd Then
                tagC.mintPhrNum = 0
                blnAfterWrd = True
            Else
                If blnAfterWrd Or tagC.mintLang = 1 And intLang <> 1 Then
                    intPhrNum += 1
                    blnAfterWrd = False
                End If
                If tagC.mintLang > 0 Then intLang = tagC.mintLang
                tagC.mintPhrNum = intPhrNum
            End If
            tagC = tagC.NextTag
        Loop
    End Sub

    ''' <summary>
    ''' True when the trimmed text is a listed grammar label, or when MaxMatchPrefixLen returns the
    ''' full length of the text.
    ''' </summary>
    Private Function TagContainsGrammar(vTag As clsDictEntryXMLTag) As Boolean
        Dim strText As String = Trim(vTag.TextSum())
        If mssaGrammar.Contains(strText) Then Return True
        If mssaGrammar.MaxMatchPrefixLen(strText, True, True, True, True, Nothing, 0) = Len(strText) Then Return True
        Return False
    End Function

    ''' <summary>
    ''' True when the trimmed text, after a trailing colon is removed, is a list of subject areas
    ''' joined by commas or " und ". Each part must be found in mssaSubjArea after stripping.
    ''' Example: "MED und CHEM:" gives the parts "MED" and " CHEM", both listed, so the result is
    ''' True. Empty text gives False.
    ''' </summary>
    Private Function TagContainsSubjArea(vTag As clsDictEntryXMLTag) As Boolean
        Dim blnAll As Boolean
        Dim rgstrPart() As String
        Dim strPart As String
        Dim strText As String = Trim(vTag.TextSum())
        strText = NoSuffix(strText, ":", False)
        If String.IsNullOrEmpty(strText) Then Return False
        strText = SReplace(strText, " und ", ", ", False)
        rgstrPart = Split(strText, ",")
        blnAll = True
        For Each strPart In rgstrPart
            ' The stripping order is period, colon, opening then closing parenthesis, and parts
            ' are trimmed only at the lookup. So " (MED" keeps its parenthesis, and "X.)" keeps
            ' its period.
            strPart = NoSuffix(strPart, ".", False)
            strPart = NoSuffix(strPart, ":", False)
            strPart = NoPrefix(strPart, "(", False)
            strPart = NoSuffix(strPart, ")", False)
            If mssaSubjArea.Contains(Trim(strPart)) Then Continue For
            blnAll = False
            Exit For
        Next
        Return blnAll
    End Function

    ''' <summary>
    ''' True when both nodes share language, block and segment number as set by PrepareEnterToVoc;
    ''' Nothing gives False.
    ''' </summary>
    Friend Function IsSameLangBlockNumAs(vTag As clsDictEntryXMLTag) As Boolean
        If vTag Is Nothing Then Return False
        Return mintLang = vTag.mintLang And meintBlock = vTag.meintBlock And mintNum = vTag.mintNum
    End Function
    ''' <summary>
    ''' Like IsSameLangBlockNumAs, but compares the phrase number instead of the segment number.
    ''' </summary>
    Friend Function IsSameLangBlockPhrNumAs(vTag As clsDictEntryXMLTag) As Boolean
        If vTag Is Nothing Then Return False
        Return mintLang = vTag.mintLang And meintBlock = vTag.meintBlock And mintPhrNum = vTag.mintPhrNum
    End Function

    ''' <summary>
    ''' Each access creates a new clsDictEntryXMLStyle wrapping this node.
    ''' </summary>
    Friend ReadOnly Property Style() As clsDictEntryXMLStyle
        Get
            Return New clsDictEntryXMLStyle(Me)
        End Get
    End Property

End Class
