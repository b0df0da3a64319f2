' Converts text written in several 8-bit Hebrew and Greek encodings into Unicode, and offers
' helpers that detect Greek, strip Greek diacritics and spell out chosen letters. The shared
' constructor fills a five-dimensional table that maps size, vowel, accent, breathing and an
' iota/diaeresis flag to one precomposed Greek character. It also fills two side tables that map
' each registered accented vowel back to its bare letter. The Greek converters scan backwards,
' collect mark codes as state and resolve that state through GreekVowel when a letter code
' arrives. The Hebrew converters scan forwards and attach points to letters through string slots.
#Region "Global Options"
Option Explicit On
Option Infer Off
Option Strict On
#End Region

Imports System.Text

''' <summary>
''' Every member is shared, and the private constructor near the end prevents instances, so callers
''' only use the Friend shared functions. The three lookup arrays are written only by the private
''' Set helpers, which only Shared Sub New calls. After construction the arrays are only read, by
''' GreekVowel and NoGreekAccents.
''' </summary>
Friend Class clsTheoFonts
    Private Const mchrGP_ANO_TELEIA As Char = "·"c

    ''' <summary>
    ''' Capital Greek consonants are appended from these constants as they stand. Capital vowels and
    ''' rho are not taken from here: the converters build them through mchrGreekVowel, so that
    ''' accents and breathings read from neighbouring codes merge into one precomposed character.
    ''' </summary>
    Private Const mchrGCL_ALPHA As Char = "Α"c
    Private Const mchrGCL_BETA As Char = "Β"c
    Private Const mchrGCL_GAMMA As Char = "Γ"c
    Private Const mchrGCL_DELTA As Char = "Δ"c
    Private Const mchrGCL_EPSILON As Char = "Ε"c
    Private Const mchrGCL_ZETA As Char = "Ζ"c
    Private Const mchrGCL_ETA As Char = "Η"c
    Private Const mchrGCL_THETA As Char = "Θ"c
    Private Const mchrGCL_KAPPA As Char = "Κ"c
    Private Const mchrGCL_LAMDA As Char = "Λ"c
    Private Const mchrGCL_MU As Char = "Μ"c
    Private Const mchrGCL_NU As Char = "Ν"c
    Private Const mchrGCL_XI As Char = "Ξ"c
    Private Const mchrGCL_OMICRON As Char = "Ο"c
    Private Const mchrGCL_PI As Char = "Π"c
    Private Const mchrGCL_SIGMA As Char = "Σ"c
    Private Const mchrGCL_TAU As Char = "Τ"c
    Private Const mchrGCL_PHI As Char = "Φ"c
    Private Const mchrGCL_CHI As Char = "Χ"c
    Private Const mchrGCL_PSI As Char = "Ψ"c
    Private Const mchrGCL_OMEGA As Char = "Ω"c

    ''' <summary>
    ''' Small letters play the same role as the capital block. A consonant code appends its constant
    ''' directly. A vowel or rho code only sets state, and GreekVowel later chooses the precomposed
    ''' character from that state.
    ''' </summary>
    Private Const mchrGSL_ALPHA As Char = "α"c
    Private Const mchrGSL_BETA As Char = "β"c
    Private Const mchrGSL_GAMMA As Char = "γ"c
    Private Const mchrGSL_DELTA As Char = "δ"c
    Private Const mchrGSL_EPSILON As Char = "ε"c
    Private Const mchrGSL_ZETA As Char = "ζ"c
    Private Const mchrGSL_ETA As Char = "η"c
    Private Const mchrGSL_THETA As Char = "θ"c
    Private Const mchrGSL_KAPPA As Char = "κ"c
    Private Const mchrGSL_LAMDA As Char = "λ"c
    Private Const mchrGSL_MU As Char = "μ"c
    Private Const mchrGSL_NU As Char = "ν"c
    Private Const mchrGSL_XI As Char = "ξ"c
    Private Const mchrGSL_OMICRON As Char = "ο"c
    Private Const mchrGSL_PI As Char = "π"c
    ''' <summary>
    ''' Final sigma is a separate code point from ordinary small sigma. The Greek converters map
    ''' different input codes to each, so no word-end detection happens here. SpellUnicodeGreek's
    ''' α..ω range includes both sigmas.
    ''' </summary>
    Private Const mchrGSL_FINAL_SIGMA As Char = "ς"c
    Private Const mchrGSL_SIGMA As Char = "σ"c
    Private Const mchrGSL_TAU As Char = "τ"c
    Private Const mchrGSL_PHI As Char = "φ"c
    Private Const mchrGSL_CHI As Char = "χ"c
    Private Const mchrGSL_PSI As Char = "ψ"c
    Private Const mchrGSL_OMEGA As Char = "ω"c

    ''' <summary>
    ''' This alternate theta form is emitted by UnicodeOfSGreek for one input code. It lies after ω,
    ''' so SpellUnicodeGreek adds it to its letter sets by hand rather than through its code-point
    ''' ranges.
    ''' </summary>
    Private Const mchrGREEK_THETA_SYMBOL As Char = "ϑ"c                 ' 03D1 theta symbol

    ''' <summary>
    ''' The Greek converters map a few input codes directly to these archaic letters. They are not
    ''' registered as vowels, so NoGreekAccents copies them unchanged. They also lie outside the
    ''' α..ω range, so SpellUnicodeGreek never spells them.
    ''' </summary>
    Private Const mchrGL_STIGMA As Char = "Ϛ"c                          ' 03DA capital stigma
    Private Const mchrGSL_ARCHAIC_KOPPA As Char = "ϙ"c                  ' 03D9 small archaic koppa
    Private Const mchrGSL_STIGMA As Char = "ϛ"c                         ' 03DB small stigma
    Private Const mchrGSL_DIGAMMA As Char = "ϝ"c                        ' 03DD small digamma
    Private Const mchrGSL_KOPPA As Char = "ϟ"c                          ' 03DF small koppa
    Private Const mchrGL_SAMPI As Char = "Ϡ"c                           ' 03E0 capital sampi
    Private Const mchrGSL_SAMPI As Char = "ϡ"c                          ' 03E1 small sampi

    ''' <summary>
    ''' UnicodeOfSGreek emits this for one code. NoGreekAccents passes it through because only
    ''' vowels are registered in the simplification tables.
    ''' </summary>
    Private Const mchrGREEK_LUNATE_SIGMA_SYMBOL As Char = "ϲ"c          ' 03F2 lunate sigma

    ''' <summary>
    ''' Hebrew accent marks. In UnicodeOfBwHeb and UnicodeOfShalomOldStyle, characters of this kind
    ''' are buffered in the lstrAccent slot. UnicodeOfSHebrew writes its lstrAccent slot straight
    ''' away. In all three converters that slot is written only when vblnIncludeAccents is True.
    ''' </summary>
    Private Const mchrHA_ETNAHTA As Char = "֑"c
    Private Const mchrHA_SEGOL As Char = "֒"c
    Private Const mchrHA_SHALSHELET As Char = "֓"c
    Private Const mchrHA_ZAQEF_QATAN As Char = "֔"c
    Private Const mchrHA_ZAQEF_GADOL As Char = "֕"c
    Private Const mchrHA_TIPEHA As Char = "֖"c
    Private Const mchrHA_REVIA As Char = "֗"c
    Private Const mchrHA_ZARQA As Char = "֘"c
    Private Const mchrHA_PASHTA As Char = "֙"c
    Private Const mchrHA_YETIV As Char = "֚"c
    Private Const mchrHA_TEVIR As Char = "֛"c
    Private Const mchrHA_GERESH As Char = "֜"c
    Private Const mchrHA_GERESH_MUQDAM As Char = "֝"c
    Private Const mchrHA_GERSHAYIM As Char = "֞"c
    Private Const mchrHA_QARNEY_PARA As Char = "֟"c
    Private Const mchrHA_TELISHA_GEDOLA As Char = "֠"c
    Private Const mchrHA_PAZER As Char = "֡"c
    Private Const mchrHA_ATNAH_HAFUKH As Char = "֢"c
    Private Const mchrHA_MUNAH As Char = "֣"c
    Private Const mchrHA_MAHAPAKH As Char = "֤"c
    Private Const mchrHA_MERKHA As Char = "֥"c
    Private Const mchrHA_MERKHA_KEFULA As Char = "֦"c
    Private Const mchrHA_DARGA As Char = "֧"c
    Private Const mchrHA_QADMA As Char = "֨"c
    Private Const mchrHA_TELISHA_QETANA As Char = "֩"c
    Private Const mchrHA_YERAH_BEN_YOMO As Char = "֪"c
    Private Const mchrHA_OLE As Char = "֫"c
    Private Const mchrHA_ILUY As Char = "֬"c
    Private Const mchrHA_DEHI As Char = "֭"c
    Private Const mchrHA_ZINOR As Char = "֮"c
    Private Const mchrHMARK_MASORA_CIRCLE As Char = "֯"c

    ''' <summary>
    ''' Hebrew vowel points and other marks that sit on a consonant. The converters keep vowel
    ''' points in their own slot, which is always written whatever the value of vblnIncludeAccents.
    ''' </summary>
    Private Const mchrHP_SHEVA As Char = "ְ"c
    Private Const mchrHP_HATAF_SEGOL As Char = "ֱ"c
    Private Const mchrHP_HATAF_PATAH As Char = "ֲ"c
    Private Const mchrHP_HATAF_QAMATS As Char = "ֳ"c
    Private Const mchrHP_HIRIQ As Char = "ִ"c
    Private Const mchrHP_TSERE As Char = "ֵ"c
    Private Const mchrHP_SEGOL As Char = "ֶ"c
    Private Const mchrHP_PATAH As Char = "ַ"c
    Private Const mchrHP_QAMATS As Char = "ָ"c
    Private Const mchrHP_HOLAM As Char = "ֹ"c
    Private Const mchrHP_HOLAM_HASER_FOR_VAV As Char = "ֺ"c
    Private Const mchrHP_QUBUTS As Char = "ֻ"c
    ''' <summary>
    ''' The dagesh/mapiq point. UnicodeOfShalomOldStyle buffers it in a separate slot so it is
    ''' written between the consonant and its vowel. SpellUnicodeHebrew keeps it only when it
    ''' directly follows bet, kaf or pe.
    ''' </summary>
    Private Const mchrHP_DAGESH_OR_MAPIQ As Char = "ּ"c
    Private Const mchrHP_METEG As Char = "ֽ"c
    Private Const mchrHP_MAQAF As Char = "־"c
    Private Const mchrHP_RAFE As Char = "ֿ"c
    Private Const mchrHP_PASEQ As Char = "׀"c
    Private Const mchrHP_SHIN_DOT As Char = "ׁ"c
    Private Const mchrHP_SIN_DOT As Char = "ׂ"c
    Private Const mchrHP_SOF_PASUQ As Char = "׃"c
    Private Const mchrHP_MARK_UPPER_DOT As Char = "ׄ"c

    ''' <summary>
    ''' Hebrew consonants, with the final forms placed next to their ordinary forms in code-point
    ''' order. SpellUnicodeHebrew's AllLetters mode treats every character from alef to tav as a
    ''' letter, so this order decides that the final forms are spelled too.
    ''' </summary>
    Private Const mchrHL_ALEF As Char = "א"c
    Private Const mchrHL_BET As Char = "ב"c
    Private Const mchrHL_GIMEL As Char = "ג"c
    Private Const mchrHL_DALET As Char = "ד"c
    Private Const mchrHL_HE As Char = "ה"c
    Private Const mchrHL_VAV As Char = "ו"c
    Private Const mchrHL_ZAYIN As Char = "ז"c
    Private Const mchrHL_HET As Char = "ח"c
    Private Const mchrHL_TET As Char = "ט"c
    Private Const mchrHL_YOD As Char = "י"c
    Private Const mchrHL_FINAL_KAF As Char = "ך"c
    Private Const mchrHL_KAF As Char = "כ"c
    Private Const mchrHL_LAMED As Char = "ל"c
    Private Const mchrHL_FINAL_MEM As Char = "ם"c
    Private Const mchrHL_MEM As Char = "מ"c
    Private Const mchrHL_FINAL_NUN As Char = "ן"c
    Private Const mchrHL_NUN As Char = "נ"c
    Private Const mchrHL_SAMEKH As Char = "ס"c
    Private Const mchrHL_AYIN As Char = "ע"c
    Private Const mchrHL_FINAL_PE As Char = "ף"c
    Private Const mchrHL_PE As Char = "פ"c
    Private Const mchrHL_FINAL_TSADI As Char = "ץ"c
    Private Const mchrHL_TSADI As Char = "צ"c
    Private Const mchrHL_QOF As Char = "ק"c
    Private Const mchrHL_RESH As Char = "ר"c
    Private Const mchrHL_SHIN As Char = "ש"c
    Private Const mchrHL_TAV As Char = "ת"c

    ''' <summary>
    ''' UnicodeOfShalomOldStyle emits these ligatures for some codes. They come after tav, so
    ''' SpellUnicodeHebrew's alef-to-tav range does not spell them.
    ''' </summary>
    Private Const mchrHY_DOUBLE_VAV As Char = "װ"c
    Private Const mchrHY_VAV_YOD As Char = "ױ"c
    Private Const mchrHY_DOUBLE_YOD As Char = "ײ"c

    ''' <summary>
    ''' UnicodeOfSHebrew puts a geresh into its vowel slot for one code. Because that converter
    ''' writes every slot at once, the geresh lands immediately after whatever was written last.
    ''' </summary>
    Private Const mchrHP_GERESH As Char = "׳"c
    Private Const mchrHP_GERSHAYIM As Char = "״"c

    ''' <summary>
    ''' First index of mchrGreekVowel. Small must stay 0 and Capital 1 because that dimension has
    ''' exactly mintN_SIZE entries. SetSign files every free-standing sign under Small, and the
    ''' converters always ask for signs with Small.
    ''' </summary>
    Private Enum menuSize
        Small
        Capital
    End Enum
    ''' <summary>
    ''' Fourth index of the table. None is 0, so a cell read with None means no breathing.
    ''' GreekVowel resets this index to None in its second fallback step while keeping the accent.
    ''' </summary>
    Private Enum menuSpiritus
        None
        Lenis
        Asper
    End Enum
    ''' <summary>
    ''' Third index. Vrachy and Macron share this dimension with the tonal accents, so one key can
    ''' carry a length mark or an accent but never both. A later mark code of either kind overwrites
    ''' an earlier one in the converters. GreekVowel resets this index last.
    ''' </summary>
    Private Enum menuAccent
        None
        Grav
        Akut
        Circ
        Vrachy
        Macron
    End Enum
    ''' <summary>
    ''' Last index, and one flag serves two marks. The constructor files iota and upsilon with
    ''' dialytika under IotaOrTrema, and also alpha, eta and omega with ypogegrammeni or
    ''' prosgegrammeni. What the flag means therefore depends on the vowel it is combined with.
    ''' </summary>
    Private Enum menuAdd
        None
        IotaOrTrema
    End Enum
    ''' <summary>
    ''' Second index. None (0) is the row for free-standing signs registered by SetSign. Every other
    ''' member names a letter that can carry accents or breathings.
    ''' </summary>
    Private Enum menuVowel
        None
        Alpha
        Epsilon
        Eta
        Iota
        Omikron
        Upsilon
        Omega
        ''' <summary>
        ''' Rho sits among the vowels because it takes breathings and has precomposed forms. The
        ''' converters leave it out of the capital look-back, so mark codes written before a capital
        ''' rho are not merged into it.
        ''' </summary>
        Rho
    End Enum

    ''' <summary>
    ''' Dimension sizes of mchrGreekVowel. Each must equal the member count of its enum: menuSize 2,
    ''' menuVowel 9, menuAccent 6, menuSpiritus 3, menuAdd 2. If an enum member is added without
    ''' raising its count, the CInt casts used as indices in the Set helpers and GreekVowel run past
    ''' the array bounds.
    ''' </summary>
    Private Const mintN_SIZE As Integer = 2    ' klein/groß
    Private Const mintN_VOWEL As Integer = 9   ' Buchstaben
    Private Const mintN_ACCENT As Integer = 6  ' Akzente ('None', 'Grav', 'Akut', 'Circ', 'Vrachy', 'Macron')
    Private Const mintN_SPIRITUS As Integer = 3    ' Spiritus ('None', 'Lenis', 'Asper')
    Private Const mintN_ADD As Integer = 2     ' ('None', 'IotaOrTrema')

    ''' <summary>
    ''' Precomposed characters keyed by size, vowel, accent, breathing and flag, giving 2 × 9 × 6 ×
    ''' 3 × 2 = 648 cells. A cell that was never registered holds Nothing (ChrW(0)). GreekVowel
    ''' reads that as a miss and retries with fewer marks.
    ''' </summary>
    Private Shared mchrGreekVowel(0 To mintN_SIZE - 1, 0 To mintN_VOWEL - 1, 0 To mintN_ACCENT - 1, 0 To mintN_SPIRITUS - 1, 0 To mintN_ADD - 1) As Char
    ''' <summary>
    ''' Maps a code point in 0370..03FF, stored at index code − &amp;H370 (0..&amp;H8F), to the bare
    ''' vowel of the same size. Only codes registered through SetSmall or SetCapital get a value.
    ''' Every other index stays ChrW(0), which NoGreekAccents treats as "copy unchanged".
    ''' </summary>
    Private Shared mchrGreekSimple_H0370(0 To &H8F) As Char     ' 0370 bis 03FF
    ''' <summary>
    ''' Works like the 0370 table for 1F00..1FFF, over 256 entries at index code − &amp;H1F00. For
    ''' example, index &amp;H0C (1F0C, capital alpha with psili and oxia) holds capital alpha 0391.
    ''' </summary>
    Private Shared mchrGreekSimple_H1F00(0 To &HFF) As Char     ' 1F00 bis 1FFF

    ''' <summary>
    ''' Runs once, before any shared member is first used, and registers every precomposed form.
    ''' Order matters in two ways. First, the plain letters come first because SetSimple copies the
    ''' plain cell when it records an accented form. Second, when two calls share a key, the later
    ''' code point ends up in mchrGreekVowel, but both still get simplification entries.
    ''' </summary>
    Shared Sub New()
        ' Plain capitals with no marks. These fill the cells that SetSimple copies and where
        ' GreekVowel's fallback ends, so every capital vowel, rho included, resolves at least to
        ' its bare letter.
        SetCapital(913, menuVowel.Alpha, menuAccent.None, menuSpiritus.None)                    ' 0391 GREEK CAPITAL LETTER ALPHA
        SetCapital(917, menuVowel.Epsilon, menuAccent.None, menuSpiritus.None)                  ' 0395 GREEK CAPITAL LETTER EPSILON
        SetCapital(919, menuVowel.Eta, menuAccent.None, menuSpiritus.None)                      ' 0397 GREEK CAPITAL LETTER ETA
        SetCapital(921, menuVowel.Iota, menuAccent.None, menuSpiritus.None)                     ' 0399 GREEK CAPITAL LETTER IOTA
        SetCapital(927, menuVowel.Omikron, menuAccent.None, menuSpiritus.None)                  ' 039F GREEK CAPITAL LETTER OMICRON
        SetCapital(929, menuVowel.Rho, menuAccent.None, menuSpiritus.None)                      ' 03A1 GREEK CAPITAL LETTER RHO
        SetCapital(933, menuVowel.Upsilon, menuAccent.None, menuSpiritus.None)                  ' 03A5 GREEK CAPITAL LETTER UPSILON
        SetCapital(937, menuVowel.Omega, menuAccent.None, menuSpiritus.None)                    ' 03A9 GREEK CAPITAL LETTER OMEGA

        ' Plain small letters, with the same role as the capitals above. Small rho is registered
        ' here so that a rho with an unregistered mark combination falls back to a bare rho rather
        ' than to ChrW(0).
        SetSmall(945, menuVowel.Alpha, menuAccent.None, menuSpiritus.None)                      ' 03B1 GREEK SMALL LETTER ALPHA
        SetSmall(949, menuVowel.Epsilon, menuAccent.None, menuSpiritus.None)                    ' 03B5 GREEK SMALL LETTER EPSILON
        SetSmall(951, menuVowel.Eta, menuAccent.None, menuSpiritus.None)                        ' 03B7 GREEK SMALL LETTER ETA
        SetSmall(953, menuVowel.Iota, menuAccent.None, menuSpiritus.None)                       ' 03B9 GREEK SMALL LETTER IOTA
        SetSmall(959, menuVowel.Omikron, menuAccent.None, menuSpiritus.None)                    ' 03BF GREEK SMALL LETTER OMICRON
        SetSmall(961, menuVowel.Rho, menuAccent.None, menuSpiritus.None)                        ' 03C1 GREEK SMALL LETTER RHO
        SetSmall(965, menuVowel.Upsilon, menuAccent.None, menuSpiritus.None)                    ' 03C5 GREEK SMALL LETTER UPSILON
        SetSmall(969, menuVowel.Omega, menuAccent.None, menuSpiritus.None)                      ' 03C9 GREEK SMALL LETTER OMEGA

        ' Free-standing signs are stored under vowel None. The key used here (no accent, no
        ' breathing, flag set) is registered again for 1FBE further down, and that later call
        ' replaces this entry.
        SetSign(890, menuAccent.None, menuSpiritus.None, True)                                  ' 037A GREEK YPOGEGRAMMENI
        ' A lone tonos uses the key Akut/None/no flag. The same key is registered again at the end
        ' for 1FFD, so a consonant that carries only an acute gets 1FFD.
        SetSign(900, menuAccent.Akut, menuSpiritus.None, False)                                 ' 0384 GREEK TONOS
        ' Dialytika with tonos. The later registration of 1FEE uses the same key and replaces this
        ' entry.
        SetSign(901, menuAccent.Akut, menuSpiritus.None, True)                                  ' 0385 GREEK DIALYTIKA TONOS
        ' Capital vowels with tonos. Each key is registered again in the 1FB8..1FFB part with the
        ' oxia code point, so the table finally holds the oxia form. The SetSimple entries made
        ' here remain, so NoGreekAccents still strips these tonos characters.
        SetCapital(902, menuVowel.Alpha, menuAccent.Akut, menuSpiritus.None, False)             ' 0386 GREEK CAPITAL LETTER ALPHA WITH TONOS
        SetCapital(904, menuVowel.Epsilon, menuAccent.Akut, menuSpiritus.None, False)           ' 0388 GREEK CAPITAL LETTER EPSILON WITH TONOS
        SetCapital(905, menuVowel.Eta, menuAccent.Akut, menuSpiritus.None, False)               ' 0389 GREEK CAPITAL LETTER ETA WITH TONOS
        SetCapital(906, menuVowel.Iota, menuAccent.Akut, menuSpiritus.None, False)              ' 038A GREEK CAPITAL LETTER IOTA WITH TONOS
        SetCapital(908, menuVowel.Omikron, menuAccent.Akut, menuSpiritus.None, False)           ' 038C GREEK CAPITAL LETTER OMICRON WITH TONOS
        SetCapital(910, menuVowel.Upsilon, menuAccent.Akut, menuSpiritus.None, False)           ' 038E GREEK CAPITAL LETTER UPSILON WITH TONOS
        SetCapital(911, menuVowel.Omega, menuAccent.Akut, menuSpiritus.None, False)             ' 038F GREEK CAPITAL LETTER OMEGA WITH TONOS
        ' For iota, the flag stands for the diaeresis. The later call for 8147 (1FD3) has the same
        ' key and takes over the cell.
        SetSmall(912, menuVowel.Iota, menuAccent.Akut, menuSpiritus.None, True)                 ' 0390 GREEK SMALL LETTER IOTA WITH DIALYTIKA AND TONOS
        ' Capitals with dialytika differ from the plain capitals only in the flag index. With an
        ' accent added there is no capital cell, so GreekVowel drops the flag first.
        SetCapital(938, menuVowel.Iota, menuAccent.None, menuSpiritus.None, True)               ' 03AA GREEK CAPITAL LETTER IOTA WITH DIALYTIKA
        SetCapital(939, menuVowel.Upsilon, menuAccent.None, menuSpiritus.None, True)            ' 03AB GREEK CAPITAL LETTER UPSILON WITH DIALYTIKA
        ' Small vowels with tonos. As with the capitals, every one of these keys is taken over
        ' later by the oxia code point in 1F71..1F7D, or by 1FD3/1FE3 for the dialytika forms.
        ' GreekVowel therefore returns oxia forms for an acute accent.
        SetSmall(940, menuVowel.Alpha, menuAccent.Akut, menuSpiritus.None, False)               ' 03AC GREEK SMALL LETTER ALPHA WITH TONOS
        SetSmall(941, menuVowel.Epsilon, menuAccent.Akut, menuSpiritus.None, False)             ' 03AD GREEK SMALL LETTER EPSILON WITH TONOS
        SetSmall(942, menuVowel.Eta, menuAccent.Akut, menuSpiritus.None, False)                 ' 03AE GREEK SMALL LETTER ETA WITH TONOS
        SetSmall(943, menuVowel.Iota, menuAccent.Akut, menuSpiritus.None, False)                ' 03AF GREEK SMALL LETTER IOTA WITH TONOS
        SetSmall(944, menuVowel.Upsilon, menuAccent.Akut, menuSpiritus.None, True)              ' 03B0 GREEK SMALL LETTER UPSILON WITH DIALYTIKA AND TONOS
        SetSmall(970, menuVowel.Iota, menuAccent.None, menuSpiritus.None, True)                 ' 03CA GREEK SMALL LETTER IOTA WITH DIALYTIKA
        SetSmall(971, menuVowel.Upsilon, menuAccent.None, menuSpiritus.None, True)              ' 03CB GREEK SMALL LETTER UPSILON WITH DIALYTIKA
        SetSmall(972, menuVowel.Omikron, menuAccent.Akut, menuSpiritus.None, False)             ' 03CC GREEK SMALL LETTER OMICRON WITH TONOS
        SetSmall(973, menuVowel.Upsilon, menuAccent.Akut, menuSpiritus.None, False)             ' 03CD GREEK SMALL LETTER UPSILON WITH TONOS
        SetSmall(974, menuVowel.Omega, menuAccent.Akut, menuSpiritus.None, False)               ' 03CE GREEK SMALL LETTER OMEGA WITH TONOS

        ' Greek Extended block, with codes written in decimal. Each code is 7936 (&H1F00) plus the
        ' offset that SetSimple uses as the index into mchrGreekSimple_H1F00; for example, 7945 −
        ' 7936 = 9 for 1F09.
        SetSmall(7936, menuVowel.Alpha, menuAccent.None, menuSpiritus.Lenis, False)             ' 1F00 GREEK SMALL LETTER ALPHA WITH PSILI
        SetSmall(7937, menuVowel.Alpha, menuAccent.None, menuSpiritus.Asper, False)             ' 1F01 GREEK SMALL LETTER ALPHA WITH DASIA
        SetSmall(7938, menuVowel.Alpha, menuAccent.Grav, menuSpiritus.Lenis, False)             ' 1F02 GREEK SMALL LETTER ALPHA WITH PSILI AND VARIA
        SetSmall(7939, menuVowel.Alpha, menuAccent.Grav, menuSpiritus.Asper, False)             ' 1F03 GREEK SMALL LETTER ALPHA WITH DASIA AND VARIA
        SetSmall(7940, menuVowel.Alpha, menuAccent.Akut, menuSpiritus.Lenis, False)             ' 1F04 GREEK SMALL LETTER ALPHA WITH PSILI AND OXIA
        SetSmall(7941, menuVowel.Alpha, menuAccent.Akut, menuSpiritus.Asper, False)             ' 1F05 GREEK SMALL LETTER ALPHA WITH DASIA AND OXIA
        SetSmall(7942, menuVowel.Alpha, menuAccent.Circ, menuSpiritus.Lenis, False)             ' 1F06 GREEK SMALL LETTER ALPHA WITH PSILI AND PERISPOMENI
        SetSmall(7943, menuVowel.Alpha, menuAccent.Circ, menuSpiritus.Asper, False)             ' 1F07 GREEK SMALL LETTER ALPHA WITH DASIA AND PERISPOMENI
        ' Capitals take the same accent and breathing combinations as the small letters, under
        ' their own size index. The converters can therefore merge the marks written before a
        ' capital into one character.
        SetCapital(7944, menuVowel.Alpha, menuAccent.None, menuSpiritus.Lenis, False)           ' 1F08 GREEK CAPITAL LETTER ALPHA WITH PSILI
        SetCapital(7945, menuVowel.Alpha, menuAccent.None, menuSpiritus.Asper, False)           ' 1F09 GREEK CAPITAL LETTER ALPHA WITH DASIA
        SetCapital(7946, menuVowel.Alpha, menuAccent.Grav, menuSpiritus.Lenis, False)           ' 1F0A GREEK CAPITAL LETTER ALPHA WITH PSILI AND VARIA
        SetCapital(7947, menuVowel.Alpha, menuAccent.Grav, menuSpiritus.Asper, False)           ' 1F0B GREEK CAPITAL LETTER ALPHA WITH DASIA AND VARIA
        SetCapital(7948, menuVowel.Alpha, menuAccent.Akut, menuSpiritus.Lenis, False)           ' 1F0C GREEK CAPITAL LETTER ALPHA WITH PSILI AND OXIA
        SetCapital(7949, menuVowel.Alpha, menuAccent.Akut, menuSpiritus.Asper, False)           ' 1F0D GREEK CAPITAL LETTER ALPHA WITH DASIA AND OXIA
        SetCapital(7950, menuVowel.Alpha, menuAccent.Circ, menuSpiritus.Lenis, False)           ' 1F0E GREEK CAPITAL LETTER ALPHA WITH PSILI AND PERISPOMENI
        SetCapital(7951, menuVowel.Alpha, menuAccent.Circ, menuSpiritus.Asper, False)           ' 1F0F GREEK CAPITAL LETTER ALPHA WITH DASIA AND PERISPOMENI
        ' Epsilon has no circumflex forms, and neither does omicron below, so such a request
        ' misses and falls back. For example, small epsilon with Circ and Lenis misses, then keeps
        ' Circ while dropping Lenis and misses again, and finally ends as a bare epsilon with the
        ' psili lost as well.
        SetSmall(7952, menuVowel.Epsilon, menuAccent.None, menuSpiritus.Lenis, False)           ' 1F10 GREEK SMALL LETTER EPSILON WITH PSILI
        SetSmall(7953, menuVowel.Epsilon, menuAccent.None, menuSpiritus.Asper, False)           ' 1F11 GREEK SMALL LETTER EPSILON WITH DASIA
        SetSmall(7954, menuVowel.Epsilon, menuAccent.Grav, menuSpiritus.Lenis, False)           ' 1F12 GREEK SMALL LETTER EPSILON WITH PSILI AND VARIA
        SetSmall(7955, menuVowel.Epsilon, menuAccent.Grav, menuSpiritus.Asper, False)           ' 1F13 GREEK SMALL LETTER EPSILON WITH DASIA AND VARIA
        SetSmall(7956, menuVowel.Epsilon, menuAccent.Akut, menuSpiritus.Lenis, False)           ' 1F14 GREEK SMALL LETTER EPSILON WITH PSILI AND OXIA
        SetSmall(7957, menuVowel.Epsilon, menuAccent.Akut, menuSpiritus.Asper, False)           ' 1F15 GREEK SMALL LETTER EPSILON WITH DASIA AND OXIA
        SetCapital(7960, menuVowel.Epsilon, menuAccent.None, menuSpiritus.Lenis, False)         ' 1F18 GREEK CAPITAL LETTER EPSILON WITH PSILI
        SetCapital(7961, menuVowel.Epsilon, menuAccent.None, menuSpiritus.Asper, False)         ' 1F19 GREEK CAPITAL LETTER EPSILON WITH DASIA
        SetCapital(7962, menuVowel.Epsilon, menuAccent.Grav, menuSpiritus.Lenis, False)         ' 1F1A GREEK CAPITAL LETTER EPSILON WITH PSILI AND VARIA
        SetCapital(7963, menuVowel.Epsilon, menuAccent.Grav, menuSpiritus.Asper, False)         ' 1F1B GREEK CAPITAL LETTER EPSILON WITH DASIA AND VARIA
        SetCapital(7964, menuVowel.Epsilon, menuAccent.Akut, menuSpiritus.Lenis, False)         ' 1F1C GREEK CAPITAL LETTER EPSILON WITH PSILI AND OXIA
        SetCapital(7965, menuVowel.Epsilon, menuAccent.Akut, menuSpiritus.Asper, False)         ' 1F1D GREEK CAPITAL LETTER EPSILON WITH DASIA AND OXIA
        SetSmall(7968, menuVowel.Eta, menuAccent.None, menuSpiritus.Lenis, False)               ' 1F20 GREEK SMALL LETTER ETA WITH PSILI
        SetSmall(7969, menuVowel.Eta, menuAccent.None, menuSpiritus.Asper, False)               ' 1F21 GREEK SMALL LETTER ETA WITH DASIA
        SetSmall(7970, menuVowel.Eta, menuAccent.Grav, menuSpiritus.Lenis, False)               ' 1F22 GREEK SMALL LETTER ETA WITH PSILI AND VARIA
        SetSmall(7971, menuVowel.Eta, menuAccent.Grav, menuSpiritus.Asper, False)               ' 1F23 GREEK SMALL LETTER ETA WITH DASIA AND VARIA
        SetSmall(7972, menuVowel.Eta, menuAccent.Akut, menuSpiritus.Lenis, False)               ' 1F24 GREEK SMALL LETTER ETA WITH PSILI AND OXIA
        SetSmall(7973, menuVowel.Eta, menuAccent.Akut, menuSpiritus.Asper, False)               ' 1F25 GREEK SMALL LETTER ETA WITH DASIA AND OXIA
        SetSmall(7974, menuVowel.Eta, menuAccent.Circ, menuSpiritus.Lenis, False)               ' 1F26 GREEK SMALL LETTER ETA WITH PSILI AND PERISPOMENI
        SetSmall(7975, menuVowel.Eta, menuAccent.Circ, menuSpiritus.Asper, False)               ' 1F27 GREEK SMALL LETTER ETA WITH DASIA AND PERISPOMENI
        SetCapital(7976, menuVowel.Eta, menuAccent.None, menuSpiritus.Lenis, False)             ' 1F28 GREEK CAPITAL LETTER ETA WITH PSILI
        SetCapital(7977, menuVowel.Eta, menuAccent.None, menuSpiritus.Asper, False)             ' 1F29 GREEK CAPITAL LETTER ETA WITH DASIA
        SetCapital(7978, menuVowel.Eta, menuAccent.Grav, menuSpiritus.Lenis, False)             ' 1F2A GREEK CAPITAL LETTER ETA WITH PSILI AND VARIA
        SetCapital(7979, menuVowel.Eta, menuAccent.Grav, menuSpiritus.Asper, False)             ' 1F2B GREEK CAPITAL LETTER ETA WITH DASIA AND VARIA
        SetCapital(7980, menuVowel.Eta, menuAccent.Akut, menuSpiritus.Lenis, False)             ' 1F2C GREEK CAPITAL LETTER ETA WITH PSILI AND OXIA
        SetCapital(7981, menuVowel.Eta, menuAccent.Akut, menuSpiritus.Asper, False)             ' 1F2D GREEK CAPITAL LETTER ETA WITH DASIA AND OXIA
        SetCapital(7982, menuVowel.Eta, menuAccent.Circ, menuSpiritus.Lenis, False)             ' 1F2E GREEK CAPITAL LETTER ETA WITH PSILI AND PERISPOMENI
        SetCapital(7983, menuVowel.Eta, menuAccent.Circ, menuSpiritus.Asper, False)             ' 1F2F GREEK CAPITAL LETTER ETA WITH DASIA AND PERISPOMENI
        SetSmall(7984, menuVowel.Iota, menuAccent.None, menuSpiritus.Lenis, False)              ' 1F30 GREEK SMALL LETTER IOTA WITH PSILI
        SetSmall(7985, menuVowel.Iota, menuAccent.None, menuSpiritus.Asper, False)              ' 1F31 GREEK SMALL LETTER IOTA WITH DASIA
        SetSmall(7986, menuVowel.Iota, menuAccent.Grav, menuSpiritus.Lenis, False)              ' 1F32 GREEK SMALL LETTER IOTA WITH PSILI AND VARIA
        SetSmall(7987, menuVowel.Iota, menuAccent.Grav, menuSpiritus.Asper, False)              ' 1F33 GREEK SMALL LETTER IOTA WITH DASIA AND VARIA
        SetSmall(7988, menuVowel.Iota, menuAccent.Akut, menuSpiritus.Lenis, False)              ' 1F34 GREEK SMALL LETTER IOTA WITH PSILI AND OXIA
        SetSmall(7989, menuVowel.Iota, menuAccent.Akut, menuSpiritus.Asper, False)              ' 1F35 GREEK SMALL LETTER IOTA WITH DASIA AND OXIA
        SetSmall(7990, menuVowel.Iota, menuAccent.Circ, menuSpiritus.Lenis, False)              ' 1F36 GREEK SMALL LETTER IOTA WITH PSILI AND PERISPOMENI
        SetSmall(7991, menuVowel.Iota, menuAccent.Circ, menuSpiritus.Asper, False)              ' 1F37 GREEK SMALL LETTER IOTA WITH DASIA AND PERISPOMENI
        SetCapital(7992, menuVowel.Iota, menuAccent.None, menuSpiritus.Lenis, False)            ' 1F38 GREEK CAPITAL LETTER IOTA WITH PSILI
        SetCapital(7993, menuVowel.Iota, menuAccent.None, menuSpiritus.Asper, False)            ' 1F39 GREEK CAPITAL LETTER IOTA WITH DASIA
        SetCapital(7994, menuVowel.Iota, menuAccent.Grav, menuSpiritus.Lenis, False)            ' 1F3A GREEK CAPITAL LETTER IOTA WITH PSILI AND VARIA
        SetCapital(7995, menuVowel.Iota, menuAccent.Grav, menuSpiritus.Asper, False)            ' 1F3B GREEK CAPITAL LETTER IOTA WITH DASIA AND VARIA
        SetCapital(7996, menuVowel.Iota, menuAccent.Akut, menuSpiritus.Lenis, False)            ' 1F3C GREEK CAPITAL LETTER IOTA WITH PSILI AND OXIA
        SetCapital(7997, menuVowel.Iota, menuAccent.Akut, menuSpiritus.Asper, False)            ' 1F3D GREEK CAPITAL LETTER IOTA WITH DASIA AND OXIA
        SetCapital(7998, menuVowel.Iota, menuAccent.Circ, menuSpiritus.Lenis, False)            ' 1F3E GREEK CAPITAL LETTER IOTA WITH PSILI AND PERISPOMENI
        SetCapital(7999, menuVowel.Iota, menuAccent.Circ, menuSpiritus.Asper, False)            ' 1F3F GREEK CAPITAL LETTER IOTA WITH DASIA AND PERISPOMENI
        SetSmall(8000, menuVowel.Omikron, menuAccent.None, menuSpiritus.Lenis, False)           ' 1F40 GREEK SMALL LETTER OMICRON WITH PSILI
        SetSmall(8001, menuVowel.Omikron, menuAccent.None, menuSpiritus.Asper, False)           ' 1F41 GREEK SMALL LETTER OMICRON WITH DASIA
        SetSmall(8002, menuVowel.Omikron, menuAccent.Grav, menuSpiritus.Lenis, False)           ' 1F42 GREEK SMALL LETTER OMICRON WITH PSILI AND VARIA
        SetSmall(8003, menuVowel.Omikron, menuAccent.Grav, menuSpiritus.Asper, False)           ' 1F43 GREEK SMALL LETTER OMICRON WITH DASIA AND VARIA
        SetSmall(8004, menuVowel.Omikron, menuAccent.Akut, menuSpiritus.Lenis, False)           ' 1F44 GREEK SMALL LETTER OMICRON WITH PSILI AND OXIA
        SetSmall(8005, menuVowel.Omikron, menuAccent.Akut, menuSpiritus.Asper, False)           ' 1F45 GREEK SMALL LETTER OMICRON WITH DASIA AND OXIA
        SetCapital(8008, menuVowel.Omikron, menuAccent.None, menuSpiritus.Lenis, False)         ' 1F48 GREEK CAPITAL LETTER OMICRON WITH PSILI
        SetCapital(8009, menuVowel.Omikron, menuAccent.None, menuSpiritus.Asper, False)         ' 1F49 GREEK CAPITAL LETTER OMICRON WITH DASIA
        SetCapital(8010, menuVowel.Omikron, menuAccent.Grav, menuSpiritus.Lenis, False)         ' 1F4A GREEK CAPITAL LETTER OMICRON WITH PSILI AND VARIA
        SetCapital(8011, menuVowel.Omikron, menuAccent.Grav, menuSpiritus.Asper, False)         ' 1F4B GREEK CAPITAL LETTER OMICRON WITH DASIA AND VARIA
        SetCapital(8012, menuVowel.Omikron, menuAccent.Akut, menuSpiritus.Lenis, False)         ' 1F4C GREEK CAPITAL LETTER OMICRON WITH PSILI AND OXIA
        SetCapital(8013, menuVowel.Omikron, menuAccent.Akut, menuSpiritus.Asper, False)         ' 1F4D GREEK CAPITAL LETTER OMICRON WITH DASIA AND OXIA
        SetSmall(8016, menuVowel.Upsilon, menuAccent.None, menuSpiritus.Lenis, False)           ' 1F50 GREEK SMALL LETTER UPSILON WITH PSILI
        SetSmall(8017, menuVowel.Upsilon, menuAccent.None, menuSpiritus.Asper, False)           ' 1F51 GREEK SMALL LETTER UPSILON WITH DASIA
        SetSmall(8018, menuVowel.Upsilon, menuAccent.Grav, menuSpiritus.Lenis, False)           ' 1F52 GREEK SMALL LETTER UPSILON WITH PSILI AND VARIA
        SetSmall(8019, menuVowel.Upsilon, menuAccent.Grav, menuSpiritus.Asper, False)           ' 1F53 GREEK SMALL LETTER UPSILON WITH DASIA AND VARIA
        SetSmall(8020, menuVowel.Upsilon, menuAccent.Akut, menuSpiritus.Lenis, False)           ' 1F54 GREEK SMALL LETTER UPSILON WITH PSILI AND OXIA
        SetSmall(8021, menuVowel.Upsilon, menuAccent.Akut, menuSpiritus.Asper, False)           ' 1F55 GREEK SMALL LETTER UPSILON WITH DASIA AND OXIA
        SetSmall(8022, menuVowel.Upsilon, menuAccent.Circ, menuSpiritus.Lenis, False)           ' 1F56 GREEK SMALL LETTER UPSILON WITH PSILI AND PERISPOMENI
        SetSmall(8023, menuVowel.Upsilon, menuAccent.Circ, menuSpiritus.Asper, False)           ' 1F57 GREEK SMALL LETTER UPSILON WITH DASIA AND PERISPOMENI
        ' Capital upsilon is registered only with dasia. With Akut and Lenis the lookup misses,
        ' and dropping the breathing finds 1FEB, so the acute is kept and the psili is lost. With
        ' Circ and Lenis there is no circumflex cell either, so the result is plain 03A5.
        SetCapital(8025, menuVowel.Upsilon, menuAccent.None, menuSpiritus.Asper, False)         ' 1F59 GREEK CAPITAL LETTER UPSILON WITH DASIA
        SetCapital(8027, menuVowel.Upsilon, menuAccent.Grav, menuSpiritus.Asper, False)         ' 1F5B GREEK CAPITAL LETTER UPSILON WITH DASIA AND VARIA
        SetCapital(8029, menuVowel.Upsilon, menuAccent.Akut, menuSpiritus.Asper, False)         ' 1F5D GREEK CAPITAL LETTER UPSILON WITH DASIA AND OXIA
        SetCapital(8031, menuVowel.Upsilon, menuAccent.Circ, menuSpiritus.Asper, False)         ' 1F5F GREEK CAPITAL LETTER UPSILON WITH DASIA AND PERISPOMENI
        SetSmall(8032, menuVowel.Omega, menuAccent.None, menuSpiritus.Lenis, False)             ' 1F60 GREEK SMALL LETTER OMEGA WITH PSILI
        SetSmall(8033, menuVowel.Omega, menuAccent.None, menuSpiritus.Asper, False)             ' 1F61 GREEK SMALL LETTER OMEGA WITH DASIA
        SetSmall(8034, menuVowel.Omega, menuAccent.Grav, menuSpiritus.Lenis, False)             ' 1F62 GREEK SMALL LETTER OMEGA WITH PSILI AND VARIA
        SetSmall(8035, menuVowel.Omega, menuAccent.Grav, menuSpiritus.Asper, False)             ' 1F63 GREEK SMALL LETTER OMEGA WITH DASIA AND VARIA
        SetSmall(8036, menuVowel.Omega, menuAccent.Akut, menuSpiritus.Lenis, False)             ' 1F64 GREEK SMALL LETTER OMEGA WITH PSILI AND OXIA
        SetSmall(8037, menuVowel.Omega, menuAccent.Akut, menuSpiritus.Asper, False)             ' 1F65 GREEK SMALL LETTER OMEGA WITH DASIA AND OXIA
        SetSmall(8038, menuVowel.Omega, menuAccent.Circ, menuSpiritus.Lenis, False)             ' 1F66 GREEK SMALL LETTER OMEGA WITH PSILI AND PERISPOMENI
        SetSmall(8039, menuVowel.Omega, menuAccent.Circ, menuSpiritus.Asper, False)             ' 1F67 GREEK SMALL LETTER OMEGA WITH DASIA AND PERISPOMENI
        SetCapital(8040, menuVowel.Omega, menuAccent.None, menuSpiritus.Lenis, False)           ' 1F68 GREEK CAPITAL LETTER OMEGA WITH PSILI
        SetCapital(8041, menuVowel.Omega, menuAccent.None, menuSpiritus.Asper, False)           ' 1F69 GREEK CAPITAL LETTER OMEGA WITH DASIA
        SetCapital(8042, menuVowel.Omega, menuAccent.Grav, menuSpiritus.Lenis, False)           ' 1F6A GREEK CAPITAL LETTER OMEGA WITH PSILI AND VARIA
        SetCapital(8043, menuVowel.Omega, menuAccent.Grav, menuSpiritus.Asper, False)           ' 1F6B GREEK CAPITAL LETTER OMEGA WITH DASIA AND VARIA
        SetCapital(8044, menuVowel.Omega, menuAccent.Akut, menuSpiritus.Lenis, False)           ' 1F6C GREEK CAPITAL LETTER OMEGA WITH PSILI AND OXIA
        SetCapital(8045, menuVowel.Omega, menuAccent.Akut, menuSpiritus.Asper, False)           ' 1F6D GREEK CAPITAL LETTER OMEGA WITH DASIA AND OXIA
        SetCapital(8046, menuVowel.Omega, menuAccent.Circ, menuSpiritus.Lenis, False)           ' 1F6E GREEK CAPITAL LETTER OMEGA WITH PSILI AND PERISPOMENI
        SetCapital(8047, menuVowel.Omega, menuAccent.Circ, menuSpiritus.Asper, False)           ' 1F6F GREEK CAPITAL LETTER OMEGA WITH DASIA AND PERISPOMENI
        ' Small vowels with varia or oxia alone. The oxia entries replace the tonos code points
        ' registered earlier under the same keys.
        SetSmall(8048, menuVowel.Alpha, menuAccent.Grav, menuSpiritus.None, False)              ' 1F70 GREEK SMALL LETTER ALPHA WITH VARIA
        SetSmall(8049, menuVowel.Alpha, menuAccent.Akut, menuSpiritus.None, False)              ' 1F71 GREEK SMALL LETTER ALPHA WITH OXIA
        SetSmall(8050, menuVowel.Epsilon, menuAccent.Grav, menuSpiritus.None, False)            ' 1F72 GREEK SMALL LETTER EPSILON WITH VARIA
        SetSmall(8051, menuVowel.Epsilon, menuAccent.Akut, menuSpiritus.None, False)            ' 1F73 GREEK SMALL LETTER EPSILON WITH OXIA
        SetSmall(8052, menuVowel.Eta, menuAccent.Grav, menuSpiritus.None, False)                ' 1F74 GREEK SMALL LETTER ETA WITH VARIA
        SetSmall(8053, menuVowel.Eta, menuAccent.Akut, menuSpiritus.None, False)                ' 1F75 GREEK SMALL LETTER ETA WITH OXIA
        SetSmall(8054, menuVowel.Iota, menuAccent.Grav, menuSpiritus.None, False)               ' 1F76 GREEK SMALL LETTER IOTA WITH VARIA
        SetSmall(8055, menuVowel.Iota, menuAccent.Akut, menuSpiritus.None, False)               ' 1F77 GREEK SMALL LETTER IOTA WITH OXIA
        SetSmall(8056, menuVowel.Omikron, menuAccent.Grav, menuSpiritus.None, False)            ' 1F78 GREEK SMALL LETTER OMICRON WITH VARIA
        SetSmall(8057, menuVowel.Omikron, menuAccent.Akut, menuSpiritus.None, False)            ' 1F79 GREEK SMALL LETTER OMICRON WITH OXIA
        SetSmall(8058, menuVowel.Upsilon, menuAccent.Grav, menuSpiritus.None, False)            ' 1F7A GREEK SMALL LETTER UPSILON WITH VARIA
        SetSmall(8059, menuVowel.Upsilon, menuAccent.Akut, menuSpiritus.None, False)            ' 1F7B GREEK SMALL LETTER UPSILON WITH OXIA
        SetSmall(8060, menuVowel.Omega, menuAccent.Grav, menuSpiritus.None, False)              ' 1F7C GREEK SMALL LETTER OMEGA WITH VARIA
        SetSmall(8061, menuVowel.Omega, menuAccent.Akut, menuSpiritus.None, False)              ' 1F7D GREEK SMALL LETTER OMEGA WITH OXIA
        ' Vowels with ypogegrammeni set the flag. For alpha, eta and omega it stands for the iota,
        ' not for a diaeresis.
        SetSmall(8064, menuVowel.Alpha, menuAccent.None, menuSpiritus.Lenis, True)              ' 1F80 GREEK SMALL LETTER ALPHA WITH PSILI AND YPOGEGRAMMENI
        SetSmall(8065, menuVowel.Alpha, menuAccent.None, menuSpiritus.Asper, True)              ' 1F81 GREEK SMALL LETTER ALPHA WITH DASIA AND YPOGEGRAMMENI
        SetSmall(8066, menuVowel.Alpha, menuAccent.Grav, menuSpiritus.Lenis, True)              ' 1F82 GREEK SMALL LETTER ALPHA WITH PSILI AND VARIA AND YPOGEGRAMMENI
        SetSmall(8067, menuVowel.Alpha, menuAccent.Grav, menuSpiritus.Asper, True)              ' 1F83 GREEK SMALL LETTER ALPHA WITH DASIA AND VARIA AND YPOGEGRAMMENI
        SetSmall(8068, menuVowel.Alpha, menuAccent.Akut, menuSpiritus.Lenis, True)              ' 1F84 GREEK SMALL LETTER ALPHA WITH PSILI AND OXIA AND YPOGEGRAMMENI
        SetSmall(8069, menuVowel.Alpha, menuAccent.Akut, menuSpiritus.Asper, True)              ' 1F85 GREEK SMALL LETTER ALPHA WITH DASIA AND OXIA AND YPOGEGRAMMENI
        SetSmall(8070, menuVowel.Alpha, menuAccent.Circ, menuSpiritus.Lenis, True)              ' 1F86 GREEK SMALL LETTER ALPHA WITH PSILI AND PERISPOMENI AND YPOGEGRAMMENI
        SetSmall(8071, menuVowel.Alpha, menuAccent.Circ, menuSpiritus.Asper, True)              ' 1F87 GREEK SMALL LETTER ALPHA WITH DASIA AND PERISPOMENI AND YPOGEGRAMMENI
        ' Capitals with prosgegrammeni use the same flag as the small forms with ypogegrammeni, so
        ' one IotaOrTrema bit read from the input serves both sizes.
        SetCapital(8072, menuVowel.Alpha, menuAccent.None, menuSpiritus.Lenis, True)            ' 1F88 GREEK CAPITAL LETTER ALPHA WITH PSILI AND PROSGEGRAMMENI
        SetCapital(8073, menuVowel.Alpha, menuAccent.None, menuSpiritus.Asper, True)            ' 1F89 GREEK CAPITAL LETTER ALPHA WITH DASIA AND PROSGEGRAMMENI
        SetCapital(8074, menuVowel.Alpha, menuAccent.Grav, menuSpiritus.Lenis, True)            ' 1F8A GREEK CAPITAL LETTER ALPHA WITH PSILI AND VARIA AND PROSGEGRAMMENI
        SetCapital(8075, menuVowel.Alpha, menuAccent.Grav, menuSpiritus.Asper, True)            ' 1F8B GREEK CAPITAL LETTER ALPHA WITH DASIA AND VARIA AND PROSGEGRAMMENI
        SetCapital(8076, menuVowel.Alpha, menuAccent.Akut, menuSpiritus.Lenis, True)            ' 1F8C GREEK CAPITAL LETTER ALPHA WITH PSILI AND OXIA AND PROSGEGRAMMENI
        SetCapital(8077, menuVowel.Alpha, menuAccent.Akut, menuSpiritus.Asper, True)            ' 1F8D GREEK CAPITAL LETTER ALPHA WITH DASIA AND OXIA AND PROSGEGRAMMENI
        SetCapital(8078, menuVowel.Alpha, menuAccent.Circ, menuSpiritus.Lenis, True)            ' 1F8E GREEK CAPITAL LETTER ALPHA WITH PSILI AND PERISPOMENI AND PROSGEGRAMMENI
        SetCapital(8079, menuVowel.Alpha, menuAccent.Circ, menuSpiritus.Asper, True)            ' 1F8F GREEK CAPITAL LETTER ALPHA WITH DASIA AND PERISPOMENI AND PROSGEGRAMMENI
        SetSmall(8080, menuVowel.Eta, menuAccent.None, menuSpiritus.Lenis, True)                ' 1F90 GREEK SMALL LETTER ETA WITH PSILI AND YPOGEGRAMMENI
        SetSmall(8081, menuVowel.Eta, menuAccent.None, menuSpiritus.Asper, True)                ' 1F91 GREEK SMALL LETTER ETA WITH DASIA AND YPOGEGRAMMENI
        SetSmall(8082, menuVowel.Eta, menuAccent.Grav, menuSpiritus.Lenis, True)                ' 1F92 GREEK SMALL LETTER ETA WITH PSILI AND VARIA AND YPOGEGRAMMENI
        SetSmall(8083, menuVowel.Eta, menuAccent.Grav, menuSpiritus.Asper, True)                ' 1F93 GREEK SMALL LETTER ETA WITH DASIA AND VARIA AND YPOGEGRAMMENI
        SetSmall(8084, menuVowel.Eta, menuAccent.Akut, menuSpiritus.Lenis, True)                ' 1F94 GREEK SMALL LETTER ETA WITH PSILI AND OXIA AND YPOGEGRAMMENI
        SetSmall(8085, menuVowel.Eta, menuAccent.Akut, menuSpiritus.Asper, True)                ' 1F95 GREEK SMALL LETTER ETA WITH DASIA AND OXIA AND YPOGEGRAMMENI
        SetSmall(8086, menuVowel.Eta, menuAccent.Circ, menuSpiritus.Lenis, True)                ' 1F96 GREEK SMALL LETTER ETA WITH PSILI AND PERISPOMENI AND YPOGEGRAMMENI
        SetSmall(8087, menuVowel.Eta, menuAccent.Circ, menuSpiritus.Asper, True)                ' 1F97 GREEK SMALL LETTER ETA WITH DASIA AND PERISPOMENI AND YPOGEGRAMMENI
        SetCapital(8088, menuVowel.Eta, menuAccent.None, menuSpiritus.Lenis, True)              ' 1F98 GREEK CAPITAL LETTER ETA WITH PSILI AND PROSGEGRAMMENI
        SetCapital(8089, menuVowel.Eta, menuAccent.None, menuSpiritus.Asper, True)              ' 1F99 GREEK CAPITAL LETTER ETA WITH DASIA AND PROSGEGRAMMENI
        SetCapital(8090, menuVowel.Eta, menuAccent.Grav, menuSpiritus.Lenis, True)              ' 1F9A GREEK CAPITAL LETTER ETA WITH PSILI AND VARIA AND PROSGEGRAMMENI
        SetCapital(8091, menuVowel.Eta, menuAccent.Grav, menuSpiritus.Asper, True)              ' 1F9B GREEK CAPITAL LETTER ETA WITH DASIA AND VARIA AND PROSGEGRAMMENI
        SetCapital(8092, menuVowel.Eta, menuAccent.Akut, menuSpiritus.Lenis, True)              ' 1F9C GREEK CAPITAL LETTER ETA WITH PSILI AND OXIA AND PROSGEGRAMMENI
        SetCapital(8093, menuVowel.Eta, menuAccent.Akut, menuSpiritus.Asper, True)              ' 1F9D GREEK CAPITAL LETTER ETA WITH DASIA AND OXIA AND PROSGEGRAMMENI
        SetCapital(8094, menuVowel.Eta, menuAccent.Circ, menuSpiritus.Lenis, True)              ' 1F9E GREEK CAPITAL LETTER ETA WITH PSILI AND PERISPOMENI AND PROSGEGRAMMENI
        SetCapital(8095, menuVowel.Eta, menuAccent.Circ, menuSpiritus.Asper, True)              ' 1F9F GREEK CAPITAL LETTER ETA WITH DASIA AND PERISPOMENI AND PROSGEGRAMMENI
        SetSmall(8096, menuVowel.Omega, menuAccent.None, menuSpiritus.Lenis, True)              ' 1FA0 GREEK SMALL LETTER OMEGA WITH PSILI AND YPOGEGRAMMENI
        SetSmall(8097, menuVowel.Omega, menuAccent.None, menuSpiritus.Asper, True)              ' 1FA1 GREEK SMALL LETTER OMEGA WITH DASIA AND YPOGEGRAMMENI
        SetSmall(8098, menuVowel.Omega, menuAccent.Grav, menuSpiritus.Lenis, True)              ' 1FA2 GREEK SMALL LETTER OMEGA WITH PSILI AND VARIA AND YPOGEGRAMMENI
        SetSmall(8099, menuVowel.Omega, menuAccent.Grav, menuSpiritus.Asper, True)              ' 1FA3 GREEK SMALL LETTER OMEGA WITH DASIA AND VARIA AND YPOGEGRAMMENI
        SetSmall(8100, menuVowel.Omega, menuAccent.Akut, menuSpiritus.Lenis, True)              ' 1FA4 GREEK SMALL LETTER OMEGA WITH PSILI AND OXIA AND YPOGEGRAMMENI
        SetSmall(8101, menuVowel.Omega, menuAccent.Akut, menuSpiritus.Asper, True)              ' 1FA5 GREEK SMALL LETTER OMEGA WITH DASIA AND OXIA AND YPOGEGRAMMENI
        SetSmall(8102, menuVowel.Omega, menuAccent.Circ, menuSpiritus.Lenis, True)              ' 1FA6 GREEK SMALL LETTER OMEGA WITH PSILI AND PERISPOMENI AND YPOGEGRAMMENI
        SetSmall(8103, menuVowel.Omega, menuAccent.Circ, menuSpiritus.Asper, True)              ' 1FA7 GREEK SMALL LETTER OMEGA WITH DASIA AND PERISPOMENI AND YPOGEGRAMMENI
        SetCapital(8104, menuVowel.Omega, menuAccent.None, menuSpiritus.Lenis, True)            ' 1FA8 GREEK CAPITAL LETTER OMEGA WITH PSILI AND PROSGEGRAMMENI
        SetCapital(8105, menuVowel.Omega, menuAccent.None, menuSpiritus.Asper, True)            ' 1FA9 GREEK CAPITAL LETTER OMEGA WITH DASIA AND PROSGEGRAMMENI
        SetCapital(8106, menuVowel.Omega, menuAccent.Grav, menuSpiritus.Lenis, True)            ' 1FAA GREEK CAPITAL LETTER OMEGA WITH PSILI AND VARIA AND PROSGEGRAMMENI
        SetCapital(8107, menuVowel.Omega, menuAccent.Grav, menuSpiritus.Asper, True)            ' 1FAB GREEK CAPITAL LETTER OMEGA WITH DASIA AND VARIA AND PROSGEGRAMMENI
        SetCapital(8108, menuVowel.Omega, menuAccent.Akut, menuSpiritus.Lenis, True)            ' 1FAC GREEK CAPITAL LETTER OMEGA WITH PSILI AND OXIA AND PROSGEGRAMMENI
        SetCapital(8109, menuVowel.Omega, menuAccent.Akut, menuSpiritus.Asper, True)            ' 1FAD GREEK CAPITAL LETTER OMEGA WITH DASIA AND OXIA AND PROSGEGRAMMENI
        SetCapital(8110, menuVowel.Omega, menuAccent.Circ, menuSpiritus.Lenis, True)            ' 1FAE GREEK CAPITAL LETTER OMEGA WITH PSILI AND PERISPOMENI AND PROSGEGRAMMENI
        SetCapital(8111, menuVowel.Omega, menuAccent.Circ, menuSpiritus.Asper, True)            ' 1FAF GREEK CAPITAL LETTER OMEGA WITH DASIA AND PERISPOMENI AND PROSGEGRAMMENI
        ' Vrachy and macron are stored in the accent index, so these forms can only be reached
        ' with no breathing and no other accent. Only alpha, iota and upsilon have them; for the
        ' other vowels GreekVowel drops the mark down to the bare letter.
        SetSmall(8112, menuVowel.Alpha, menuAccent.Vrachy, menuSpiritus.None, False)            ' 1FB0 GREEK SMALL LETTER ALPHA WITH VRACHY
        SetSmall(8113, menuVowel.Alpha, menuAccent.Macron, menuSpiritus.None, False)            ' 1FB1 GREEK SMALL LETTER ALPHA WITH MACRON
        SetSmall(8114, menuVowel.Alpha, menuAccent.Grav, menuSpiritus.None, True)               ' 1FB2 GREEK SMALL LETTER ALPHA WITH VARIA AND YPOGEGRAMMENI
        SetSmall(8115, menuVowel.Alpha, menuAccent.None, menuSpiritus.None, True)               ' 1FB3 GREEK SMALL LETTER ALPHA WITH YPOGEGRAMMENI
        SetSmall(8116, menuVowel.Alpha, menuAccent.Akut, menuSpiritus.None, True)               ' 1FB4 GREEK SMALL LETTER ALPHA WITH OXIA AND YPOGEGRAMMENI
        ' Perispomeni without breathing. With the flag set this becomes 1FB7. A request that also
        ' carries a breathing goes to the 1F06/1F07 or 1F86/1F87 rows above.
        SetSmall(8118, menuVowel.Alpha, menuAccent.Circ, menuSpiritus.None, False)              ' 1FB6 GREEK SMALL LETTER ALPHA WITH PERISPOMENI
        SetSmall(8119, menuVowel.Alpha, menuAccent.Circ, menuSpiritus.None, True)               ' 1FB7 GREEK SMALL LETTER ALPHA WITH PERISPOMENI AND YPOGEGRAMMENI
        SetCapital(8120, menuVowel.Alpha, menuAccent.Vrachy, menuSpiritus.None, False)          ' 1FB8 GREEK CAPITAL LETTER ALPHA WITH VRACHY
        SetCapital(8121, menuVowel.Alpha, menuAccent.Macron, menuSpiritus.None, False)          ' 1FB9 GREEK CAPITAL LETTER ALPHA WITH MACRON
        SetCapital(8122, menuVowel.Alpha, menuAccent.Grav, menuSpiritus.None, False)            ' 1FBA GREEK CAPITAL LETTER ALPHA WITH VARIA
        SetCapital(8123, menuVowel.Alpha, menuAccent.Akut, menuSpiritus.None, False)            ' 1FBB GREEK CAPITAL LETTER ALPHA WITH OXIA
        SetCapital(8124, menuVowel.Alpha, menuAccent.None, menuSpiritus.None, True)             ' 1FBC GREEK CAPITAL LETTER ALPHA WITH PROSGEGRAMMENI
        ' Koronis and psili share the key (no accent, Lenis, no flag). The psili registration two
        ' lines down overwrites this one, so a lone smooth breathing on a consonant or space
        ' yields 1FBF.
        SetSign(8125, menuAccent.None, menuSpiritus.Lenis, False)                               ' 1FBD GREEK KORONIS
        ' This key is the same as the ypogegrammeni sign registered at the start. Because this
        ' later call wins, a consonant that carries only the flag gets 1FBE.
        SetSign(8126, menuAccent.None, menuSpiritus.None, True)                                 ' 1FBE GREEK PROSGEGRAMMENI
        SetSign(8127, menuAccent.None, menuSpiritus.Lenis, False)                               ' 1FBF GREEK PSILI
        SetSign(8128, menuAccent.Circ, menuSpiritus.None, False)                                ' 1FC0 GREEK PERISPOMENI
        SetSign(8129, menuAccent.Circ, menuSpiritus.None, True)                                 ' 1FC1 GREEK DIALYTIKA AND PERISPOMENI
        SetSmall(8130, menuVowel.Eta, menuAccent.Grav, menuSpiritus.None, True)                 ' 1FC2 GREEK SMALL LETTER ETA WITH VARIA AND YPOGEGRAMMENI
        SetSmall(8131, menuVowel.Eta, menuAccent.None, menuSpiritus.None, True)                 ' 1FC3 GREEK SMALL LETTER ETA WITH YPOGEGRAMMENI
        SetSmall(8132, menuVowel.Eta, menuAccent.Akut, menuSpiritus.None, True)                 ' 1FC4 GREEK SMALL LETTER ETA WITH OXIA AND YPOGEGRAMMENI
        SetSmall(8134, menuVowel.Eta, menuAccent.Circ, menuSpiritus.None, False)                ' 1FC6 GREEK SMALL LETTER ETA WITH PERISPOMENI
        SetSmall(8135, menuVowel.Eta, menuAccent.Circ, menuSpiritus.None, True)                 ' 1FC7 GREEK SMALL LETTER ETA WITH PERISPOMENI AND YPOGEGRAMMENI
        SetCapital(8136, menuVowel.Epsilon, menuAccent.Grav, menuSpiritus.None, False)          ' 1FC8 GREEK CAPITAL LETTER EPSILON WITH VARIA
        SetCapital(8137, menuVowel.Epsilon, menuAccent.Akut, menuSpiritus.None, False)          ' 1FC9 GREEK CAPITAL LETTER EPSILON WITH OXIA
        SetCapital(8138, menuVowel.Eta, menuAccent.Grav, menuSpiritus.None, False)              ' 1FCA GREEK CAPITAL LETTER ETA WITH VARIA
        SetCapital(8139, menuVowel.Eta, menuAccent.Akut, menuSpiritus.None, False)              ' 1FCB GREEK CAPITAL LETTER ETA WITH OXIA
        SetCapital(8140, menuVowel.Eta, menuAccent.None, menuSpiritus.None, True)               ' 1FCC GREEK CAPITAL LETTER ETA WITH PROSGEGRAMMENI
        ' Breathing-plus-accent signs. When a consonant or a space carries both marks, it gets one
        ' combined sign character instead of an accent alone.
        SetSign(8141, menuAccent.Grav, menuSpiritus.Lenis, False)                               ' 1FCD GREEK PSILI AND VARIA
        SetSign(8142, menuAccent.Akut, menuSpiritus.Lenis, False)                               ' 1FCE GREEK PSILI AND OXIA
        SetSign(8143, menuAccent.Circ, menuSpiritus.Lenis, False)                               ' 1FCF GREEK PSILI AND PERISPOMENI
        SetSmall(8144, menuVowel.Iota, menuAccent.Vrachy, menuSpiritus.None, False)             ' 1FD0 GREEK SMALL LETTER IOTA WITH VRACHY
        SetSmall(8145, menuVowel.Iota, menuAccent.Macron, menuSpiritus.None, False)             ' 1FD1 GREEK SMALL LETTER IOTA WITH MACRON
        SetSmall(8146, menuVowel.Iota, menuAccent.Grav, menuSpiritus.None, True)                ' 1FD2 GREEK SMALL LETTER IOTA WITH DIALYTIKA AND VARIA
        SetSmall(8147, menuVowel.Iota, menuAccent.Akut, menuSpiritus.None, True)                ' 1FD3 GREEK SMALL LETTER IOTA WITH DIALYTIKA AND OXIA
        SetSmall(8150, menuVowel.Iota, menuAccent.Circ, menuSpiritus.None, False)               ' 1FD6 GREEK SMALL LETTER IOTA WITH PERISPOMENI
        SetSmall(8151, menuVowel.Iota, menuAccent.Circ, menuSpiritus.None, True)                ' 1FD7 GREEK SMALL LETTER IOTA WITH DIALYTIKA AND PERISPOMENI
        SetCapital(8152, menuVowel.Iota, menuAccent.Vrachy, menuSpiritus.None, False)           ' 1FD8 GREEK CAPITAL LETTER IOTA WITH VRACHY
        SetCapital(8153, menuVowel.Iota, menuAccent.Macron, menuSpiritus.None, False)           ' 1FD9 GREEK CAPITAL LETTER IOTA WITH MACRON
        SetCapital(8154, menuVowel.Iota, menuAccent.Grav, menuSpiritus.None, False)             ' 1FDA GREEK CAPITAL LETTER IOTA WITH VARIA
        SetCapital(8155, menuVowel.Iota, menuAccent.Akut, menuSpiritus.None, False)             ' 1FDB GREEK CAPITAL LETTER IOTA WITH OXIA
        ' Dasia with each accent. There is no sign cell with both a breathing and the flag, so
        ' such a request drops the flag first and lands on one of these cells.
        SetSign(8157, menuAccent.Grav, menuSpiritus.Asper, False)                               ' 1FDD GREEK DASIA AND VARIA
        SetSign(8158, menuAccent.Akut, menuSpiritus.Asper, False)                               ' 1FDE GREEK DASIA AND OXIA
        SetSign(8159, menuAccent.Circ, menuSpiritus.Asper, False)                               ' 1FDF GREEK DASIA AND PERISPOMENI
        SetSmall(8160, menuVowel.Upsilon, menuAccent.Vrachy, menuSpiritus.None, False)          ' 1FE0 GREEK SMALL LETTER UPSILON WITH VRACHY
        SetSmall(8161, menuVowel.Upsilon, menuAccent.Macron, menuSpiritus.None, False)          ' 1FE1 GREEK SMALL LETTER UPSILON WITH MACRON
        SetSmall(8162, menuVowel.Upsilon, menuAccent.Grav, menuSpiritus.None, True)             ' 1FE2 GREEK SMALL LETTER UPSILON WITH DIALYTIKA AND VARIA
        SetSmall(8163, menuVowel.Upsilon, menuAccent.Akut, menuSpiritus.None, True)             ' 1FE3 GREEK SMALL LETTER UPSILON WITH DIALYTIKA AND OXIA
        ' Small rho takes both breathings. Capital rho further down is registered only with dasia,
        ' so a capital rho with psili falls back to plain 03A1.
        SetSmall(8164, menuVowel.Rho, menuAccent.None, menuSpiritus.Lenis, False)               ' 1FE4 GREEK SMALL LETTER RHO WITH PSILI
        SetSmall(8165, menuVowel.Rho, menuAccent.None, menuSpiritus.Asper, False)               ' 1FE5 GREEK SMALL LETTER RHO WITH DASIA
        SetSmall(8166, menuVowel.Upsilon, menuAccent.Circ, menuSpiritus.None, False)            ' 1FE6 GREEK SMALL LETTER UPSILON WITH PERISPOMENI
        SetSmall(8167, menuVowel.Upsilon, menuAccent.Circ, menuSpiritus.None, True)             ' 1FE7 GREEK SMALL LETTER UPSILON WITH DIALYTIKA AND PERISPOMENI
        SetCapital(8168, menuVowel.Upsilon, menuAccent.Vrachy, menuSpiritus.None, False)        ' 1FE8 GREEK CAPITAL LETTER UPSILON WITH VRACHY
        SetCapital(8169, menuVowel.Upsilon, menuAccent.Macron, menuSpiritus.None, False)        ' 1FE9 GREEK CAPITAL LETTER UPSILON WITH MACRON
        SetCapital(8170, menuVowel.Upsilon, menuAccent.Grav, menuSpiritus.None, False)          ' 1FEA GREEK CAPITAL LETTER UPSILON WITH VARIA
        SetCapital(8171, menuVowel.Upsilon, menuAccent.Akut, menuSpiritus.None, False)          ' 1FEB GREEK CAPITAL LETTER UPSILON WITH OXIA
        SetCapital(8172, menuVowel.Rho, menuAccent.None, menuSpiritus.Asper, False)             ' 1FEC GREEK CAPITAL LETTER RHO WITH DASIA
        ' Dialytika with varia or oxia alone. 1FEE replaces the 0385 entry made at the start for
        ' the same key.
        SetSign(8173, menuAccent.Grav, menuSpiritus.None, True)                                 ' 1FED GREEK DIALYTIKA AND VARIA
        SetSign(8174, menuAccent.Akut, menuSpiritus.None, True)                                 ' 1FEE GREEK DIALYTIKA AND OXIA
        ' Varia alone. Together with 1FC0 above and 1FFD below, every single tonal accent has a
        ' sign, so a consonant with one accent maps to exactly one extra character.
        SetSign(8175, menuAccent.Grav, menuSpiritus.None, False)                                ' 1FEF GREEK VARIA
        SetSmall(8178, menuVowel.Omega, menuAccent.Grav, menuSpiritus.None, True)               ' 1FF2 GREEK SMALL LETTER OMEGA WITH VARIA AND YPOGEGRAMMENI
        SetSmall(8179, menuVowel.Omega, menuAccent.None, menuSpiritus.None, True)               ' 1FF3 GREEK SMALL LETTER OMEGA WITH YPOGEGRAMMENI
        SetSmall(8180, menuVowel.Omega, menuAccent.Akut, menuSpiritus.None, True)               ' 1FF4 GREEK SMALL LETTER OMEGA WITH OXIA AND YPOGEGRAMMENI
        SetSmall(8182, menuVowel.Omega, menuAccent.Circ, menuSpiritus.None, False)              ' 1FF6 GREEK SMALL LETTER OMEGA WITH PERISPOMENI
        SetSmall(8183, menuVowel.Omega, menuAccent.Circ, menuSpiritus.None, True)               ' 1FF7 GREEK SMALL LETTER OMEGA WITH PERISPOMENI AND YPOGEGRAMMENI
        SetCapital(8184, menuVowel.Omikron, menuAccent.Grav, menuSpiritus.None, False)          ' 1FF8 GREEK CAPITAL LETTER OMICRON WITH VARIA
        SetCapital(8185, menuVowel.Omikron, menuAccent.Akut, menuSpiritus.None, False)          ' 1FF9 GREEK CAPITAL LETTER OMICRON WITH OXIA
        SetCapital(8186, menuVowel.Omega, menuAccent.Grav, menuSpiritus.None, False)            ' 1FFA GREEK CAPITAL LETTER OMEGA WITH VARIA
        SetCapital(8187, menuVowel.Omega, menuAccent.Akut, menuSpiritus.None, False)            ' 1FFB GREEK CAPITAL LETTER OMEGA WITH OXIA
        SetCapital(8188, menuVowel.Omega, menuAccent.None, menuSpiritus.None, True)             ' 1FFC GREEK CAPITAL LETTER OMEGA WITH PROSGEGRAMMENI
        ' Oxia takes the key Akut/None/no flag over from the tonos sign 0384.
        SetSign(8189, menuAccent.Akut, menuSpiritus.None, False)                                ' 1FFD GREEK OXIA
        ' Dasia alone is the sign a consonant gets when it carries only a rough breathing. A lone
        ' macron or vrachy has no sign cell.
        SetSign(8190, menuAccent.None, menuSpiritus.Asper, False)                               ' 1FFE GREEK DASIA
    End Sub

    ''' <summary>
    ''' Stores the code under the Small size and then records its bare form through SetSimple. A
    ''' second call with the same key replaces the table cell but not the simplification entry made
    ''' by the first call.
    ''' </summary>
    Private Shared Sub SetSmall(ByVal vintCode As Integer, ByVal veintVowel As menuVowel, ByVal veintAccent As menuAccent, ByVal veintSpiritus As menuSpiritus, Optional ByVal vblnIotaSubscriptumOrTrema As Boolean = False)
        ' IIfInt(flag, 1, 0) turns the Boolean into the last index, which matches the two members
        ' of menuAdd. ChrW takes the decimal code as it stands.
        mchrGreekVowel(CInt(menuSize.Small), CInt(veintVowel), CInt(veintAccent), CInt(veintSpiritus), IIfInt(vblnIotaSubscriptumOrTrema, 1, 0)) = ChrW(vintCode)
        ' nur für griechisch
        SetSimple(vintCode, menuSize.Small, veintVowel, veintAccent, veintSpiritus, vblnIotaSubscriptumOrTrema)
    End Sub
    ''' <summary>
    ''' Works like SetSmall with the Capital size index. Because capitals also go through SetSimple,
    ''' NoGreekAccents maps 1F0C to capital alpha, not to small alpha.
    ''' </summary>
    Private Shared Sub SetCapital(ByVal vintCode As Integer, ByVal veintVowel As menuVowel, ByVal veintAccent As menuAccent, ByVal veintSpiritus As menuSpiritus, Optional ByVal vblnIotaSubscriptumOrTrema As Boolean = False)
        mchrGreekVowel(CInt(menuSize.Capital), CInt(veintVowel), CInt(veintAccent), CInt(veintSpiritus), IIfInt(vblnIotaSubscriptumOrTrema, 1, 0)) = ChrW(vintCode)
        ' nur für griechisch
        SetSimple(vintCode, menuSize.Capital, veintVowel, veintAccent, veintSpiritus, vblnIotaSubscriptumOrTrema)
    End Sub
    ''' <summary>
    ''' Registers a free-standing mark under Small and vowel None. It does not call SetSimple, so
    ''' NoGreekAccents leaves these sign characters in the text.
    ''' </summary>
    Private Shared Sub SetSign(ByVal vintCode As Integer, ByVal veintAccent As menuAccent, ByVal veintSpiritus As menuSpiritus, Optional ByVal vblnIotaSubscriptumOrTrema As Boolean = False)
        mchrGreekVowel(CInt(menuSize.Small), CInt(menuVowel.None), CInt(veintAccent), CInt(veintSpiritus), IIfInt(vblnIotaSubscriptumOrTrema, 1, 0)) = ChrW(vintCode)
    End Sub
    ''' <summary>
    ''' Records, for a code in either Greek block, the bare letter of the same size and vowel. The
    ''' lookup always uses no accent, no breathing and flag index 0. It reads that plain cell, so
    ''' the plain letter must already be registered; otherwise ChrW(0) is stored and the code is
    ''' later copied unchanged.
    ''' </summary>
    Private Shared Sub SetSimple(ByVal vintCode As Integer, ByVal veintSize As menuSize, ByVal veintVowel As menuVowel, ByVal veintAccent As menuAccent, ByVal veintSpiritus As menuSpiritus, Optional ByVal vblnIotaSubscriptumOrTrema As Boolean = False)
        ' A code outside both blocks gets no simplification entry. Every code registered in the
        ' constructor lies inside one of the two blocks.
        If (vintCode >= &H370 And vintCode <= &H3FF) Then
            ' Index = code − &H370. For example, 940 (03AC, alpha with tonos) is stored at &H3C
            ' and gets small alpha 03B1.
            mchrGreekSimple_H0370(vintCode - &H370) = mchrGreekVowel(CInt(veintSize), CInt(veintVowel), CInt(menuAccent.None), CInt(menuSpiritus.None), 0)
        ElseIf (vintCode >= &H1F00 And vintCode <= &H1FFF) Then
            ' Index = code − &H1F00. For example, 8064 (1F80, alpha with psili and ypogegrammeni)
            ' is stored at &H80 and gets small alpha.
            mchrGreekSimple_H1F00(vintCode - &H1F00) = mchrGreekVowel(CInt(veintSize), CInt(veintVowel), CInt(menuAccent.None), CInt(menuSpiritus.None), 0)
        End If
    End Sub

    ''' <summary>
    ''' Returns the precomposed character for the requested marks, or the nearest registered one
    ''' with fewer marks. Each fallback step is a recursive call with one more index reset to None.
    ''' The order is: flag, then breathing, then accent. At most three recursions happen before the
    ''' bare cell is tried.
    ''' </summary>
    Private Shared Function GreekVowel(ByVal veintSize As menuSize, ByVal veintVowel As menuVowel, ByVal veintAccent As menuAccent, ByVal veintSpiritus As menuSpiritus, ByVal veintAdd As menuAdd) As Char
        Dim lchrVowel As Char
        ' A cell that was never registered reads back as Nothing.
        lchrVowel = mchrGreekVowel(CInt(veintSize), CInt(veintVowel), CInt(veintAccent), CInt(veintSpiritus), CInt(veintAdd))
        GreekVowel = lchrVowel
        ' On an exact hit the character is already in the return value.
        If (lchrVowel <> Nothing) Then
            Exit Function
        ElseIf (veintAdd <> menuAdd.None) Then
            GreekVowel = GreekVowel(veintSize, veintVowel, veintAccent, veintSpiritus, menuAdd.None)
            Exit Function
        ElseIf (veintSpiritus <> menuSpiritus.None) Then
            GreekVowel = GreekVowel(veintSize, veintVowel, veintAccent, menuSpiritus.None, menuAdd.None)
            Exit Function
        ElseIf (veintAccent <> menuAccent.None) Then
            GreekVowel = GreekVowel(veintSize, veintVowel, menuAccent.None, menuSpiritus.None, menuAdd.None)
            Exit Function
        End If
        ' Reached only when even the plain form is empty, which is the case for menuVowel.None
        ' with no mark at all. ChrW(0) is then returned, and the converters skip it.
        Call UnexpectedCase("")
        GreekVowel = ChrW(&H0)
    End Function

    ''' <summary>
    ''' Private and empty, so no instance can be created; all members are shared.
    ''' </summary>
    Private Sub New()
    End Sub


    ''' <summary>
    ''' Converts BwHeb-coded text to Unicode, reading one UTF-16 unit at a time from the start. Each
    ''' code fills one of four slots: base (lstrSignum), vowel, accent or second mark (lstrAccent2).
    ''' Marks wait in their slots until a base arrives. The base is then written followed by the
    ''' buffered marks, so marks coded before a letter end up after it.
    ''' </summary>
    Friend Shared Function UnicodeOfBwHeb(ByVal vstrText As String, Optional ByVal vblnIncludeAccents As Boolean = False) As String
        '##Ziel   Hebräisch-Schrift (BW) → Unicode

        If String.IsNullOrEmpty(vstrText) Then
            ' Empty or Nothing input returns an empty string before any slot is set up.
            UnicodeOfBwHeb = ""
            Exit Function
        End If

        Dim sbText As New StringBuilder
        Dim lintI As Integer
        Dim lchr As Char, lintChr As Integer
        ' The slots are strings because some bases are a letter already joined with a point, and
        ' because a slot must be able to be empty between flushes.
        Dim lstrSignum As String = ""
        Dim lstrVowel As String = ""
        Dim lstrAccent As String = ""
        Dim lstrAccent2 As String = ""

        lintI = 0
        ' For example, codes 34 then 98: code 34 only fills the vowel slot, code 98 fills the
        ' base, and the flush below writes the code-98 letter followed by the code-34 point.
        Do While lintI < vstrText.Length
            lchr = vstrText.Chars(lintI)
            lintChr = AscW(lchr)
            ' A later code of the same kind overwrites an unflushed slot. Two vowel codes before
            ' one base leave only the second vowel.
            Select Case lintChr
                ' A space is a base too, so marks pending before it are written after the space.
                Case 32
                    lstrSignum = " "
                Case 33
                    lstrSignum = "ן"
                Case 34
                    lstrVowel = "ָ"
                Case 35
                    lstrSignum = "ץ"
                Case 36
                    lstrSignum = "ך"
                Case 37
                    ' These codes give a final letter already joined with a point. A vowel
                    ' buffered before them is still appended after it.
                    lstrSignum = "ךְ"
                Case 38
                    lstrSignum = "ךּ"
                Case 39
                    lstrVowel = "ָ"
                Case 40
                    ' These codes go to lstrAccent2, which is written even when vblnIncludeAccents
                    ' is False, unlike lstrAccent.
                    lstrAccent2 = "ֽ"
                Case 41
                    lstrAccent2 = "ֽ"
                Case 42
                    lstrAccent2 = "ֽ"
                Case 43
                    ' The lstrAccent slot is written only when vblnIncludeAccents is True, but it
                    ' is cleared at every flush.
                    lstrAccent = "֑"
                Case 44
                    lstrVowel = "ֶ"
                Case 45
                    lstrSignum = "־"
                Case 46
                    lstrVowel = "ְ"
                Case 47
                    lstrVowel = "ֱ"
                Case 48
                    ' Digits are bases that map to themselves.
                    lstrSignum = "0"
                Case 49
                    lstrSignum = "1"
                Case 50
                    lstrSignum = "2"
                Case 51
                    lstrSignum = "3"
                Case 52
                    lstrSignum = "4"
                Case 53
                    lstrSignum = "5"
                Case 54
                    lstrSignum = "6"
                Case 55
                    lstrSignum = "7"
                Case 56
                    lstrSignum = "8"
                Case 57
                    lstrSignum = "9"
                Case 58
                    lstrVowel = "ַ"
                Case 59
                    lstrVowel = "ַ"
                Case 60
                    lstrVowel = "ֶ"
                Case 61
                    lstrAccent = "֑"
                Case 62
                    lstrVowel = "ְ"
                Case 63
                    lstrVowel = "ֱ"
                Case 64
                    lstrSignum = "ף"
                Case 65
                    ' This single code fills both the base and the vowel slot, so its point is
                    ' written with the letter at once, and any vowel buffered earlier is replaced.
                    lstrSignum = "ו"
                    lstrVowel = "ֹ"
                Case 66
                    lstrSignum = "בּ"
                Case 67
                    lstrSignum = "צּ"
                Case 68
                    lstrSignum = "דּ"
                Case 69
                    lstrVowel = "ֵ"
                Case 70
                    lstrSignum = "שּׂ"
                Case 71
                    lstrSignum = "גּ"
                Case 72
                    lstrSignum = "הּ"
                Case 73
                    lstrVowel = "ִ"
                Case 74
                    lstrSignum = "טּ"
                Case 75
                    lstrSignum = "כּ"
                Case 76
                    lstrSignum = "לּ"
                Case 77
                    lstrSignum = "מּ"
                Case 78
                    lstrSignum = "נּ"
                Case 79
                    lstrVowel = "ֹ"
                Case 80
                    lstrSignum = "פּ"
                Case 81
                    lstrSignum = "קּ"
                Case 82
                    lstrSignum = "רּ"
                Case 83
                    lstrSignum = "סּ"
                Case 84
                    lstrSignum = "תּ"
                Case 85
                    lstrVowel = "ֻ"
                Case 86
                    lstrSignum = "שּׁ"
                Case 87
                    lstrSignum = "וּ"
                Case 88
                    lstrSignum = "ש"
                Case 89
                    lstrSignum = "יּ"
                Case 90
                    lstrSignum = "זּ"
                Case 91
                    lstrSignum = "ע"
                Case 92
                    lstrVowel = "ֳ"
                Case 93
                    lstrVowel = "ֲ"
                Case 94
                    lstrSignum = "ךָ"
                Case 95
                    lstrAccent = "֑"
                Case 96
                    lstrSignum = "׃"
                Case 97
                    lstrSignum = "א"
                Case 98
                    lstrSignum = "ב"
                Case 99
                    lstrSignum = "צ"
                Case 100
                    lstrSignum = "ד"
                Case 101
                    lstrVowel = "ֵ"
                Case 102
                    lstrSignum = "שׂ"
                Case 103
                    lstrSignum = "ג"
                Case 104
                    lstrSignum = "ה"
                Case 105
                    lstrVowel = "ִ"
                Case 106
                    lstrSignum = "ט"
                Case 107
                    lstrSignum = "כ"
                Case 108
                    lstrSignum = "ל"
                Case 109
                    lstrSignum = "מ"
                Case 110
                    lstrSignum = "נ"
                Case 111
                    lstrVowel = "ֹ"
                Case 112
                    lstrSignum = "פ"
                Case 113
                    lstrSignum = "ק"
                Case 114
                    lstrSignum = "ר"
                Case 115
                    lstrSignum = "ס"
                Case 116
                    lstrSignum = "ת"
                Case 117
                    lstrVowel = "ֻ"
                Case 118
                    lstrSignum = "שׁ"
                Case 119
                    lstrSignum = "ו"
                Case 120
                    lstrSignum = "ח"
                Case 121
                    lstrSignum = "י"
                Case 122
                    lstrSignum = "ז"
                Case 123
                    lstrVowel = "ֹ"
                Case 124
                    lstrVowel = "ֳ"
                Case 125
                    lstrVowel = "ֲ"
                Case 126
                    lstrSignum = "ם"
                Case 130
                    lstrSignum = "אּ"
                Case 132
                    ' Code 132 calls UnexpectedCase but still yields a base, namely a lone point.
                    ' That point is written as its own base entry and carries any buffered marks
                    ' after it.
                    Call UnexpectedCase("")
                    lstrSignum = "ּ"
                Case 133
                    lstrAccent = "֚"
                Case 134
                    lstrAccent2 = "ֽ"
                Case 135
                    lstrAccent = "֡"
                Case 136
                    lstrAccent = "֛"
                Case 137
                    lstrAccent = "֑"
                Case 138
                    lstrAccent = "֧"
                Case 139
                    lstrAccent = "֯"
                Case 140
                    lstrSignum = "׳"
                Case 145
                    lstrAccent = "֙"
                Case 146
                    lstrAccent = "֙"
                Case 147
                    lstrAccent = "֙"
                Case 148
                    lstrAccent = "֩"
                Case 149
                    lstrAccent = "֩"
                Case 150
                    lstrAccent = "֦"
                Case 151
                    lstrAccent = "֪"
                Case 152
                    lstrAccent = "֤"
                Case 153
                    lstrAccent = "֥"
                Case 154
                    lstrAccent = "֦"
                Case 155
                    lstrAccent = "֖"
                Case 156
                    lstrAccent = "֣"
                Case 159
                    lstrSignum = "׀"
                Case 161
                    lstrAccent = "֟"
                Case 162
                    lstrAccent = "֦"
                Case 165
                    lstrAccent = "ֽ"
                Case 166
                    lstrAccent = "֓"
                Case 167
                    lstrAccent = "֕"
                Case 168
                    lstrAccent = "֕"
                Case 169
                    lstrAccent = "֗"
                Case 170
                    lstrAccent = "֗"
                Case 171
                    lstrAccent = "֮"
                Case 172
                    lstrAccent = "֮"
                Case 176
                    lstrAccent = "֛"
                Case 177
                    lstrAccent = "֛"
                Case 178
                    lstrAccent = "֛"
                Case 179
                    lstrAccent = "֡"
                Case 182
                    ' From here on, many codes map to ASCII punctuation and other symbols. They
                    ' are bases just like letters and flush pending marks.
                    lstrSignum = "¶"
                Case 183
                    lstrSignum = "•"
                Case 184
                    lstrSignum = "!"
                Case 185
                    lstrSignum = """"
                Case 186
                    lstrSignum = "#"
                Case 187
                    lstrSignum = "$"
                Case 188
                    lstrSignum = "%"
                Case 189
                    lstrSignum = "&"
                Case 190
                    lstrSignum = "'"
                Case 191
                    lstrSignum = "("
                Case 192
                    lstrSignum = ")"
                Case 193
                    lstrSignum = "*"
                Case 194
                    lstrSignum = "+"
                Case 195
                    lstrSignum = ","
                Case 196
                    lstrSignum = "-"
                Case 197
                    lstrSignum = "."
                Case 198
                    lstrSignum = "/"
                Case 199
                    lstrSignum = ":"
                Case 200
                    lstrSignum = ";"
                Case 201
                    lstrSignum = "<"
                Case 202
                    lstrSignum = "="
                Case 203
                    lstrSignum = ">"
                Case 204
                    lstrSignum = "?"
                Case 205
                    lstrSignum = "@"
                Case 206
                    lstrSignum = "["
                Case 207
                    lstrSignum = "\"
                Case 208
                    lstrSignum = "]"
                Case 209
                    lstrSignum = "^"
                Case 210
                    lstrSignum = "_"
                Case 211
                    lstrSignum = "`"
                Case 212
                    lstrSignum = "{"
                Case 213
                    lstrSignum = "|"
                Case 214
                    lstrSignum = "}"
                Case 215
                    lstrSignum = "~"
                Case 218
                    lstrSignum = "]"
                Case 219
                    lstrAccent = "֤"
                Case 220
                    lstrAccent = "֤"
                Case 221
                    lstrAccent = "֤"
                Case 222
                    lstrAccent = "֖"
                Case 223
                    lstrAccent = "֖"
                Case 224
                    lstrAccent = "֖"
                Case 225
                    lstrAccent = "֪"
                Case 226
                    lstrAccent = "֭"
                Case 228
                    lstrAccent = "֣"
                Case 229
                    lstrAccent = "֣"
                Case 230
                    lstrAccent = "֣"
                Case 231
                    lstrAccent = "֪"
                Case 232
                    lstrAccent = "֒"
                Case 233
                    lstrAccent = "֘"
                Case 234
                    lstrAccent = "֔"
                Case 235
                    lstrAccent = "֔"
                Case 236
                    lstrAccent = "֬"
                Case 237
                    lstrAccent = "֬"
                Case 238
                    lstrAccent = "֥"
                Case 239
                    lstrAccent = "֥"
                Case 240
                    lstrAccent = "֥"
                Case 241
                    lstrAccent = "֫"
                Case 242
                    lstrAccent = "֫"
                Case 243
                    lstrAccent = "֧"
                Case 244
                    lstrAccent = "֧"
                Case 245
                    lstrAccent = "֧"
                Case 246
                    lstrAccent = "֪"
                Case 247
                    lstrAccent = "֜"
                Case 248
                    lstrAccent = "֜"
                Case 249
                    lstrAccent = "֞"
                Case 250
                    lstrAccent = "֞"
                Case 251
                    lstrAccent = "֠"
                Case 252
                    lstrAccent = "֠"
                Case 253
                    lstrAccent = "֦"
                Case 338
                    lstrSignum = "֜"
                Case 339
                    lstrSignum = "["
                Case 352
                    lstrAccent = "֧"
                Case 353
                    lstrAccent = "֯"
                Case 376
                    lstrSignum = "׀"
                Case 381
                    ' These codes pass through as the character itself.
                    lstrSignum = lchr
                Case 382
                    lstrSignum = lchr
                Case 402
                    lstrSignum = lchr
                Case 710
                    lstrAccent = "֛"
                Case 732
                    lstrAccent = "ׄ"
                Case 8211
                    lstrAccent = "֦"
                Case 8212
                    lstrAccent = "֢"
                Case 8216
                    lstrAccent = "֨"
                Case 8217
                    lstrAccent = "֙"
                Case 8218
                    lstrSignum = "אּ"
                Case 8220
                    lstrAccent = "֨"
                Case 8221
                    lstrAccent = "֩"
                Case 8222
                    lstrSignum = "•"
                Case 8224
                    lstrAccent2 = "ֽ"
                Case 8225
                    lstrSignum = "&"
                Case 8226
                    lstrAccent = "֩"
                Case 8230
                    lstrAccent = "֤"
                Case 8240
                    lstrAccent = "֑"
                Case 8249
                    lstrAccent = "֯"
                Case 8250
                    lstrAccent = "֯"
                Case 8364
                    lstrSignum = lchr
                Case 8482
                    lstrAccent = "ׄ"
                ' An unknown code calls UnexpectedCase and is then copied through as a base. It
                ' still appears in the output and flushes any pending marks.
                Case Else
                    Call UnexpectedCase("")
                    lstrSignum = lchr
            End Select

            ' Output happens only when a base was set. A code that only fills a mark slot leaves
            ' the builder untouched.
            If Not String.IsNullOrEmpty(lstrSignum) Then
                If vblnIncludeAccents Then
                    ' The output order is base, vowel, accent, second mark.
                    sbText.Append(lstrSignum & lstrVowel & lstrAccent & lstrAccent2)
                Else
                    ' Without accents the lstrAccent slot is skipped, but it is still cleared
                    ' below.
                    sbText.Append(lstrSignum & lstrVowel & lstrAccent2)
                End If
                ' All slots are cleared together, so a mark is written at most once and never
                ' moves on to a later base.
                lstrSignum = ""
                lstrVowel = ""
                lstrAccent = ""
                lstrAccent2 = ""
            End If

            lintI += 1
        Loop

        ' Marks coded after the last base have no letter to follow. They are not written, and
        ' UnexpectedCase is called.
        If Not String.IsNullOrEmpty(lstrVowel) Or Not String.IsNullOrEmpty(lstrAccent) Or Not String.IsNullOrEmpty(lstrAccent2) Then
            Call UnexpectedCase("")
        End If

        UnicodeOfBwHeb = sbText.ToString
    End Function

    ''' <summary>
    ''' Converts another 8-bit Hebrew encoding forwards, but writes every filled slot in the same
    ''' iteration instead of waiting for a base. A mark code therefore appends its mark right after
    ''' whatever was written last, so marks coded after a letter stay with that letter.
    ''' </summary>
    Friend Shared Function UnicodeOfSHebrew(ByVal vstrText As String, Optional ByVal vblnIncludeAccents As Boolean = False) As String
        '##Ziel   Hebräisch-Schrift (8 bit) → Unicode

        If String.IsNullOrEmpty(vstrText) Then
            ' Empty or Nothing input returns an empty string.
            UnicodeOfSHebrew = ""
            Exit Function
        End If

        Dim sbText As New StringBuilder
        Dim lintI, lintChr As Integer
        Dim lchr As Char
        Dim lstrSignum As String = ""
        Dim lstrVowel As String = ""
        Dim lstrAccent As String = ""
        Dim lstrAccent2 As String = ""

        ' For example, codes 98 then 97: code 98 appends a letter, and code 97 appends its vowel
        ' point immediately after it.
        lintI = 0
        Do While lintI < vstrText.Length
            lchr = vstrText.Chars(lintI)
            lintChr = AscW(lchr)
            ' Each code fills at most one slot, and that slot is written and cleared before the
            ' next code is read.
            Select Case lintChr
                Case 32
                    lstrSignum = " "
                Case 33
                    lstrSignum = "ךָ"
                Case 34
                    lstrVowel = "ֵ"
                Case 35
                    lstrSignum = "ש"
                Case 36
                    lstrSignum = "שׁ"
                Case 37
                    lstrSignum = "%"
                Case 38
                    lstrSignum = "שׂ"
                Case 39
                    ' The geresh goes into the vowel slot, so it is appended like a point,
                    ' directly after the previous output.
                    lstrVowel = "׳"
                Case 40
                    lstrSignum = "ע"
                Case 41
                    lstrSignum = "א"
                Case 42
                    lstrSignum = "*"
                Case 43
                    lstrSignum = "ט"
                Case 44
                    lstrSignum = ","
                Case 45
                    lstrSignum = "־"
                Case 46
                    lstrSignum = "׃"
                Case 47
                    lstrSignum = "/"
                Case 48
                    lstrSignum = "0"
                Case 49
                    lstrSignum = "1"
                Case 50
                    lstrSignum = "2"
                Case 51
                    lstrSignum = "3"
                Case 52
                    lstrSignum = "4"
                Case 53
                    lstrSignum = "5"
                Case 54
                    lstrSignum = "6"
                Case 55
                    lstrSignum = "7"
                Case 56
                    lstrSignum = "8"
                Case 57
                    lstrSignum = "9"
                Case 58
                    lstrVowel = "ְ"
                Case 59
                    lstrSignum = "׃"
                Case 60
                    lstrSignum = "שּׁ"
                Case 61
                    lstrSignum = "טּ"
                Case 62
                    lstrSignum = "שּׂ"
                Case 63
                    lstrSignum = "?"
                Case 64
                    lstrSignum = "@"
                Case 65
                    lstrVowel = "ֲ"
                Case 66
                    lstrSignum = "בּ"
                Case 67
                    lstrSignum = "צּ"
                Case 68
                    lstrSignum = "דּ"
                Case 69
                    lstrVowel = "ֱ"
                Case 70
                    lstrVowel = "ֳ"
                Case 71
                    lstrSignum = "גּ"
                Case 72
                    lstrSignum = "הּ"
                Case 73
                    lstrVowel = "ִ"
                Case 74
                    lstrSignum = "שּ"
                Case 75
                    lstrSignum = "כּ"
                Case 76
                    lstrSignum = "לּ"
                Case 77
                    lstrSignum = "מּ"
                Case 78
                    lstrSignum = "נּ"
                Case 79
                    lstrSignum = "וֹ"
                Case 80
                    lstrSignum = "פּ"
                Case 81
                    lstrSignum = "קּ"
                Case 82
                    lstrSignum = "רּ"
                Case 83
                    lstrSignum = "סּ"
                Case 84
                    lstrSignum = "תּ"
                Case 85
                    lstrSignum = "וּ"
                Case 86
                    lstrSignum = "ף"
                Case 87
                    lstrSignum = "ו"
                Case 88
                    lstrSignum = "חּ"
                Case 89
                    lstrSignum = "יּ"
                Case 90
                    lstrSignum = "זּ"
                Case 91
                    lstrSignum = "["
                Case 92
                    lstrSignum = "ך"
                Case 93
                    lstrSignum = "]"
                Case 94
                    lstrSignum = "^"
                Case 95
                    lstrSignum = "_"
                Case 96
                    lstrSignum = "`"
                Case 97
                    lstrVowel = "ַ"
                Case 98
                    lstrSignum = "ב"
                Case 99
                    lstrSignum = "צ"
                Case 100
                    lstrSignum = "ד"
                Case 101
                    lstrVowel = "ֶ"
                Case 102
                    lstrVowel = "ָ"
                Case 103
                    lstrSignum = "ג"
                Case 104
                    lstrSignum = "ה"
                Case 105
                    lstrVowel = "ִ"
                Case 106
                    lstrSignum = "ץ"
                Case 107
                    lstrSignum = "כ"
                Case 108
                    lstrSignum = "ל"
                Case 109
                    lstrSignum = "מ"
                Case 110
                    lstrSignum = "נ"
                Case 111
                    lstrVowel = "ֹ"
                Case 112
                    lstrSignum = "פ"
                Case 113
                    lstrSignum = "ק"
                Case 114
                    lstrSignum = "ר"
                Case 115
                    lstrSignum = "ס"
                Case 116
                    lstrSignum = "ת"
                Case 117
                    lstrVowel = "ֻ"
                Case 118
                    lstrSignum = "ף"
                Case 119
                    lstrSignum = "ו"
                Case 120
                    lstrSignum = "ח"
                Case 121
                    lstrSignum = "י"
                Case 122
                    lstrSignum = "ז"
                Case 123
                    lstrSignum = "ם"
                Case 124
                    lstrSignum = "ךְ"
                Case 125
                    lstrSignum = "ן"
                Case 126
                    lstrSignum = "~"
                Case 128
                    lstrSignum = "†"
                Case 129
                    lstrSignum = "?"
                Case 141
                    lstrSignum = "¦"
                Case 143
                    lstrSignum = "´"
                Case 144
                ' This branch is empty, so code 144 produces no output at all.
                Case 160
                    ' The no-break space is kept as U+00A0 rather than turned into a plain space.
                    lstrSignum = ChrW(&HA0)
                Case 161
                    lstrSignum = "!"
                Case 162
                    lstrVowel = "ֵ"
                Case 163
                    lstrSignum = "£"
                Case 164
                    lstrSignum = "¤"
                Case 165
                    lstrSignum = "·"
                Case 166
                    lstrSignum = "¶"
                ' The ranges from here on copy the code through as itself.
                Case 167 To 185
                    lstrSignum = lchr
                Case 186
                    lstrVowel = "ְ"
                Case 187 To 192
                    lstrSignum = lchr
                Case 193
                    lstrVowel = "ֲ"
                Case 194 To 196
                    lstrSignum = lchr
                Case 197
                    lstrVowel = "ֱ"
                Case 199
                    lstrVowel = "ֳ"
                Case 199 To 200
                    lstrSignum = lchr
                Case 201
                    lstrVowel = "ִ"
                Case 202 To 207
                    lstrSignum = lchr
                Case 208
                    lstrSignum = "Ð"
                Case 209
                    lstrSignum = "Ñ"
                Case 210
                    ' The second mark is written whatever the value of vblnIncludeAccents.
                    lstrAccent2 = "ֽ"
                Case 211
                    lstrAccent = "֧"
                Case 212
                    lstrAccent = "֢"
                Case 213
                    lstrAccent = "֑"
                Case 214
                    lstrAccent = "֛"
                Case 215
                    lstrAccent2 = "ֽ"
                Case 216
                    lstrAccent = "֣"
                Case 217
                    lstrAccent = "֖"
                Case 218
                    lstrAccent = "֦"
                Case 219
                    lstrAccent = "֥"
                Case 220
                    lstrAccent = "֤"
                Case 221
                    lstrAccent2 = "ֽ"
                Case 222
                    lstrSignum = "ךְָ"
                Case 223
                    lstrSignum = "ß"
                Case 224
                    lstrSignum = "à"
                Case 225
                    lstrVowel = "ַ"
                Case 226
                    lstrAccent = "֕"
                Case 227
                    lstrAccent = "֟"
                Case 228
                    lstrAccent = "֡"
                Case 229
                    lstrVowel = "ֶ"
                Case 230
                    lstrVowel = "ָ"
                Case 231
                    lstrAccent = "֨"
                Case 232
                    lstrAccent = "֗"
                Case 233
                    lstrVowel = "ִ"
                Case 234
                    lstrAccent = "֔"
                Case 235
                    lstrAccent = "֓"
                Case 236
                    lstrAccent = "֬"
                Case 237
                    lstrAccent = "֨"
                Case 238
                    lstrAccent = "֞"
                Case 239
                    lstrVowel = "ֹ"
                Case 240
                    lstrAccent = "֝"
                Case 241
                    lstrAccent = "֫"
                Case 242
                    lstrAccent = "֠"
                Case 243
                    lstrAccent = "֙"
                Case 244
                    lstrSignum = "ô"
                Case 245
                    lstrVowel = "ֻ"
                Case 246
                    lstrAccent = "֠"
                Case 247
                    lstrAccent = "֜"
                Case 248
                    lstrAccent = "֭"
                Case 249
                    lstrAccent = "֚"
                Case 250
                    lstrSignum = "׀"
                Case 251
                    lstrAccent = "֩"
                Case 252
                    lstrAccent = "֙"
                Case 253
                    lstrAccent = "֙"
                Case 254
                    lstrAccent = "֒"
                Case 255
                    lstrSignum = "ÿ"
                Case 338
                    lstrSignum = "'"
                Case 339
                    lstrSignum = lchr
                Case 352
                    lstrSignum = "‡"
                Case 353
                    lstrSignum = "•"
                Case 376
                    lstrSignum = lchr
                Case 381
                    lstrSignum = lchr
                Case 382
                    lstrSignum = lchr
                Case 402
                    lstrSignum = "/"
                Case 710
                    lstrSignum = "["
                ' Codes listed without a body are dropped.
                Case 732, 8211, 8212, 8216, 8217
                Case 8218
                    lstrSignum = "*"
                Case 8220, 8221
                Case 8222
                    lstrSignum = "!"
                Case 8224
                    lstrSignum = "="
                Case 8225
                    lstrSignum = "&"
                Case 8226
                Case 8230
                    lstrSignum = "|"
                Case 8240
                    lstrSignum = "]"
                Case 8249
                    lstrSignum = "§"
                Case 8250
                    lstrSignum = "%"
                Case 8364
                    lstrSignum = lchr
                Case 8482
                    lstrSignum = ":"
                Case Else
                    Call UnexpectedCase("")
                    lstrSignum = lchr
            End Select

            ' The slots are written in the fixed order base, vowel, accent, second mark, each
            ' followed by its own reset.
            If Not String.IsNullOrEmpty(lstrSignum) Then
                sbText.Append(lstrSignum)
                lstrSignum = ""
            End If
            If Not String.IsNullOrEmpty(lstrVowel) Then
                sbText.Append(lstrVowel)
                lstrVowel = ""
            End If
            If Not String.IsNullOrEmpty(lstrAccent) Then
                ' The accent slot is cleared even when it is not written, so a later code never
                ' sees a stale accent.
                If vblnIncludeAccents Then sbText.Append(lstrAccent)
                lstrAccent = ""
            End If
            If Not String.IsNullOrEmpty(lstrAccent2) Then
                sbText.Append(lstrAccent2)
                lstrAccent2 = ""
            End If

            lintI += 1
        Loop

        If Not String.IsNullOrEmpty(lstrVowel) Or Not String.IsNullOrEmpty(lstrAccent) Or Not String.IsNullOrEmpty(lstrAccent2) Then
            Call UnexpectedCase("")
        End If

        UnicodeOfSHebrew = sbText.ToString
    End Function

    ''' <summary>
    ''' Converts text for this encoding forwards with buffered marks, as in UnicodeOfBwHeb. A fifth
    ''' slot holds the dagesh, so the output order is base, dagesh, vowel, accent, second mark.
    ''' </summary>
    Friend Shared Function UnicodeOfShalomOldStyle(ByVal vstrText As String, Optional ByVal vblnIncludeAccents As Boolean = False) As String
        '##Ziel     Shalom Old Style → Unicode

        If String.IsNullOrEmpty(vstrText) Then
            UnicodeOfShalomOldStyle = ""
            Exit Function
        End If

        Dim sbText As New StringBuilder
        Dim lintI, lintChr As Integer
        Dim lchr As Char
        Dim lstrSignum As String = ""
        ' The dagesh is buffered separately from the vowel so that it is written between the base
        ' and its vowel.
        Dim lstrDagesh As String = ""
        Dim lstrVowel As String = ""
        Dim lstrAccent As String = ""
        Dim lstrAccent2 As String = ""

        lintI = 0
        Do While lintI < vstrText.Length
            lchr = vstrText.Chars(lintI)
            lintChr = AscW(lchr)
            Select Case lintChr
                Case 32
                    lstrSignum = " "
                Case 33
                    lstrVowel = "ִ"
                Case 34
                    lstrSignum = """"
                Case 35
                    lstrVowel = "ֶ"
                Case 36
                    lstrVowel = "ְ"
                Case 37
                    lstrVowel = "ֻ"
                Case 38
                    lstrVowel = "ֲ"
                Case 39
                    lstrSignum = "'"
                Case 40
                    ' Code 40 only calls UnexpectedCase; nothing is buffered or written for it.
                    Call UnexpectedCase("")
                Case 41
                    lstrVowel = "ֿ"
                Case 42
                    lstrVowel = "ֳ"
                Case 43
                    lstrVowel = "ָ"
                Case 44
                    lstrSignum = ","
                Case 45
                    lstrVowel = "ַ"
                Case 46
                    lstrSignum = "."
                Case 47
                    lstrSignum = "/"
                Case 48
                    lstrSignum = "0"
                Case 49
                    lstrVowel = "ִ"
                Case 50
                    lstrVowel = "ֵ"
                Case 51
                    lstrVowel = "ֶ"
                Case 52
                    lstrVowel = "ְ"
                Case 53
                    lstrVowel = "ֻ"
                Case 54
                    lstrVowel = "ֱ"
                Case 55
                    lstrVowel = "ֲ"
                Case 56
                    lstrVowel = "ֳ"
                Case 57
                    lstrVowel = "ְ"
                Case 58
                    lstrSignum = ":"
                Case 59
                    lstrSignum = ";"
                Case 60
                    ' Codes 60 and 62 store the same point and differ only in their labels.
                    lstrDagesh = "ּ" 'Dagesch lene
                Case 61
                    lstrVowel = "ָ"
                Case 62
                    lstrDagesh = "ּ" 'Dagesch forte
                Case 63
                    lstrSignum = "?"
                Case 64
                    lstrVowel = "ֵ"
                Case 65
                    ' Some bases already contain a vowel point. A buffered vowel is appended after
                    ' it, so the letter can end up with two points.
                    lstrSignum = "אַ"
                Case 66
                    lstrSignum = "װ"
                Case 67
                    lstrAccent = "֥"
                Case 68
                    lstrSignum = "שׁ"
                Case 69
                    lstrVowel = "ֶ"
                Case 70
                    lstrSignum = "יִ"
                Case 71
                    lstrSignum = "ױ"
                Case 72
                    lstrSignum = "ײ"
                Case 73
                    lstrVowel = "ֳ"
                Case 74
                    lstrSignum = "-"
                Case 75
                    lstrSignum = "ך"
                Case 76
                    ' A single code expands to three characters of output.
                    lstrSignum = "..."
                Case 77
                    lstrSignum = "ם"
                Case 78
                    lstrSignum = "ן"
                Case 79
                    lstrSignum = "ֹ"
                Case 80
                    lstrSignum = "ף"
                Case 81
                    lstrVowel = "ִ"
                Case 82
                    lstrVowel = "ְ"
                Case 83
                    lstrSignum = "שׂ"
                Case 84
                    lstrVowel = "ֻ"
                Case 85
                    lstrVowel = "ֲ"
                Case 86
                    lstrSignum = "וּ"
                Case 87
                    lstrVowel = "ֵ"
                Case 88
                    lstrSignum = "ץ"
                Case 89
                    lstrVowel = "ֱ"
                Case 90
                    lstrSignum = "אָ"
                Case 91
                    lstrSignum = "("
                Case 92
                    lstrSignum = "\"
                Case 93
                    lstrSignum = ")"
                Case 94
                    lstrVowel = "ֱ"
                Case 95
                    lstrVowel = "ַ"
                Case 96
                    lstrAccent = "֦"
                Case 97
                    lstrSignum = "א"
                Case 98
                    lstrSignum = "ב"
                Case 99
                    lstrSignum = "ח"
                Case 100
                    lstrSignum = "ד"
                Case 101
                    lstrSignum = "ט"
                Case 102
                    ' Code 102 puts the dagesh point into the vowel slot, not the dagesh slot. It
                    ' therefore replaces a buffered vowel and is written after any dagesh from
                    ' codes 60 or 62.
                    lstrVowel = "ּ"
                Case 103
                    lstrSignum = "ג"
                Case 104
                    lstrSignum = "ה"
                Case 105
                    lstrSignum = "ע"
                Case 106
                    lstrSignum = "-"
                Case 107
                    lstrSignum = "כ"
                Case 108
                    lstrSignum = "ל"
                Case 109
                    lstrSignum = "מ"
                Case 110
                    lstrSignum = "נ"
                Case 111
                    lstrSignum = "וֹ"
                Case 112
                    lstrSignum = "פ"
                Case 113
                    lstrSignum = "ק"
                Case 114
                    lstrSignum = "ר"
                Case 115
                    lstrSignum = "ס"
                Case 116
                    lstrSignum = "ת"
                Case 117
                    lstrSignum = "ױַ"
                Case 118
                    lstrSignum = "ו"
                Case 119
                    lstrSignum = "ש"
                Case 120
                    lstrSignum = "צ"
                Case 121
                    lstrSignum = "י"
                Case 122
                    lstrSignum = "ז"
                Case 123
                    lstrVowel = "ַ"
                Case 124
                    lstrSignum = "!"
                Case 125
                    lstrVowel = "ָ"
                Case 126
                    lstrSignum = "־"
                ' Codes 160 to 255, and the higher code points listed below, are copied through as
                ' bases.
                Case 160 To 255
                    lstrSignum = lchr
                Case 338
                    lstrSignum = lchr
                Case 339
                    lstrSignum = lchr
                Case 352
                    lstrSignum = lchr
                Case 353
                    lstrSignum = lchr
                Case 376
                    lstrSignum = lchr
                Case 381
                    lstrSignum = lchr
                Case 382
                    lstrSignum = lchr
                Case 402
                    lstrSignum = lchr
                Case 710
                    lstrSignum = lchr
                Case 732
                    lstrSignum = lchr
                Case 8211
                    lstrSignum = lchr
                Case 8212
                    lstrSignum = lchr
                Case 8216
                    lstrSignum = lchr
                Case 8217
                    lstrSignum = """"
                Case 8218
                    lstrSignum = "'"
                Case 8220
                    lstrSignum = lchr
                Case 8221
                    lstrSignum = lchr
                Case 8222
                    lstrSignum = lchr
                Case 8224
                    lstrSignum = lchr
                Case 8225
                    lstrSignum = lchr
                Case 8226
                    lstrSignum = lchr
                Case 8230
                    lstrSignum = lchr
                Case 8240
                    lstrSignum = lchr
                Case 8249
                    lstrSignum = lchr
                Case 8250
                    lstrSignum = lchr
                Case 8364
                    lstrSignum = lchr
                Case 8482
                    lstrSignum = lchr
                Case Else
                    Call UnexpectedCase("")
                    lstrSignum = lchr
            End Select

            ' A flush happens only when a base is present. Mark codes keep their slots filled
            ' until then.
            If Not String.IsNullOrEmpty(lstrSignum) Then
                If vblnIncludeAccents Then
                    sbText.Append(lstrSignum & lstrDagesh & lstrVowel & lstrAccent & lstrAccent2)
                Else
                    sbText.Append(lstrSignum & lstrDagesh & lstrVowel & lstrAccent2)
                End If
                ' All five slots reset together, so a dagesh never carries over to the next base.
                lstrSignum = ""
                lstrDagesh = ""
                lstrVowel = ""
                lstrAccent = ""
                lstrAccent2 = ""
            End If

            lintI += 1
        Loop

        ' Marks coded after the last base are not written.
        If Not String.IsNullOrEmpty(lstrVowel) Or Not String.IsNullOrEmpty(lstrAccent) Or Not String.IsNullOrEmpty(lstrAccent2) Then
            Call UnexpectedCase("")
        End If

        UnicodeOfShalomOldStyle = sbText.ToString
    End Function

    ''' <summary>
    ''' Converts BwGrk-coded text by scanning from the last unit to the first. Mark codes only set
    ''' accent, breathing or flag. A vowel code sets the size and vowel, and a consonant or
    ''' punctuation code sets a ready string; either one triggers output. Marks coded after a letter
    ''' therefore merge into it. The output is collected in reverse and flipped at the end.
    ''' </summary>
    Friend Shared Function UnicodeOfBwGrk(ByVal vstrText As String, Optional ByVal vblnIncludeAccents As Boolean = False) As String
        '##Ziel   Griechisch-Schrift (BW) → Unicode, Text wird von hinten gelesen

        If String.IsNullOrEmpty(vstrText) Then
            UnicodeOfBwGrk = ""
            Exit Function
        End If

        Dim sbText As New StringBuilder
        ' State is carried between iterations until something is appended. Size starts as Small
        ' because the sign lookup for consonants always uses Small.
        Dim lstrChr As String = ""
        Dim lintSize As menuSize = menuSize.Small
        Dim lintVowel As menuVowel = menuVowel.None
        Dim lintAccent As menuAccent = menuAccent.None
        Dim lintSpiritus As menuSpiritus = menuSpiritus.None
        Dim lintAdd As menuAdd = menuAdd.None
        Dim lintPos As Integer
        Dim lchr As Char
        Dim lintChr As Integer
        Dim lblnAppended As Boolean

        ' The scan starts one past the last index; the loop decrements the position before
        ' reading.
        lintPos = vstrText.Length

        ' For example, codes 97, 44: code 44 is read first and sets Akut; code 97 then sets small
        ' alpha, and GreekVowel(Small, Alpha, Akut, None, None) returns 1F71, the oxia code point
        ' that replaced the tonos form.
        Do While lintPos > 0
            lintPos -= 1
            lchr = vstrText.Chars(lintPos)
            lintChr = AscW(lchr)
            Select Case lintChr
                Case 32
                    lstrChr = " "
                Case 33
                    lstrChr = "+"
                Case 34
                    ' Pure mark codes only change state. Nothing is appended until the next code
                    ' read, which is the one before this code in the text.
                    lintAccent = menuAccent.Grav
                    lintSpiritus = menuSpiritus.Lenis
                Case 35
                    lstrChr = "]"
                Case 36
                    lstrChr = "("
                Case 37
                    lstrChr = ")"
                Case 38
                    lstrChr = "-"
                Case 39
                    lintAccent = menuAccent.Grav
                    lintSpiritus = menuSpiritus.Lenis
                Case 40
                    lstrChr = ","
                Case 41
                    lstrChr = "."
                Case 42
                    lstrChr = ";"
                Case 43
                    lintAccent = menuAccent.Circ
                    lintSpiritus = menuSpiritus.Lenis
                Case 44
                    lintAccent = menuAccent.Akut
                Case 45
                    lintAccent = menuAccent.Circ
                    lintSpiritus = menuSpiritus.Asper
                Case 46
                    lintAccent = menuAccent.Grav
                Case 47
                    lintAccent = menuAccent.Circ
                ' Digits pass through as themselves.
                Case 48 To 57 ' Ziffern
                    lstrChr = lchr
                Case 58
                    lintAccent = menuAccent.Akut
                    lintSpiritus = menuSpiritus.Lenis
                Case 59
                    lintAccent = menuAccent.Akut
                    lintSpiritus = menuSpiritus.Lenis
                Case 60
                    lintAccent = menuAccent.Akut
                    lintAdd = menuAdd.IotaOrTrema
                Case 61
                    lintAccent = menuAccent.Circ
                    lintSpiritus = menuSpiritus.Lenis
                Case 62
                    lintAccent = menuAccent.Grav
                    lintAdd = menuAdd.IotaOrTrema
                Case 63
                    lintAdd = menuAdd.IotaOrTrema
                Case 64
                    lstrChr = "["
                Case 65
                    ' A vowel code sets only size and vowel. The character itself is chosen after
                    ' the Select by GreekVowel, together with any marks already read.
                    lintSize = menuSize.Capital
                    lintVowel = menuVowel.Alpha
                Case 66
                    ' Consonants are ready characters. Marks pending on them are written as a
                    ' separate sign character.
                    lstrChr = mchrGCL_BETA
                Case 67
                    lstrChr = mchrGCL_CHI
                Case 68
                    lstrChr = mchrGCL_DELTA
                Case 69
                    lintSize = menuSize.Capital
                    lintVowel = menuVowel.Epsilon
                Case 70
                    lstrChr = mchrGCL_PHI
                Case 71
                    lstrChr = mchrGCL_GAMMA
                Case 72
                    lintSize = menuSize.Capital
                    lintVowel = menuVowel.Eta
                Case 73
                    lintSize = menuSize.Capital
                    lintVowel = menuVowel.Iota
                Case 74
                    ' Code 74 stays a Latin J.
                    lstrChr = "J"
                Case 75
                    lstrChr = mchrGCL_KAPPA
                Case 76
                    lstrChr = mchrGCL_LAMDA
                Case 77
                    lstrChr = mchrGCL_MU
                Case 78
                    lstrChr = mchrGCL_NU
                Case 79
                    lintSize = menuSize.Capital
                    lintVowel = menuVowel.Omikron
                Case 80
                    lstrChr = mchrGCL_PI
                Case 81
                    lstrChr = mchrGCL_THETA
                Case 82
                    lintSize = menuSize.Capital
                    lintVowel = menuVowel.Rho
                Case 83
                    lstrChr = mchrGCL_SIGMA
                Case 84
                    lstrChr = mchrGCL_TAU
                Case 85
                    lintSize = menuSize.Capital
                    lintVowel = menuVowel.Upsilon
                Case 86
                    lintSpiritus = menuSpiritus.Lenis
                Case 87
                    lintSize = menuSize.Capital
                    lintVowel = menuVowel.Omega
                Case 88
                    lstrChr = mchrGCL_XI
                Case 89
                    lstrChr = mchrGCL_PSI
                Case 90
                    lstrChr = mchrGCL_ZETA
                Case 91
                    lintAccent = menuAccent.Akut
                    lintSpiritus = menuSpiritus.Asper
                Case 92
                    lstrChr = "·"
                Case 93
                    lintAccent = menuAccent.Grav
                    lintSpiritus = menuSpiritus.Asper
                Case 94
                    lstrChr = "*"
                Case 95
                    lintAccent = menuAccent.Circ
                    lintSpiritus = menuSpiritus.Asper
                Case 96
                    lintSpiritus = menuSpiritus.Asper
                Case 97
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Alpha
                Case 98
                    lstrChr = mchrGSL_BETA
                Case 99
                    lstrChr = mchrGSL_CHI
                Case 100
                    lstrChr = mchrGSL_DELTA
                Case 101
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Epsilon
                Case 102
                    lstrChr = mchrGSL_PHI
                Case 103
                    lstrChr = mchrGSL_GAMMA
                Case 104
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Eta
                Case 105
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Iota
                Case 106
                    lstrChr = mchrGSL_FINAL_SIGMA
                Case 107
                    lstrChr = mchrGSL_KAPPA
                Case 108
                    lstrChr = mchrGSL_LAMDA
                Case 109
                    lstrChr = mchrGSL_MU
                Case 110
                    lstrChr = mchrGSL_NU
                Case 111
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Omikron
                Case 112
                    lstrChr = mchrGSL_PI
                Case 113
                    lstrChr = mchrGSL_THETA
                Case 114
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Rho
                Case 115
                    lstrChr = mchrGSL_SIGMA
                Case 116
                    lstrChr = mchrGSL_TAU
                Case 117
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Upsilon
                Case 118
                    lintSpiritus = menuSpiritus.Lenis
                Case 119
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Omega
                Case 120
                    lstrChr = mchrGSL_XI
                Case 121
                    lstrChr = mchrGSL_PSI
                Case 122
                    lstrChr = mchrGSL_ZETA
                Case 123
                    lintAccent = menuAccent.Akut
                    lintSpiritus = menuSpiritus.Asper
                Case 124
                    lintAdd = menuAdd.IotaOrTrema
                Case 125
                    lintAccent = menuAccent.Grav
                    lintSpiritus = menuSpiritus.Asper
                Case 126
                    lintSpiritus = menuSpiritus.Asper
                ' These codes pass through unchanged.
                Case 160 To 170
                    lstrChr = lchr
                Case 171
                    lstrChr = mchrGSL_DIGAMMA
                Case 172
                    lstrChr = mchrGSL_SAMPI
                Case 173
                    lstrChr = lchr
                Case 174
                    ' Macron and vrachy use the accent slot, so they replace any accent set before
                    ' them. Only alpha, iota and upsilon have precomposed forms with these marks.
                    lintAccent = menuAccent.Macron
                Case 175
                    lintAccent = menuAccent.Macron
                Case 176
                    lstrChr = ","
                Case 177
                    lintAccent = menuAccent.Vrachy
                Case 178
                    lintAccent = menuAccent.Vrachy
                Case 179 To 183
                    lstrChr = lchr
                Case 184
                    lstrChr = "!"
                Case 185
                    lstrChr = """"
                Case 186
                    lstrChr = "#"
                Case 187
                    lstrChr = "$"
                Case 188
                    lstrChr = "%"
                Case 189
                    lstrChr = "&"
                Case 190
                    lstrChr = "'"
                Case 191
                    lstrChr = "("
                Case 192
                    lstrChr = ")"
                Case 193
                    lstrChr = "*"
                Case 194
                    lstrChr = "+"
                Case 195
                    lstrChr = ","
                Case 196
                    lstrChr = "-"
                Case 197
                    lstrChr = "."
                Case 198
                    lstrChr = "/"
                Case 199
                    lstrChr = ":"
                Case 200
                    lstrChr = ";"
                Case 201
                    lstrChr = "<"
                Case 202
                    lstrChr = "="
                Case 203
                    lstrChr = ">"
                Case 204
                    lstrChr = "?"
                Case 205
                    lstrChr = "@"
                Case 206
                    lstrChr = "["
                Case 207
                    lstrChr = "\"
                Case 208
                    lstrChr = "]"
                Case 209
                    lstrChr = "^"
                Case 210
                    lstrChr = "_"
                Case 211
                    lstrChr = "`"
                Case 212
                    lstrChr = "{"
                Case 213
                    lstrChr = "|"
                Case 214
                    lstrChr = "}"
                Case 215
                    lstrChr = "~"
                Case 218
                    ' Calls UnexpectedCase and produces nothing. Pending marks stay for the next
                    ' code read.
                    Call UnexpectedCase("")
                Case 219
                    lstrChr = lchr
                ' These branches are empty, so the codes are dropped and pending marks remain for
                ' the code read next.
                Case 220 To 234
                Case 235, 236, 237
                Case 238
                    lstrChr = lchr
                Case 239
                    lstrChr = lchr
                Case 240
                    lstrChr = "-"
                Case 241
                Case 242
                    lstrChr = mchrGSL_ARCHAIC_KOPPA
                Case 243
                    Call UnexpectedCase("")
                Case 244
                    lstrChr = lchr
                Case 245
                    lstrChr = mchrGSL_STIGMA
                Case 246 To 255
                    lstrChr = lchr
                Case 338
                    lstrChr = lchr
                Case 339
                    lstrChr = lchr
                Case 352
                    lstrChr = lchr
                Case 353
                    lstrChr = lchr
                Case 376
                    lstrChr = lchr
                Case 381
                    lstrChr = lchr
                Case 382
                    lstrChr = lchr
                Case 402
                    lstrChr = lchr
                Case 710
                    lstrChr = lchr
                Case 732
                    lstrChr = lchr
                Case 8211
                    lstrChr = lchr
                Case 8212
                    lstrChr = lchr
                Case 8216
                    lstrChr = lchr
                Case 8217
                    lstrChr = lchr
                Case 8218
                    lstrChr = lchr
                Case 8220
                    lstrChr = lchr
                Case 8221
                    lstrChr = lchr
                Case 8222
                    lstrChr = lchr
                Case 8224
                    lstrChr = lchr
                Case 8225
                    lstrChr = lchr
                Case 8226
                    lstrChr = lchr
                Case 8230
                    lstrChr = lchr
                Case 8240
                    lstrChr = lchr
                Case 8249
                    lstrChr = lchr
                Case 8250
                    lstrChr = lchr
                Case 8364
                    lstrChr = lchr
                Case 8482
                    lstrChr = lchr
                Case Else
                    Call UnexpectedCase("")
                    lstrChr = lchr
            End Select

            ' A capital vowel other than rho takes its marks from the code just before it in the
            ' text, because marks on capitals are written before the letter. Only one code is
            ' examined here. The check lintPos > 0 keeps the look-back inside the string.
            If lintSize = menuSize.Capital And lintVowel <> menuVowel.None And lintVowel <> menuVowel.Rho And lintPos > 0 Then
                ' Marks already collected from codes after a capital are unexpected.
                ' UnexpectedCase is called, and the look-back may then overwrite them.
                If lintAccent <> menuAccent.None Or lintSpiritus <> menuSpiritus.None Then
                    Call UnexpectedCase("")
                End If
                ' The previous code is consumed here. If it is a mark, the outer loop does not
                ' read it again.
                lintPos -= 1
                Select Case AscW(vstrText.Chars(lintPos))
                    ' For example, codes 58, 65: code 65 is read first as capital alpha, and code
                    ' 58 before it supplies Akut and Lenis, which gives 1F0C.
                    Case 34
                        lintAccent = menuAccent.Grav
                        lintSpiritus = menuSpiritus.Lenis
                    Case 43
                        lintAccent = menuAccent.Circ
                        lintSpiritus = menuSpiritus.Lenis
                    Case 58
                        lintAccent = menuAccent.Akut
                        lintSpiritus = menuSpiritus.Lenis
                    Case 86
                        lintSpiritus = menuSpiritus.Lenis
                    Case 95
                        lintAccent = menuAccent.Circ
                        lintSpiritus = menuSpiritus.Asper
                    Case 123
                        lintAccent = menuAccent.Akut
                        lintSpiritus = menuSpiritus.Asper
                    Case 125
                        lintAccent = menuAccent.Grav
                        lintSpiritus = menuSpiritus.Asper
                    Case 126
                        lintSpiritus = menuSpiritus.Asper
                    Case Else
                        ' The code is not a mark, so the position steps back and the outer loop
                        ' reads this code normally.
                        lintPos += 1 'Falls das Zeichen nicht unterdrückt werden soll
                End Select
            End If

            ' Vowel state takes priority. A code that only set marks appends nothing, and its
            ' state waits for the next code.
            lblnAppended = False
            If lintVowel <> menuVowel.None Then
                ' This is never ChrW(0), because every vowel has its bare form registered.
                sbText.Append(GreekVowel(lintSize, lintVowel, lintAccent, lintSpiritus, lintAdd))
                lblnAppended = True
            ElseIf Not String.IsNullOrEmpty(lstrChr) Then
                ' Marks on a non-vowel become one sign character from the vowel-None row. The sign
                ' is appended before the character, so after the final reversal it follows it. For
                ' example, codes 98, 44 give β followed by 1FFD.
                If lintAccent <> menuAccent.None Or lintSpiritus <> menuSpiritus.None Or lintAdd <> menuAdd.None Then
                    Dim lchrSign As Char = GreekVowel(menuSize.Small, menuVowel.None, lintAccent, lintSpiritus, lintAdd)
                    ' A mark set with no sign cell, such as a macron alone, yields ChrW(0) and
                    ' adds nothing.
                    If lchrSign <> Nothing Then sbText.Append(lchrSign)
                End If
                sbText.Append(lstrChr)
                lblnAppended = True
            End If
            ' State is reset only after output, so marks survive across codes that produce
            ' nothing.
            If lblnAppended Then
                lstrChr = ""
                lintSize = menuSize.Small
                lintVowel = menuVowel.None
                lintAccent = menuAccent.None
                lintSpiritus = menuSpiritus.None
                lintAdd = menuAdd.None
            End If
        Loop

        ' StrReverse undoes the backward collection. Every appended piece is one UTF-16 unit, so
        ' reversing units restores the correct order.
        UnicodeOfBwGrk = StrReverse(sbText.ToString)
    End Function

    ''' <summary>
    ''' Uses the same backward scan, sign handling and reset as UnicodeOfBwGrk for another 8-bit
    ''' Greek encoding with its own code table. Some codes set a vowel together with its flag in one
    ''' step. The capital look-back here absorbs any number of preceding mark codes instead of only
    ''' one.
    ''' </summary>
    Friend Shared Function UnicodeOfSGreek(ByVal vstrText As String, Optional ByVal vblnIncludeAccents As Boolean = False) As String
        '##Ziel   Griechisch-Schrift (8 bit) → Unicode, Text wird von hinten gelesen

        If String.IsNullOrEmpty(vstrText) Then
            UnicodeOfSGreek = ""
            Exit Function
        End If

        Dim sbText As New StringBuilder
        Dim lstrChr As String = ""
        Dim lintSize As menuSize = menuSize.Small
        Dim lintVowel As menuVowel = menuVowel.None
        Dim lintAccent As menuAccent = menuAccent.None
        Dim lintSpiritus As menuSpiritus = menuSpiritus.None
        Dim lintAdd As menuAdd = menuAdd.None
        Dim lintPos As Integer
        Dim lchr As Char
        Dim lintChr As Integer
        Dim lblnAppended As Boolean

        lintPos = vstrText.Length

        Do While lintPos > 0
            lintPos -= 1
            lchr = vstrText.Chars(lintPos)
            lintChr = AscW(lchr)
            Select Case lintChr
                Case 32
                    lstrChr = lchr
                Case 33
                    lstrChr = "·"
                Case 34
                    lstrChr = lchr
                Case 35
                    lintSize = menuSize.Small
                    ' Codes 35 to 37 give small alpha, eta or omega with the flag in one code.
                    ' Marks coded after them still combine; for example, codes 35, 47 give alpha
                    ' with oxia and ypogegrammeni, 1FB4.
                    lintVowel = menuVowel.Alpha
                    lintAdd = menuAdd.IotaOrTrema
                Case 36
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Eta
                    lintAdd = menuAdd.IotaOrTrema
                Case 37
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Omega
                    lintAdd = menuAdd.IotaOrTrema
                Case 38
                    lstrChr = lchr
                Case 39
                    lintSpiritus = menuSpiritus.Lenis
                Case 40
                    lintSpiritus = menuSpiritus.Asper
                Case 41
                    lintSpiritus = menuSpiritus.Lenis
                Case 42
                    lstrChr = lchr
                Case 43
                    lintAdd = menuAdd.IotaOrTrema
                Case 44
                    lstrChr = lchr
                Case 45
                    lstrChr = lchr
                Case 46
                    lstrChr = lchr
                Case 47
                    lintAccent = menuAccent.Akut
                Case 48 To 57 ' Ziffern
                    lstrChr = lchr
                Case 58
                    lstrChr = "·"
                Case 59
                    lstrChr = ";"
                Case 60
                    lstrChr = lchr
                Case 61
                    lintAccent = menuAccent.Circ
                Case 62
                    lstrChr = lchr
                Case 63
                ' Code 63 has an empty branch and is dropped.
                Case 64
                    lintAccent = menuAccent.Macron
                Case 65
                    lintSize = menuSize.Capital
                    lintVowel = menuVowel.Alpha
                Case 66
                    lstrChr = mchrGCL_BETA
                Case 67
                    lstrChr = mchrGCL_XI
                Case 68
                    lstrChr = mchrGCL_DELTA
                Case 69
                    lintSize = menuSize.Capital
                    lintVowel = menuVowel.Epsilon
                Case 70
                    lstrChr = mchrGCL_PHI
                Case 71
                    lstrChr = mchrGCL_GAMMA
                Case 72
                    lintSize = menuSize.Capital
                    lintVowel = menuVowel.Eta
                Case 73
                    lintSize = menuSize.Capital
                    lintVowel = menuVowel.Iota
                Case 74
                    lstrChr = mchrGREEK_THETA_SYMBOL
                Case 75
                    lstrChr = mchrGCL_KAPPA
                Case 76
                    lstrChr = mchrGCL_LAMDA
                Case 77
                    lstrChr = mchrGCL_MU
                Case 78
                    lstrChr = mchrGCL_NU
                Case 79
                    lintSize = menuSize.Capital
                    lintVowel = menuVowel.Omikron
                Case 80
                    lstrChr = mchrGCL_PI
                Case 81
                    lstrChr = mchrGCL_THETA
                Case 82
                    lintSize = menuSize.Capital
                    lintVowel = menuVowel.Rho
                Case 83
                    lstrChr = mchrGCL_SIGMA
                Case 84
                    lstrChr = mchrGCL_TAU
                Case 85
                    lintSize = menuSize.Capital
                    lintVowel = menuVowel.Upsilon
                Case 86
                    lintAccent = menuAccent.Macron
                Case 87
                    lintSize = menuSize.Capital
                    lintVowel = menuVowel.Omega
                Case 88
                    lstrChr = mchrGCL_CHI
                Case 89
                    lstrChr = mchrGCL_PSI
                Case 90
                    lstrChr = mchrGCL_ZETA
                Case 91
                    lstrChr = lchr
                Case 92
                    lintAccent = menuAccent.Grav
                Case 93
                    lstrChr = lchr
                Case 94
                    ' Code 94 is a complete small omega with acute, dasia and flag, resolving to
                    ' 1FA5. It overwrites any marks gathered from later codes.
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Omega
                    lintAccent = menuAccent.Akut
                    lintSpiritus = menuSpiritus.Asper
                    lintAdd = menuAdd.IotaOrTrema
                Case 95
                    lstrChr = lchr
                Case 96
                    lintAccent = menuAccent.Akut
                Case 97
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Alpha
                Case 98
                    lstrChr = mchrGSL_BETA
                Case 99
                    lstrChr = mchrGSL_XI
                Case 100
                    lstrChr = mchrGSL_DELTA
                Case 101
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Epsilon
                Case 102
                    lstrChr = mchrGSL_PHI
                Case 103
                    lstrChr = mchrGSL_GAMMA
                Case 104
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Eta
                Case 105
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Iota
                Case 106
                    lstrChr = mchrGSL_FINAL_SIGMA
                Case 107
                    lstrChr = mchrGSL_KAPPA
                Case 108
                    lstrChr = mchrGSL_LAMDA
                Case 109
                    lstrChr = mchrGSL_MU
                Case 110
                    lstrChr = mchrGSL_NU
                Case 111
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Omikron
                Case 112
                    lstrChr = mchrGSL_PI
                Case 113
                    lstrChr = mchrGSL_THETA
                Case 114
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Rho
                Case 115
                    lstrChr = mchrGSL_SIGMA
                Case 116
                    lstrChr = mchrGSL_TAU
                Case 117
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Upsilon
                Case 118
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Eta
                    lintAdd = menuAdd.IotaOrTrema
                Case 119
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Omega
                Case 120
                    lstrChr = mchrGSL_CHI
                Case 121
                    lstrChr = mchrGSL_PSI
                Case 122
                    lstrChr = mchrGSL_ZETA
                Case 123 To 127
                    lstrChr = lchr
                Case 128
                    lstrChr = "†"
                Case 129
                    lstrChr = "?"
                Case 141
                    lstrChr = "¦"
                Case 142
                    Call UnexpectedCase("")
                Case 143
                    lintSpiritus = menuSpiritus.Lenis
                Case 144
                    Call UnexpectedCase("")
                Case 158
                    lstrChr = "("
                Case 160
                    lintAdd = menuAdd.IotaOrTrema
                Case 161
                    lintSpiritus = menuSpiritus.Lenis
                Case 162
                    lintAccent = menuAccent.Akut
                Case 163
                    lintAccent = menuAccent.Grav
                Case 164
                    lintAccent = menuAccent.Circ
                Case 165
                    lintSpiritus = menuSpiritus.Asper
                Case 166
                    lintSpiritus = menuSpiritus.Lenis
                Case 167
                    lintAccent = menuAccent.Akut
                Case 168
                    lintSpiritus = menuSpiritus.Asper
                Case 169
                    lintSpiritus = menuSpiritus.Lenis
                Case 170
                    lintAccent = menuAccent.Circ
                Case 171
                    Call UnexpectedCase("")
                Case 172
                    lintAccent = menuAccent.Vrachy
                Case 173
                    Call UnexpectedCase("")
                Case 174
                    lstrChr = "-"
                Case 175
                    lintAccent = menuAccent.Akut
                Case 176
                    lintAccent = menuAccent.Akut
                Case 177
                    lstrChr = mchrGSL_KOPPA
                Case 178
                    lstrChr = mchrGSL_STIGMA
                Case 179
                    lstrChr = mchrGSL_ARCHAIC_KOPPA
                Case 180
                    lstrChr = mchrGL_STIGMA
                Case 181
                    lstrChr = mchrGSL_SAMPI
                Case 182
                    lstrChr = lchr
                Case 183
                    lstrChr = lchr
                Case 184
                    lintSpiritus = menuSpiritus.Asper
                Case 185
                    lintSpiritus = menuSpiritus.Lenis
                Case 186
                    lstrChr = mchrGREEK_LUNATE_SIGMA_SYMBOL
                Case 187
                    lstrChr = mchrGSL_FINAL_SIGMA
                Case 188
                    lstrChr = mchrGSL_SIGMA
                Case 189
                    lintAccent = menuAccent.Circ
                Case 190
                    lstrChr = lchr
                Case 191
                    lintAccent = menuAccent.Akut
                Case 192
                    lintAccent = menuAccent.Akut
                    lintSpiritus = menuSpiritus.Asper
                Case 193
                    lintAccent = menuAccent.Grav
                    lintSpiritus = menuSpiritus.Asper
                Case 194
                    lintAccent = menuAccent.Circ
                    lintSpiritus = menuSpiritus.Asper
                Case 195
                    lintAccent = menuAccent.Akut
                    lintSpiritus = menuSpiritus.Lenis
                Case 196
                    lintAccent = menuAccent.Grav
                    lintSpiritus = menuSpiritus.Lenis
                Case 197
                    lintAccent = menuAccent.Circ
                    lintSpiritus = menuSpiritus.Lenis
                Case 198
                    lstrChr = "£"
                Case 199
                    lstrChr = "¢"
                Case 200
                    lstrChr = "'"
                Case 201 To 204
                    lstrChr = lchr
                Case 205
                    lintAccent = menuAccent.Circ
                Case 206 To 207
                    lstrChr = lchr
                Case 208
                    lintAccent = menuAccent.Akut
                    lintSpiritus = menuSpiritus.Asper
                Case 209
                    lintAccent = menuAccent.Grav
                    lintSpiritus = menuSpiritus.Asper
                Case 210
                    lintAccent = menuAccent.Circ
                    lintSpiritus = menuSpiritus.Asper
                Case 211
                    lintAccent = menuAccent.Akut
                    lintSpiritus = menuSpiritus.Lenis
                Case 212
                    lintAccent = menuAccent.Grav
                    lintSpiritus = menuSpiritus.Lenis
                Case 213
                    lintAccent = menuAccent.Circ
                    lintSpiritus = menuSpiritus.Lenis
                Case 214
                    lintAccent = menuAccent.Macron
                Case 215
                    lintAccent = menuAccent.Macron
                Case 216
                    lintAccent = menuAccent.Macron
                Case 217, 218, 219
                Case 220
                    lintAccent = menuAccent.Grav
                Case 221 To 223
                    lstrChr = lchr
                Case 224
                    lintAccent = menuAccent.Akut
                    lintSpiritus = menuSpiritus.Asper
                Case 225
                    lintAccent = menuAccent.Grav
                    lintSpiritus = menuSpiritus.Asper
                Case 226
                    lintAccent = menuAccent.Circ
                    lintSpiritus = menuSpiritus.Asper
                Case 227
                    lintAccent = menuAccent.Akut
                    lintSpiritus = menuSpiritus.Lenis
                Case 228
                    lintAccent = menuAccent.Grav
                    lintSpiritus = menuSpiritus.Lenis
                Case 229
                    lintAccent = menuAccent.Circ
                    lintSpiritus = menuSpiritus.Lenis
                Case 230 To 235
                    lstrChr = lchr
                Case 236
                    lintAccent = menuAccent.Grav
                Case 237 To 239
                    lstrChr = lchr
                Case 240 To 255
                    lstrChr = lchr
                Case 338
                    lstrChr = "+"
                Case 339
                    lstrChr = "#"
                Case 352
                    lstrChr = "‡"
                Case 353
                    lstrChr = "•"
                Case 376
                    lstrChr = ")"
                Case 381
                    lstrChr = lchr
                Case 382
                    lstrChr = lchr
                Case 402
                    lstrChr = "/"
                Case 710
                    lstrChr = "["
                Case 732, 8211, 8212, 8216, 8217
                Case 8218
                    lstrChr = "*"
                Case 8220, 8221
                Case 8222
                    lstrChr = "!"
                Case 8224
                    lstrChr = "="
                Case 8225
                    lstrChr = "&"
                Case 8226
                Case 8230
                    lstrChr = "|"
                Case 8240
                    lstrChr = "]"
                Case 8249
                    lstrChr = "§"
                Case 8250
                    lstrChr = "%"
                Case 8364
                    lstrChr = lchr
                Case 8482
                    lstrChr = ":"
                Case Else
                    Call UnexpectedCase("")
                    lstrChr = lchr
            End Select

            ' This look-back loops, so several mark codes before a capital are all absorbed. For
            ' example, codes 39, 96, 65 give capital alpha with psili and oxia, 1F0C.
            If lintSize = menuSize.Capital And lintVowel <> menuVowel.None And lintVowel <> menuVowel.Rho And lintPos > 0 Then
                Do While lintPos > 0
                    lintPos -= 1
                    Select Case AscW(vstrText.Chars(lintPos))
                        Case 39
                            lintSpiritus = menuSpiritus.Lenis
                        Case 96
                            lintAccent = menuAccent.Akut
                        Case 143
                            lintSpiritus = menuSpiritus.Lenis
                        Case 161
                            lintSpiritus = menuSpiritus.Lenis
                        Case 167
                            lintAccent = menuAccent.Akut
                        Case 176
                            lintAccent = menuAccent.Akut
                        Case 214
                            lintAccent = menuAccent.Macron
                        Case 215
                            lintAccent = menuAccent.Macron
                        Case 216
                            lintAccent = menuAccent.Macron
                        ' These codes are consumed during the look-back without changing any
                        ' state.
                        Case 217, 218, 219
                        Case Else
                            ' The look-back stops at the first non-mark and leaves it for the
                            ' outer loop.
                            lintPos += 1 'Falls das Zeichen nicht unterdrückt werden soll
                            Exit Do
                    End Select
                Loop
            End If

            ' Output, sign placement and reset follow the same rules as in UnicodeOfBwGrk.
            lblnAppended = False
            If lintVowel <> menuVowel.None Then
                sbText.Append(GreekVowel(lintSize, lintVowel, lintAccent, lintSpiritus, lintAdd))
                lblnAppended = True
            ElseIf Not String.IsNullOrEmpty(lstrChr) Then
                If lintAccent <> menuAccent.None Or lintSpiritus <> menuSpiritus.None Or lintAdd <> menuAdd.None Then
                    Dim lchrSign As Char = GreekVowel(menuSize.Small, menuVowel.None, lintAccent, lintSpiritus, lintAdd)
                    If lchrSign <> Nothing Then sbText.Append(lchrSign)
                End If
                sbText.Append(lstrChr)
                lblnAppended = True
            End If
            If lblnAppended Then
                lstrChr = ""
                lintSize = menuSize.Small
                lintVowel = menuVowel.None
                lintAccent = menuAccent.None
                lintSpiritus = menuSpiritus.None
                lintAdd = menuAdd.None
            End If
        Loop

        ' Reverses the collected output to restore reading order.
        UnicodeOfSGreek = StrReverse(sbText.ToString)
    End Function

    ''' <summary>
    ''' Uses the same backward scan as UnicodeOfBwGrk for an encoding in which many single codes
    ''' already stand for a small vowel with marks. Those codes set every key part they need at
    ''' once. Separate mark codes still combine with capitals through the look-back and with
    ''' consonants as sign characters.
    ''' </summary>
    Friend Shared Function UnicodeOfGreek(ByVal vstrText As String, Optional ByVal vblnIncludeAccents As Boolean = False) As String
        '##Ziel   Griechisch-Schrift (8 bit, mit vorkomponierten Vokalen) → Unicode, Text wird von hinten gelesen

        If String.IsNullOrEmpty(vstrText) Then
            UnicodeOfGreek = ""
            Exit Function
        End If

        Dim sbText As New StringBuilder
        Dim lstrChr As String = ""
        Dim lintSize As menuSize = menuSize.Small
        Dim lintVowel As menuVowel = menuVowel.None
        Dim lintAccent As menuAccent = menuAccent.None
        Dim lintSpiritus As menuSpiritus = menuSpiritus.None
        Dim lintAdd As menuAdd = menuAdd.None
        Dim lintPos As Integer
        Dim lchr As Char
        Dim lintChr As Integer
        Dim lblnAppended As Boolean

        lintPos = vstrText.Length

        Do While lintPos > 0
            lintPos -= 1
            lchr = vstrText.Chars(lintPos)
            lintChr = AscW(lchr)
            Select Case lintChr
                Case 32
                    lstrChr = lchr
                Case 33
                    ' Code 33 calls UnexpectedCase and produces nothing.
                    Call UnexpectedCase("")
                Case 34
                    lstrChr = mchrGL_SAMPI
                Case 35
                    lstrChr = mchrGSL_DIGAMMA
                Case 36
                    lstrChr = mchrGSL_STIGMA
                Case 37
                    lstrChr = mchrGSL_ARCHAIC_KOPPA
                Case 38
                    lstrChr = mchrGL_STIGMA
                Case 39
                    lintSpiritus = menuSpiritus.Lenis
                Case 40 To 42
                    lstrChr = lchr
                Case 43
                    Call UnexpectedCase("")
                Case 44 To 46
                    lstrChr = lchr
                Case 47
                    lintAccent = menuAccent.Akut
                Case 48 To 57 ' Ziffern
                    lstrChr = lchr
                Case 58
                    lstrChr = "·"
                Case 59
                    lstrChr = ";"
                Case 60 To 63
                    lstrChr = lchr
                Case 64
                    ' Code 64 sets only the flag and acts as a mark for the code read next.
                    lintAdd = menuAdd.IotaOrTrema
                Case 65
                    lintSize = menuSize.Capital
                    lintVowel = menuVowel.Alpha
                Case 66
                    lstrChr = mchrGCL_BETA
                Case 67
                    lstrChr = mchrGCL_CHI
                Case 68
                    lstrChr = mchrGCL_DELTA
                Case 69
                    lintSize = menuSize.Capital
                    lintVowel = menuVowel.Epsilon
                Case 70
                    lstrChr = mchrGCL_PHI
                Case 71
                    lstrChr = mchrGCL_GAMMA
                Case 72
                    lintSize = menuSize.Capital
                    lintVowel = menuVowel.Eta
                Case 73
                    lintSize = menuSize.Capital
                    lintVowel = menuVowel.Iota
                Case 74
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Omega
                    lintAdd = menuAdd.IotaOrTrema
                ' Code 74 is small omega with the flag, resolving to 1FF3 unless marks from later
                ' codes add an accent or breathing.
                Case 75
                    lstrChr = mchrGCL_KAPPA
                Case 76
                    lstrChr = mchrGCL_LAMDA
                Case 77
                    lstrChr = mchrGCL_MU
                Case 78
                    lstrChr = mchrGCL_NU
                Case 79
                    lintSize = menuSize.Capital
                    lintVowel = menuVowel.Omikron
                Case 80
                    lstrChr = mchrGCL_PI
                Case 81
                    lstrChr = mchrGCL_THETA
                Case 82
                    lintSize = menuSize.Capital
                    lintVowel = menuVowel.Rho
                Case 83
                    lstrChr = mchrGCL_SIGMA
                Case 84
                    lstrChr = mchrGCL_TAU
                Case 85
                    lintSize = menuSize.Capital
                    lintVowel = menuVowel.Upsilon
                Case 86
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Eta
                    lintAdd = menuAdd.IotaOrTrema
                Case 87
                    lintSize = menuSize.Capital
                    lintVowel = menuVowel.Omega
                Case 88
                    lstrChr = mchrGCL_XI
                Case 89
                    lstrChr = mchrGCL_PSI
                Case 90
                    lstrChr = mchrGCL_ZETA
                Case 91
                    lstrChr = lchr
                Case 92
                    lintAccent = menuAccent.Grav
                Case 93
                    lstrChr = lchr
                Case 94
                    lintAccent = menuAccent.Circ
                Case 95
                    lstrChr = lchr
                Case 96
                    lintSpiritus = menuSpiritus.Asper
                Case 97
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Alpha
                Case 98
                    lstrChr = mchrGSL_BETA
                Case 99
                    lstrChr = mchrGSL_CHI
                Case 100
                    lstrChr = mchrGSL_DELTA
                Case 101
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Epsilon
                Case 102
                    lstrChr = mchrGSL_PHI
                Case 103
                    lstrChr = mchrGSL_GAMMA
                Case 104
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Eta
                Case 105
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Iota
                Case 106
                    lstrChr = mchrGSL_FINAL_SIGMA
                Case 107
                    lstrChr = mchrGSL_KAPPA
                Case 108
                    lstrChr = mchrGSL_LAMDA
                Case 109
                    lstrChr = mchrGSL_MU
                Case 110
                    lstrChr = mchrGSL_NU
                Case 111
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Omikron
                Case 112
                    lstrChr = mchrGSL_PI
                Case 113
                    lstrChr = mchrGSL_THETA
                Case 114
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Rho
                Case 115
                    lstrChr = mchrGSL_SIGMA
                Case 116
                    lstrChr = mchrGSL_TAU
                Case 117
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Upsilon
                Case 118
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Alpha
                    lintAdd = menuAdd.IotaOrTrema
                Case 119
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Omega
                Case 120
                    lstrChr = mchrGSL_XI
                Case 121
                    lstrChr = mchrGSL_PSI
                Case 122
                    lstrChr = mchrGSL_ZETA
                Case 123 To 127
                    lstrChr = lchr
                Case 129
                    Call UnexpectedCase("")
                Case 141
                    ' From here on, high codes are mostly precomposed small vowels. Key parts a
                    ' code does not set keep whatever mark codes read before it left there. For
                    ' example, code 163 alone is alpha with Akut, giving 1F71.
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Iota
                    lintAccent = menuAccent.Circ
                    lintSpiritus = menuSpiritus.Lenis
                Case 143
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Iota
                    lintAccent = menuAccent.Akut
                    lintAdd = menuAdd.IotaOrTrema
                Case 144
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Iota
                    lintAccent = menuAccent.Grav
                    lintAdd = menuAdd.IotaOrTrema
                Case 157
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Epsilon
                    lintAccent = menuAccent.Grav
                Case 160
                    lintAccent = menuAccent.Grav
                    lintAdd = menuAdd.IotaOrTrema
                Case 161
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Alpha
                    lintSpiritus = menuSpiritus.Asper
                Case 162
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Alpha
                    lintSpiritus = menuSpiritus.Lenis
                Case 163
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Alpha
                    lintAccent = menuAccent.Akut
                Case 164
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Alpha
                    lintAccent = menuAccent.Akut
                    lintSpiritus = menuSpiritus.Asper
                Case 165
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Alpha
                    lintAccent = menuAccent.Akut
                    lintSpiritus = menuSpiritus.Lenis
                Case 166
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Alpha
                    lintAccent = menuAccent.Grav
                Case 167
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Alpha
                    lintAccent = menuAccent.Grav
                    lintSpiritus = menuSpiritus.Asper
                Case 168
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Alpha
                    lintAccent = menuAccent.Grav
                    lintSpiritus = menuSpiritus.Lenis
                Case 169
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Alpha
                    lintAccent = menuAccent.Circ
                Case 170
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Alpha
                    lintAccent = menuAccent.Circ
                    lintSpiritus = menuSpiritus.Asper
                Case 171
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Alpha
                    lintAccent = menuAccent.Circ
                    lintSpiritus = menuSpiritus.Lenis
                Case 172
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Alpha
                    lintSpiritus = menuSpiritus.Asper
                    lintAdd = menuAdd.IotaOrTrema
                Case 173
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Alpha
                    lintSpiritus = menuSpiritus.Lenis
                    lintAdd = menuAdd.IotaOrTrema
                Case 174
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Alpha
                    lintAccent = menuAccent.Akut
                    lintAdd = menuAdd.IotaOrTrema
                Case 175
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Alpha
                    lintAccent = menuAccent.Akut
                    lintSpiritus = menuSpiritus.Asper
                    lintAdd = menuAdd.IotaOrTrema
                Case 176
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Alpha
                    lintAccent = menuAccent.Akut
                    lintSpiritus = menuSpiritus.Lenis
                    lintAdd = menuAdd.IotaOrTrema
                Case 177
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Alpha
                    lintAccent = menuAccent.Grav
                    lintAdd = menuAdd.IotaOrTrema
                Case 178
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Alpha
                    lintAccent = menuAccent.Grav
                    lintSpiritus = menuSpiritus.Asper
                    lintAdd = menuAdd.IotaOrTrema
                Case 179
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Alpha
                    lintAccent = menuAccent.Grav
                    lintSpiritus = menuSpiritus.Lenis
                    lintAdd = menuAdd.IotaOrTrema
                Case 180
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Alpha
                    lintAccent = menuAccent.Circ
                    lintAdd = menuAdd.IotaOrTrema
                Case 181
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Alpha
                    lintAccent = menuAccent.Circ
                    lintSpiritus = menuSpiritus.Asper
                    lintAdd = menuAdd.IotaOrTrema
                Case 182
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Alpha
                    lintAccent = menuAccent.Circ
                    lintSpiritus = menuSpiritus.Lenis
                    lintAdd = menuAdd.IotaOrTrema
                Case 183
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Rho
                    lintSpiritus = menuSpiritus.Asper
                Case 184
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Rho
                    lintSpiritus = menuSpiritus.Lenis
                Case 185
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Eta
                    lintSpiritus = menuSpiritus.Asper
                Case 186
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Eta
                    lintSpiritus = menuSpiritus.Lenis
                Case 187
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Eta
                    lintAccent = menuAccent.Akut
                Case 188
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Eta
                    lintAccent = menuAccent.Akut
                    lintSpiritus = menuSpiritus.Asper
                Case 189
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Eta
                    lintAccent = menuAccent.Akut
                    lintSpiritus = menuSpiritus.Lenis
                Case 190
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Eta
                    lintAccent = menuAccent.Grav
                Case 191
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Eta
                    lintAccent = menuAccent.Grav
                    lintSpiritus = menuSpiritus.Asper
                Case 192
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Eta
                    lintAccent = menuAccent.Grav
                    lintSpiritus = menuSpiritus.Lenis
                Case 193
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Eta
                    lintAccent = menuAccent.Circ
                Case 194
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Eta
                    lintAccent = menuAccent.Circ
                    lintSpiritus = menuSpiritus.Asper
                Case 195
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Eta
                    lintAccent = menuAccent.Circ
                    lintSpiritus = menuSpiritus.Lenis
                Case 196
                    ' Code 196 sets only the flag, like code 64.
                    lintAdd = menuAdd.IotaOrTrema
                Case 197
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Eta
                    lintSpiritus = menuSpiritus.Asper
                    lintAdd = menuAdd.IotaOrTrema
                Case 198
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Eta
                    lintSpiritus = menuSpiritus.Lenis
                    lintAdd = menuAdd.IotaOrTrema
                Case 199
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Eta
                    lintAccent = menuAccent.Akut
                    lintAdd = menuAdd.IotaOrTrema
                Case 200
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Eta
                    lintAccent = menuAccent.Akut
                    lintSpiritus = menuSpiritus.Asper
                    lintAdd = menuAdd.IotaOrTrema
                Case 201
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Eta
                    lintAccent = menuAccent.Akut
                    lintSpiritus = menuSpiritus.Lenis
                    lintAdd = menuAdd.IotaOrTrema
                Case 202
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Eta
                    lintAccent = menuAccent.Grav
                    lintAdd = menuAdd.IotaOrTrema
                Case 203
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Eta
                    lintAccent = menuAccent.Grav
                    lintSpiritus = menuSpiritus.Asper
                    lintAdd = menuAdd.IotaOrTrema
                Case 204
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Eta
                    lintAccent = menuAccent.Grav
                    lintSpiritus = menuSpiritus.Lenis
                    lintAdd = menuAdd.IotaOrTrema
                Case 205
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Eta
                    lintAccent = menuAccent.Circ
                    lintAdd = menuAdd.IotaOrTrema
                Case 206
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Eta
                    lintAccent = menuAccent.Circ
                    lintSpiritus = menuSpiritus.Asper
                    lintAdd = menuAdd.IotaOrTrema
                Case 207
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Eta
                    lintAccent = menuAccent.Circ
                    lintSpiritus = menuSpiritus.Lenis
                    lintAdd = menuAdd.IotaOrTrema
                Case 208
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Omikron
                    lintSpiritus = menuSpiritus.Asper
                Case 209
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Omikron
                    lintSpiritus = menuSpiritus.Lenis
                Case 210
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Omikron
                    lintAccent = menuAccent.Akut
                Case 211
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Omikron
                    lintAccent = menuAccent.Akut
                    lintSpiritus = menuSpiritus.Asper
                Case 212
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Omikron
                    lintAccent = menuAccent.Akut
                    lintSpiritus = menuSpiritus.Lenis
                Case 213
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Omikron
                    lintAccent = menuAccent.Grav
                Case 214
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Omikron
                    lintAccent = menuAccent.Grav
                    lintSpiritus = menuSpiritus.Asper
                Case 215
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Omikron
                    lintAccent = menuAccent.Grav
                    lintSpiritus = menuSpiritus.Lenis
                Case 216
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Upsilon
                    lintSpiritus = menuSpiritus.Asper
                Case 217
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Upsilon
                    lintSpiritus = menuSpiritus.Lenis
                Case 218
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Upsilon
                    lintAccent = menuAccent.Akut
                Case 219
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Upsilon
                    lintAccent = menuAccent.Akut
                    lintSpiritus = menuSpiritus.Asper
                Case 220
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Upsilon
                    lintAccent = menuAccent.Akut
                    lintSpiritus = menuSpiritus.Lenis
                Case 221
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Upsilon
                    lintAccent = menuAccent.Grav
                Case 222
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Upsilon
                    lintAccent = menuAccent.Grav
                    lintSpiritus = menuSpiritus.Asper
                Case 223
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Upsilon
                    lintAccent = menuAccent.Grav
                    lintSpiritus = menuSpiritus.Lenis
                Case 224
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Upsilon
                    lintAccent = menuAccent.Circ
                Case 225
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Upsilon
                    lintAccent = menuAccent.Circ
                    lintSpiritus = menuSpiritus.Asper
                Case 226
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Upsilon
                    lintAccent = menuAccent.Circ
                    lintSpiritus = menuSpiritus.Lenis
                Case 227
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Upsilon
                    lintAdd = menuAdd.IotaOrTrema
                Case 228
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Upsilon
                    lintSpiritus = menuSpiritus.Asper
                    lintAdd = menuAdd.IotaOrTrema
                Case 229
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Upsilon
                    lintSpiritus = menuSpiritus.Lenis
                    lintAdd = menuAdd.IotaOrTrema
                Case 230
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Omega
                    lintSpiritus = menuSpiritus.Asper
                Case 231
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Omega
                    lintSpiritus = menuSpiritus.Lenis
                Case 232
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Omega
                    lintAccent = menuAccent.Akut
                Case 233
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Omega
                    lintAccent = menuAccent.Akut
                    lintSpiritus = menuSpiritus.Asper
                Case 234
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Omega
                    lintAccent = menuAccent.Akut
                    lintSpiritus = menuSpiritus.Lenis
                Case 235
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Omega
                    lintAccent = menuAccent.Grav
                Case 236
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Omega
                    lintAccent = menuAccent.Grav
                    lintSpiritus = menuSpiritus.Asper
                Case 237
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Omega
                    lintAccent = menuAccent.Grav
                    lintSpiritus = menuSpiritus.Lenis
                Case 238
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Omega
                    lintAccent = menuAccent.Circ
                Case 239
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Omega
                    lintAccent = menuAccent.Circ
                    lintSpiritus = menuSpiritus.Asper
                Case 240
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Omega
                    lintAccent = menuAccent.Circ
                    lintSpiritus = menuSpiritus.Lenis
                Case 241
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Omega
                    lintSpiritus = menuSpiritus.Asper
                    lintAdd = menuAdd.IotaOrTrema
                Case 242
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Omega
                    lintSpiritus = menuSpiritus.Lenis
                    lintAdd = menuAdd.IotaOrTrema
                Case 243
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Omega
                    lintAccent = menuAccent.Akut
                    lintAdd = menuAdd.IotaOrTrema
                Case 244
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Omega
                    lintAccent = menuAccent.Akut
                    lintSpiritus = menuSpiritus.Asper
                    lintAdd = menuAdd.IotaOrTrema
                Case 245
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Omega
                    lintAccent = menuAccent.Akut
                    lintSpiritus = menuSpiritus.Lenis
                    lintAdd = menuAdd.IotaOrTrema
                Case 246
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Omega
                    lintAccent = menuAccent.Grav
                    lintAdd = menuAdd.IotaOrTrema
                Case 247
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Omega
                    lintAccent = menuAccent.Grav
                    lintSpiritus = menuSpiritus.Asper
                    lintAdd = menuAdd.IotaOrTrema
                Case 248
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Omega
                    lintAccent = menuAccent.Grav
                    lintSpiritus = menuSpiritus.Lenis
                    lintAdd = menuAdd.IotaOrTrema
                Case 249
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Omega
                    lintAccent = menuAccent.Circ
                    lintAdd = menuAdd.IotaOrTrema
                Case 250
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Omega
                    lintAccent = menuAccent.Circ
                    lintSpiritus = menuSpiritus.Asper
                    lintAdd = menuAdd.IotaOrTrema
                Case 251
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Omega
                    lintAccent = menuAccent.Circ
                    lintSpiritus = menuSpiritus.Lenis
                    lintAdd = menuAdd.IotaOrTrema
                Case 252
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Epsilon
                    lintAccent = menuAccent.Circ
                Case 253
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Omikron
                    lintAccent = menuAccent.Circ
                Case 254
                    Call UnexpectedCase("")
                Case 255
                    Call UnexpectedCase("")
                ' Code points above 255 are also precomposed vowels or mark combinations in this
                ' table.
                Case 338
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Iota
                    lintAccent = menuAccent.Circ
                    lintSpiritus = menuSpiritus.Asper
                Case 339
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Epsilon
                    lintAccent = menuAccent.Akut
                    lintSpiritus = menuSpiritus.Lenis
                Case 352
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Iota
                    lintAccent = menuAccent.Grav
                    lintSpiritus = menuSpiritus.Lenis
                Case 353
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Epsilon
                    lintAccent = menuAccent.Akut
                Case 376
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Epsilon
                    lintAccent = menuAccent.Grav
                    lintSpiritus = menuSpiritus.Lenis
                Case 381
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Iota
                    lintAdd = menuAdd.IotaOrTrema
                Case 382
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Epsilon
                    lintAccent = menuAccent.Grav
                    lintSpiritus = menuSpiritus.Asper
                Case 402
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Iota
                    lintSpiritus = menuSpiritus.Asper
                Case 710
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Iota
                    lintAccent = menuAccent.Grav
                Case 732
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Epsilon
                    lintSpiritus = menuSpiritus.Asper
                ' These mark-only codes combine with the next code read.
                Case 8211
                    lintAccent = menuAccent.Grav
                    lintSpiritus = menuSpiritus.Lenis
                Case 8212
                    lintAccent = menuAccent.Akut
                    lintAdd = menuAdd.IotaOrTrema
                Case 8216
                    lintAccent = menuAccent.Circ
                    lintSpiritus = menuSpiritus.Asper
                Case 8217
                    lintAccent = menuAccent.Circ
                    lintSpiritus = menuSpiritus.Lenis
                Case 8218
                    lstrChr = lchr
                Case 8220
                    lintAccent = menuAccent.Akut
                    lintSpiritus = menuSpiritus.Asper
                Case 8221
                    lintAccent = menuAccent.Akut
                    lintSpiritus = menuSpiritus.Lenis
                Case 8222
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Iota
                    lintSpiritus = menuSpiritus.Lenis
                Case 8224
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Iota
                    lintAccent = menuAccent.Akut
                    lintSpiritus = menuSpiritus.Asper
                Case 8225
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Iota
                    lintAccent = menuAccent.Akut
                    lintSpiritus = menuSpiritus.Lenis
                Case 8226
                    lintAccent = menuAccent.Grav
                    lintSpiritus = menuSpiritus.Asper
                Case 8230
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Iota
                    lintAccent = menuAccent.Akut
                Case 8240
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Iota
                    lintAccent = menuAccent.Grav
                    lintSpiritus = menuSpiritus.Asper
                Case 8249
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Iota
                    lintAccent = menuAccent.Circ
                Case 8250
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Epsilon
                    lintAccent = menuAccent.Akut
                    lintSpiritus = menuSpiritus.Asper
                Case 8364
                    lstrChr = lchr
                Case 8482
                    lintSize = menuSize.Small
                    lintVowel = menuVowel.Epsilon
                    lintSpiritus = menuSpiritus.Lenis
                Case Else
                    Call UnexpectedCase("")
                    lstrChr = lchr
            End Select

            ' Look-back for capitals, absorbing every preceding mark code as in UnicodeOfSGreek.
            If lintSize = menuSize.Capital And lintVowel <> menuVowel.None And lintVowel <> menuVowel.Rho And lintPos > 0 Then
                If lintAccent <> menuAccent.None Or lintSpiritus <> menuSpiritus.None Then
                    Call UnexpectedCase("")
                End If
                Do While lintPos > 0
                    lintPos -= 1
                    Select Case AscW(vstrText.Chars(lintPos))
                        Case 39
                            lintSpiritus = menuSpiritus.Lenis
                        Case 47
                            lintAccent = menuAccent.Akut
                        Case 92
                            lintAccent = menuAccent.Grav
                        Case 94
                            lintAccent = menuAccent.Circ
                        Case 96
                            lintSpiritus = menuSpiritus.Asper
                        ' Code 160 sets both an accent and the flag in one code.
                        Case 160
                            lintAccent = menuAccent.Grav
                            lintAdd = menuAdd.IotaOrTrema
                        Case Else
                            lintPos += 1 'Falls das Zeichen nicht unterdrückt werden soll
                            Exit Do
                    End Select
                Loop
            End If

            lblnAppended = False
            If lintVowel <> menuVowel.None Then
                sbText.Append(GreekVowel(lintSize, lintVowel, lintAccent, lintSpiritus, lintAdd))
                lblnAppended = True
            ElseIf Not String.IsNullOrEmpty(lstrChr) Then
                If lintAccent <> menuAccent.None Or lintSpiritus <> menuSpiritus.None Or lintAdd <> menuAdd.None Then
                    Dim lchrSign As Char = GreekVowel(menuSize.Small, menuVowel.None, lintAccent, lintSpiritus, lintAdd)
                    If lchrSign <> Nothing Then sbText.Append(lchrSign)
                End If
                sbText.Append(lstrChr)
                lblnAppended = True
            End If
            If lblnAppended Then
                lstrChr = ""
                lintSize = menuSize.Small
                lintVowel = menuVowel.None
                lintAccent = menuAccent.None
                lintSpiritus = menuSpiritus.None
                lintAdd = menuAdd.None
            End If
        Loop

        ' State left after the loop comes from mark codes at the very start of the text, which had
        ' no letter before them. They are not written.
        If lintAccent <> menuAccent.None Or lintSpiritus <> menuSpiritus.None Or lintAdd <> menuAdd.None Then
            Call UnexpectedCase("")
        End If

        UnicodeOfGreek = StrReverse(sbText.ToString)
    End Function

    ''' <summary>
    ''' Returns True as soon as one UTF-16 unit lies in 0370..03FF or 1F00..1FFF, with inclusive
    ''' bounds. An empty string, or text without such units, gives False.
    ''' </summary>
    Friend Shared Function ContainsUnicodeGreek(ByVal vstrText As String) As Boolean
        '##Ziel   prüfen, ob ein Text griechische Buchstaben enthält

        Dim lblnContainsUnicodeGreek As Boolean
        Dim lchr As Char
        Dim lintChr As Integer

        lblnContainsUnicodeGreek = False
        For Each lchr In vstrText
            lintChr = AscW(lchr)
            ' AndAlso short-circuits, and the first hit ends the scan.
            If lintChr >= &H370 AndAlso lintChr <= &H3FF Then
                lblnContainsUnicodeGreek = True
                Exit For
            ElseIf lintChr >= &H1F00 AndAlso lintChr <= &H1FFF Then
                lblnContainsUnicodeGreek = True
                Exit For
            End If
        Next lchr

        ContainsUnicodeGreek = lblnContainsUnicodeGreek

    End Function

    ''' <summary>
    ''' Replaces each Greek vowel registered in the constructor by its bare letter of the same case,
    ''' using the two simplification tables. Consonants, signs from SetSign and all other characters
    ''' are copied as they are.
    ''' </summary>
    Friend Shared Function NoGreekAccents(ByVal vstrText As String) As String
        ' rechnet alle griechischen Zeichen ohne Akzent um

        Dim lchr, lchrSimple As Char
        Dim lsb As New StringBuilder
        Dim lintChr As Integer

        For Each lchr In vstrText
            ' ChrW(0) means "no replacement". It is reset for each character so an earlier hit
            ' cannot carry over.
            lchrSimple = ChrW(0)
            lintChr = AscW(lchr)
            ' For example, 1F0C is stored at index &H0C of the 1F00 table as capital alpha 0391,
            ' so it is written as that letter.
            If lintChr >= &H370 And lintChr <= &H3FF Then
                lchrSimple = mchrGreekSimple_H0370(lintChr - &H370)
            ElseIf lintChr >= &H1F00 And lintChr <= &H1FFF Then
                lchrSimple = mchrGreekSimple_H1F00(lintChr - &H1F00)
            End If
            ' Positions in the tables that were never registered also hold ChrW(0), so those
            ' characters land in this branch unchanged.
            If lchrSimple = ChrW(0) Then
                lsb.Append(lchr)
            Else
                lsb.Append(lchrSimple)
            End If
        Next lchr

        NoGreekAccents = lsb.ToString

    End Function

    ''' <summary>
    ''' Lists the Greek letters a mode selects, each preceded by vstrSeparator, so a non-empty
    ''' result starts with the separator. Accents are removed first. Characters the mode does not
    ''' select, including spaces and punctuation, are left out entirely.
    ''' </summary>
    Friend Shared Function SpellUnicodeGreek(ByVal vstrText As String, ByVal veintSpellMode As clsGrammarInfos.menuSpellMode, Optional ByVal vstrSeparator As String = " ") As String
        '##Ziel   Buchstaben des Unicodetextes einzeln ausgeben

        If String.IsNullOrEmpty(vstrText) Then
            SpellUnicodeGreek = ""
            Exit Function
        End If

        Dim lint As Integer
        Dim lsb As New StringBuilder
        Dim lchr As Char
        Dim lblnApply As Boolean

        ' Stripping first lets accented vowels such as 1F21 match the bare-letter cases below.
        vstrText = NoGreekAccents(vstrText)

        For lint = 0 To vstrText.Length - 1
            lchr = vstrText.Chars(lint)
            lblnApply = False
            ' For example, text that becomes ηλιος after stripping, in OnlyConfusable mode with
            ' the default separator, gives a space, η, a space, ο.
            Select Case veintSpellMode
                Case clsGrammarInfos.menuSpellMode.OnlyConfusable
                    Select Case lchr
                        ' These are pairs that are easily confused: epsilon and eta, theta and tau
                        ' (including the theta symbol), and omicron and omega.
                        Case "Ε"c, "Η"c, "ε"c, "η"c
                            lblnApply = True
                        Case "Θ"c, "Τ"c, "θ"c, "τ"c, "ϑ"c
                            lblnApply = True
                        Case "Ο"c, "Ω"c, "ο"c, "ω"c
                            lblnApply = True
                    End Select
                Case clsGrammarInfos.menuSpellMode.AllLetters
                    Select Case lchr
                        ' The ranges work by code point: Α..Ω is 0391..03A9 and α..ω is
                        ' 03B1..03C9, which includes final sigma 03C2.
                        Case "Α"c To "Ω"c
                            lblnApply = True
                        Case "α"c To "ω"c
                            lblnApply = True
                        ' The theta symbol lies outside both ranges and is added here. Archaic
                        ' letters and the lunate sigma are not added.
                        Case "ϑ"c
                            lblnApply = True
                    End Select
                ' Calls UnexpectedCase and selects nothing, so this mode, like an unknown one,
                ' returns an empty string.
                Case clsGrammarInfos.menuSpellMode.AllLettersAndAccents
                    Call UnexpectedCase("")
                Case Else
                    Call UnexpectedCase("")
            End Select
            ' The separator is placed before each letter, never after the last one.
            If lblnApply Then
                lsb.Append(vstrSeparator)
                lsb.Append(lchr)
            End If
        Next lint

        SpellUnicodeGreek = lsb.ToString
    End Function


    ''' <summary>
    ''' Lists the Hebrew letters a mode selects, each preceded by vstrSeparator. Points are not
    ''' stripped, so vowel points and accents are simply never selected. A dagesh is carried along
    ''' only when it directly follows bet, kaf or pe.
    ''' </summary>
    Friend Shared Function SpellUnicodeHebrew(ByVal vstrText As String, ByVal veintSpellMode As clsGrammarInfos.menuSpellMode, Optional ByVal vstrSeparator As String = " ") As String
        '##Ziel   Buchstaben des Unicodetextes einzeln ausgeben

        If String.IsNullOrEmpty(vstrText) Then
            SpellUnicodeHebrew = ""
            Exit Function
        End If

        Dim lint As Integer
        Dim lsb As New StringBuilder
        Dim lchr As Char
        Dim lblnApply As Boolean
        Dim lblnDagesh As Boolean

        For lint = 0 To vstrText.Length - 1
            lchr = vstrText.Chars(lint)
            lblnApply = False
            lblnDagesh = False
            ' The dagesh is looked for only in the very next unit. If a vowel point stands between
            ' the letter and the dagesh, it is not seen and the letter counts as plain.
            Select Case lchr
                Case "ב"c, "ך"c, "כ"c, "ף"c, "פ"c
                    ' The check lint + 1 < Length keeps the look-ahead inside the string at the
                    ' last character.
                    If lint + 1 < vstrText.Length AndAlso vstrText.Chars(lint + 1) = "ּ"c Then
                        lblnDagesh = True
                    End If
            End Select
            Select Case veintSpellMode
                Case clsGrammarInfos.menuSpellMode.OnlyConfusable
                    Select Case lchr
                        Case "א"c, "ע"c
                            lblnApply = True
                        ' Bet with dagesh is not spelled in this mode, because only the plain form
                        ' counts as confusable. Kaf and final kaf are spelled either way and keep
                        ' their dagesh when present.
                        Case "ב"c    'Dagesh beachten
                            lblnApply = Not lblnDagesh
                        Case "ו"c
                            lblnApply = True
                        Case "ח"c, "ך"c, "כ"c
                            lblnApply = True
                        Case "ז"c, "ס"c, "ש"c
                            lblnApply = True
                        Case "ט"c, "ת"c
                            lblnApply = True
                        Case "ק"c
                            lblnApply = True
                    End Select
                Case clsGrammarInfos.menuSpellMode.AllLetters
                    Select Case lchr
                        ' Alef to tav covers 05D0..05EA, final forms included. The Yiddish
                        ' ligatures after tav are not spelled.
                        Case "א"c To "ת"c
                            lblnApply = True
                    End Select
                Case clsGrammarInfos.menuSpellMode.AllLettersAndAccents
                    Call UnexpectedCase("")
                Case Else
                    Call UnexpectedCase("")
            End Select
            ' For example, bet, dagesh, alef in AllLetters mode gives separator, bet, dagesh,
            ' separator, alef. The dagesh unit is not selected when the loop reaches it on its
            ' own.
            If lblnApply Then
                lsb.Append(vstrSeparator)
                lsb.Append(lchr)
                If lblnDagesh Then
                    lsb.Append("ּ"c)
                End If
            End If
        Next lint

        SpellUnicodeHebrew = lsb.ToString
    End Function


End Class
