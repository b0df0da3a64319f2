' Holds the program's catalogue of languages as a 1-based array of clsLangInfo entries, filled
' either from the built-in table in SetPrefs or from a file by Load, and written out again by
' Save. Lookups by ISO code and by any known language name go through two sorted indexes that are
' rebuilt lazily: every Add or Load marks them stale, and the next LangInfo call sorts again
' before it bisects. A third ordering, by display name, feeds the combo-box fill in LangNamesToCbo
' and is reused until the sort language or the catalogue changes. The many small accessors resolve
' one entry by name or code and return one of its properties, or a neutral default when nothing
' matches. SetUserLangCurrentNames has to run after the catalogue is filled, because each of its
' updates looks an entry up by code.
Option Explicit On
Option Strict On

Imports System.IO
Imports Vokabeltrainer.modMain

Friend Class clsLangInfos

    ''' <summary>
    ''' The German special letters as one shared string. Because it is Friend, other code can read
    ''' it through the class.
    ''' </summary>
    Friend Const mstrSPECIAL_CHAR_GERMAN As String = "äöüß"

    ''' <summary>
    ''' Entry storage in insertion order, which is SetPrefs order or file order. Valid entries sit
    ''' in slots 1..mintNLangInfo and slot 0 is never filled. The array is never reordered; the
    ''' sorted views live in the separate index arrays below.
    ''' </summary>
    Dim mLangInfo() As clsLangInfo
    ''' <summary>
    ''' Number of valid entries and the only bound every loop and lookup respects. Slots above it
    ''' can still hold old objects after Clear or after loading a shorter file, but nothing reaches
    ''' them.
    ''' </summary>
    Dim mintNLangInfo As Integer
    ''' <summary>
    ''' Upper bound of mLangInfo, which is not the same as the entry count. Add keeps 20 spare slots
    ''' above the count. Load sizes it exactly to the file's count, and only when the file needs
    ''' more room than the array already has.
    ''' </summary>
    Dim mintMLangInfo As Integer

    ''' <summary>
    ''' Index permutation for ISO lookups: positions 1..N hold indexes into mLangInfo in ascending
    ''' ISO-code order, as LangInfo(clsISOLang) expects when it bisects over it.
    ''' </summary>
    Dim mintSortISO() As Integer
    ''' <summary>
    ''' False whenever entries were added or loaded since mintSortISO was last sorted. The ISO
    ''' lookup checks it and re-sorts first.
    ''' </summary>
    Dim mblnSortISOIsValid As Boolean

    ''' <summary>
    ''' Index permutation ordered by each entry's name in some display language, built by
    ''' LangNamesToCbo so that entries can be added to a combo box in alphabetical order.
    ''' </summary>
    Dim mintSortCurrent() As Integer
    ''' <summary>
    ''' Sort language that mintSortCurrent was last built for. Add and Load set it to Nothing, which
    ''' forces the next LangNamesToCbo call to sort again.
    ''' </summary>
    Dim mSortCurrentISOLang As clsISOLang

    ''' <summary>
    ''' Flat array of every name object of every entry, in slots 1..count, sorted by lowercase name
    ''' so that LangInfo(String) can bisect it. Slot 0 stays empty.
    ''' </summary>
    Dim mSortName() As clsLangInfoName
    ''' <summary>
    ''' False after any Add, Load or SetUserLangCurrentNames. The name lookup rebuilds and re-sorts
    ''' mSortName before it uses it.
    ''' </summary>
    Dim mblnSortNameIsValid As Boolean

    ''' <summary>
    ''' Language last passed to SetUserLangCurrentNames. It is Friend, so other code can read which
    ''' language the current names belong to.
    ''' </summary>
    Friend mCurrentISOLang As clsISOLang

    ''' <summary>
    ''' Empties the catalogue logically by resetting the count. The array and its capacity are kept,
    ''' so the following Add calls overwrite the old slots from 1 upward instead of reallocating.
    ''' </summary>
    Friend Sub Clear()

        mintNLangInfo = 0
        mblnSortISOIsValid = False
    End Sub

    ''' <summary>
    ''' Rebuilds the built-in catalogue from scratch. Arguments are positional: code, second code,
    ''' culture name, character-set number, English names, then optional German, French, Italian,
    ''' Spanish, native and other names, special characters, required font size, HAPI language, and
    ''' two AutoRigPuz strings. Empty commas skip an optional slot and leave its default in place. A
    ''' negative character-set number is turned into 0 by Add.
    ''' </summary>
    Friend Sub SetPrefs()

        Dim This As clsLangInfos = Me

        This.Clear()

        ' Entries are grouped by type only for readability. The ISO and name indexes sort
        ' independently of this order, so a new entry can go into any group as long as the wrapper
        ' it calls carries the intended type.
        Call This.AddAncient("ave", "ave", "ae", -1, "Avestan", "Avestisch/Awestisch", "avestique")
        Call This.AddAncient("chu", "chu", "cu", -1, "Church Slavic/Old Slavonic/Church Slavonic/Old Bulgarian/Old Church Slavonic", "Kirchenslawisch", "slavon d'église/vieux slave/slavon liturgique/vieux bulgare")
        ' Worked argument mapping: after the French "latin", three empty slots leave Italian,
        ' Spanish and native empty. "latino/latín" then lands in the other-names slot (11th), the
        ' accented-letter string in special characters (12th), and after two more skipped slots
        ' the long pair list in the 15th slot, which is AutoRigPuzReplace.
        Call This.AddAncient("lat", "lat", "la", 0, "Latin", "Latein/Lateinisch", "latin", , , , "latino/latín", "æÆāēīōūăĕĭŏŭ", , , "æae, āa, ēe, īi, ōo, ūu, ăa, ĕe, ĭi, ŏo, ŭu, ÆAe, ĀA, ĒE, ĪI, ŌO, ŪU, ĂA, ĔE, ĬI, ŎO, ŬU")
        Call This.AddAncient("pli", "pli", "pi", -1, "Pali", "Pali", "pali")
        Call This.AddAncient("san", "san", "sa", 0, "Sanskrit", "Sanskrit", "Sanscrit", "Sanscrito", "Sánscrito", "संस्कृत", , , clsLangInfo.menuReqFontSize.Large)
        Call This.AddConstructed("epo", "epo", "eo", 0, "Esperanto", "Esperanto", "espéranto", , , , , "ĉĝĥĵŝŭĈĜĤĴŜŬ")
        Call This.AddConstructed("ido", "ido", "io", -1, "Ido", "", "ido")
        Call This.AddConstructed("ile", "ile", "ie", -1, "Interlingue", "Interlingue", "interlingue")
        Call This.AddConstructed("ina", "ina", "ia", -1, "Interlingua/International Auxiliary Language Association", "Interlingua/IALA", "interlingua/langue auxiliaire internationale")
        Call This.AddConstructed("vol", "vol", "vo", -1, "Volapük", "Volapük", "volapük")

        Call This.AddLiving("aar", "aar", "aa", -1, "Afar", "Danakil-Sprache", "afar")
        Call This.AddLiving("abk", "abk", "ab", -1, "Abkhazian", "Abchasisch/Apsua", "abkhaze")
        Call This.AddLiving("afr", "afr", "af", 0, "Afrikaans", "Afrikaans", "Afrikaans", "Afrikaans", "Afrikaans", "Afrikaans", , "ëËïÏ")
        Call This.AddLiving("aka", "aka", "ak", -1, "Akan", "Volta-Comoe-Sprachen/Akan-Sprachen", "akan")
        Call This.AddLiving("amh", "amh", "am", 0, "Amharic", "Amharisch", "amharique")
        Call This.AddLiving("ara", "ara", "ar", 178, "Arabic", "Arabisch", "Arabe", "Arabo", "Árabe", "العربية", , , clsLangInfo.menuReqFontSize.XLarge)
        Call This.AddLiving("arg", "arg", "an", -1, "Aragonese", "Aragonesisch", "aragonais/Aragonés")
        Call This.AddLiving("asm", "asm", "as", 0, "Assamese", "Assamesisch/Asamiya", "assamais")
        Call This.AddLiving("ava", "ava", "av", -1, "Avaric", "Awarisch/Avarisch", "avar")
        Call This.AddLiving("aym", "aym", "ay", -1, "Aymara", "Aymara-Sprache", "aymara")
        Call This.AddLiving("aze", "aze", "az", 162, "Azerbaijani/Azeri", "Aserbaidschanisch/Azerbajdzanisch", "Azéri", "Azero", "Azerí", "Azərbaycan" & ChrW(&HAD) & "ılı")
        Call This.AddLiving("bak", "bak", "ba", 204, "Bashkir", "Baschkirisch", "bachkir")
        Call This.AddLiving("bam", "bam", "bm", -1, "Bambara", "Bambara-Sprache", "bambara")
        Call This.AddLiving("bel", "bel", "be", 204, "Belarusian", "Belarussisch/Weißrussisch", "Biélorusse", "Bielorusso", "Bielorruso", "Беларускі", , , clsLangInfo.menuReqFontSize.Large)
        Call This.AddLiving("ben", "ben", "bn", 0, "Bengali", "Bengali", "bengali")
        Call This.AddLiving("bis", "bis", "bi", -1, "Bislama", "Beach-la-mar", "bichlamar")
        Call This.AddLiving("bod", "bod", "bo", 0, "Tibetan", "Tibetisch", "tibétain")
        Call This.AddLiving("bos", "bos", "bs", 204, "Bosnian", "Bosnisch", "bosniaque", , , "bosanski")
        Call This.AddLiving("bre", "bre", "br", 0, "Breton", "Bretonisch", "breton", , , "brezhoneg")
        Call This.AddLiving("bul", "bul", "bg", 204, "Bulgarian", "Bulgarisch", "Bulgare", "Bulgaro", "Búlgaro", "български", , , clsLangInfo.menuReqFontSize.Large)
        Call This.AddLiving("cat", "cat", "ca", 0, "Catalan/Valencian", "Katalanisch", "catalan/valencien", "Catalano", "Catalán", "català", , "çÇëËïÏ")
        Call This.AddLiving("ces", "ces", "cs", 238, "Czech", "Tschechisch", "Tchèque", "Ceco", "Checo", "čeština", , "čďěňřšťůžČĎĚŇŘŠŤŮŽ")
        Call This.AddLiving("cha", "cha", "ch", -1, "Chamorro", "Chamorro-Sprache", "chamorro")
        Call This.AddLiving("che", "che", "ce", -1, "Chechen", "Tschetschenisch", "tchétchène")
        Call This.AddLiving("chv", "chv", "cv", -1, "Chuvash", "Tschuwaschisch", "tchouvache")
        Call This.AddLiving("cor", "cor", "kw", -1, "Cornish", "Kornisch", "cornique")
        Call This.AddLiving("cos", "cos", "co", 0, "Corsican", "Korsisch", "corse", , , "Corsu")
        Call This.AddLiving("cre", "cre", "cr", -1, "Cree", "Cree-Sprache", "cree")
        Call This.AddLiving("cym", "cym", "cy", 0, "Welsh", "Walisisch", "gallois", , , "Cymraeg")
        Call This.AddLiving("dan", "dan", "da", 0, "Danish", "Dänisch", "Danois", "Danese", "Danés", "dansk", , "åÅæÆøØ")
        ' Here the 14th slot receives clsHAPI.menuLang.GE, and the final string after one skipped
        ' slot is the 16th argument, so the article list ends up in AutoRigPuzPrefixes rather than
        ' AutoRigPuzReplace as it did for Latin.
        Call This.AddLiving("deu", "deu", "de", 0, "German", "Deutsch", "Allemand", "Tedesco", "Alemán", "Deutsch", , , , clsHAPI.menuLang.GE, , "der, die, der/die, das")
        Call This.AddLiving("div", "div", "dv", 0, "Divehi/Dhivehi/Maldivian", "Maledivisch/Dhivehi", "Dhivehi/maldivien", "Dhivehi", "Dhivehi", "ދިވެހިބަސް", , , clsLangInfo.menuReqFontSize.XLarge)
        Call This.AddLiving("dzo", "dzo", "dz", -1, "Dzongkha", "Dzongkha", "dzongkha")
        Call This.AddLiving("ell", "ell", "el", 161, "Greek/Modern Greek/Modern Greek (1453-)", "Griechisch/Neugriechisch", "Grec/grec moderne", "Greco", "Griego", "ελληνικά", , , clsLangInfo.menuReqFontSize.Large, , , "ο, η, το")
        Call This.AddLiving("eng", "eng", "en", 0, "English/British/British English", "Englisch/Britisch/Englisch (UK)/Englisch (GB)/Britisches Englisch", "Anglais", "Inglese", "Inglés", "English/British/British English", "ingiliz/ingilizce", , , clsHAPI.menuLang.UK, , "to")
        Call This.AddLiving("est", "est", "et", 186, "Estonian", "Estnisch", "Estonien", "Estone", "Estonio", "eesti")
        Call This.AddLiving("eus", "eus", "eu", 0, "Basque", "Baskisch/Euskara", "Basque", "Basco", "Vasco", "euskara")
        Call This.AddLiving("ewe", "ewe", "ee", -1, "Ewe", "Ewe-Sprache", "éwé")
        Call This.AddLiving("fao", "fao", "fo", 0, "Faroese/Faeroese", "Färöisch/Färingisch/Färöer/Faröer/Faröisch", "Féroïen", "Faroese", "Feroés", "føroyskt", , "æÆøØðÐýÝ")
        Call This.AddLiving("fas", "fas", "fa", 178, "Persian", "Farsi/Persisch", "Farsi/persan", "Farsi", "Persa", "فارسى", , , clsLangInfo.menuReqFontSize.XLarge)
        Call This.AddLiving("fij", "fij", "fj", -1, "Fijian", "Fidschi-Sprache", "fidjien")
        Call This.AddLiving("fin", "fin", "fi", 0, "Finnish", "Finnisch", "Finnois/Finlandais", "Finlandese", "Finlandés", "suomi")
        Call This.AddLiving("fra", "fra", "fr", 0, "French", "Französisch", "Français/Francais", "Francese", "Francés", "français/francais", "fransiz", "çÇëËïÏœŒ", , clsHAPI.menuLang.FR, , "le, la, le/la, l', les")
        Call This.AddLiving("fry", "fry", "fy", 0, "Western Frisian/Frisian", "Westfriesisch/Friesisch", "frison occidental", , , "Frysk", , "ëËïÏ")
        Call This.AddLiving("ful", "ful", "ff", -1, "Fulah", "Ful", "peul")
        Call This.AddLiving("gla", "gla", "gd", -1, "Gaelic/Scottish Gaelic", "Gälisch-Schottisch/Schottisch-Gälisch/Gälisch/Ersisch", "gaélique/gaélique écossais")
        Call This.AddLiving("gle", "gle", "ga", 0, "Irish", "Irisch", "irlandais", , , "Gaeilge")
        Call This.AddLiving("glg", "glg", "gl", 0, "Galician", "Galizisch/Galicisch", "Galicien", "Galiziano", "Gallego", "galego")
        Call This.AddLiving("glv", "glv", "gv", -1, "Manx", "Manx", "manx/mannois")
        Call This.AddLiving("grn", "grn", "gn", -1, "Guarani", "Guaraní-Sprache", "guarani")
        Call This.AddLiving("guj", "guj", "gu", 0, "Gujarati", "Gujarati/Gujarati-Sprache", "Gujarati", "Gujarati", "Gujarati", "ગુજરાતી", , , clsLangInfo.menuReqFontSize.Large)
        Call This.AddLiving("hat", "hat", "ht", -1, "Haitian/Haitian Creole", "Haitisch/Haitianisch", "haïtien/créole haïtien")
        Call This.AddLiving("hau", "hau", "ha", 0, "Hausa", "Haussa-Sprache/Haussa/Hausa", "haoussa")
        Call This.AddLiving("heb", "heb", "he", 177, "Hebrew/Modern Hebrew", "Hebräisch/Modernhebräisch/Modern-Hebräisch/Ivrit/Ivrith/Iwrit/Iwrith", "Hébreu", "Ebraico", "Hebreo", "עברית", "hébraïque", , clsLangInfo.menuReqFontSize.Large)
        Call This.AddLiving("her", "her", "hz", -1, "Herero", "Herero-Sprache", "herero")
        Call This.AddLiving("hin", "hin", "hi", 0, "Hindi", "Hindi", "Hindi", "Hindi", "Hindi", "हिंदी", , , clsLangInfo.menuReqFontSize.Large)
        Call This.AddLiving("hmo", "hmo", "ho", -1, "Hiri Motu", "Hiri-Motu", "hiri motu")
        Call This.AddLiving("hrv", "hrv", "hr", 238, "Croatian", "Kroatisch", "Croate", "Croato", "Croata", "hrvatski", , "čČćĆđĐšŠžŽ")
        Call This.AddLiving("hun", "hun", "hu", 238, "Hungarian", "Ungarisch", "Hongrois", "Ungherese", "Húngaro", "magyar", , "őŐűŰ")
        Call This.AddLiving("hye", "hye", "hy", 0, "Armenian", "Armenisch", "Arménien", "Armeno", "Armenio", "Հայերեն", , , clsLangInfo.menuReqFontSize.Large)
        Call This.AddLiving("ibo", "ibo", "ig", 0, "Igbo", "Ibo-Sprache", "igbo", , , "Igbo")
        Call This.AddLiving("iii", "iii", "ii", 0, "Sichuan Yi", "", "yi de Sichuan")
        Call This.AddLiving("iku", "iku", "iu", 0, "Inuktitut", "Inuktitut", "inuktitut")
        Call This.AddLiving("ind", "ind", "id", 0, "Indonesian", "Indonesisch", "Indonésien", "Indonesiano", "Indonesio", "Bahasa Indonesia")
        Call This.AddLiving("ipk", "ipk", "ik", -1, "Inupiaq", "Inupiaq", "inupiaq")
        Call This.AddLiving("isl", "isl", "is", 0, "Icelandic", "Isländisch", "Islandais", "Islandese", "Islandés", "íslenska", , "æÆðÐýÝþÞ")
        Call This.AddLiving("ita", "ita", "it", 0, "Italian", "Italienisch", "Italien", "Italiano", "Italiano", "italiano", "italyan/italyanca", , , clsHAPI.menuLang.IT, , "il, la, il/la, l', lo, i, le, gli")
        Call This.AddLiving("jav", "jav", "jv", -1, "Javanese", "Javanisch", "javanais")
        Call This.AddLiving("jpn", "jpn", "ja", 128, "Japanese", "Japanisch", "Japonais", "Giapponese", "Japonés", "日本語", "japonca/japonyali", , clsLangInfo.menuReqFontSize.XLarge)
        Call This.AddLiving("kal", "kal", "kl", 0, "Kalaallisut/Greenlandic", "Grönländisch", "groenlandais")
        Call This.AddLiving("kan", "kan", "kn", 0, "Kannada", "Kannada", "Kannada", "Kannada", "Kannada", "ಕನ್ನಡ", , , clsLangInfo.menuReqFontSize.Large)
        Call This.AddLiving("kas", "kas", "ks", -1, "Kashmiri", "Kaschmiri", "kashmiri")
        Call This.AddLiving("kat", "kat", "ka", 0, "Georgian", "Georgisch", "Géorgien", "Georgiano", "Georgiano", "ქართული", , , clsLangInfo.menuReqFontSize.Large)
        Call This.AddLiving("kau", "kau", "kr", -1, "Kanuri", "Kanuri-Sprache", "kanouri")
        Call This.AddLiving("kaz", "kaz", "kk", 204, "Kazakh", "Kasachisch", "Kazakh", "Kazaco", "Kazajo", "Қазащb", , , clsLangInfo.menuReqFontSize.Large)
        Call This.AddLiving("khm", "khm", "km", 0, "Central Khmer", "Kambodschanisch", "khmer central")
        Call This.AddLiving("kik", "kik", "ki", -1, "Kikuyu/Gikuyu", "Kikuyu-Sprache", "kikuyu")
        Call This.AddLiving("kin", "kin", "rw", 0, "Kinyarwanda", "Rwanda-Sprache", "rwanda", , , "Kinyarwanda")
        Call This.AddLiving("kir", "kir", "ky", 204, "Kyrgyz/Kirghiz", "Kirgisisch", "Kirghiz", "Kirghiso", "Kirguís", "Кыргыз", , , clsLangInfo.menuReqFontSize.Large)
        Call This.AddLiving("kom", "kom", "kv", -1, "Komi", "Komi-Sprachen", "kom")
        Call This.AddLiving("kon", "kon", "kg", -1, "Kongo", "Kongo", "kongo")
        Call This.AddLiving("kor", "kor", "ko", 129, "Korean", "Koreanisch", "Coréen", "Coreano", "Coreano", "한국어", , , clsLangInfo.menuReqFontSize.Large)
        Call This.AddLiving("kua", "kua", "kj", -1, "Kuanyama/Kwanyama", "Kwanyama", "kuanyama/kwanyama")
        Call This.AddLiving("kur", "kur", "ku", 162, "Kurdish", "Kurdisch", "kurde", , , , , "çÇşŞ")
        Call This.AddLiving("lao", "lao", "lo", 0, "Lao", "Laotisch", "lao")
        Call This.AddLiving("lav", "lav", "lv", 186, "Latvian", "Lettisch", "Letton", "Lettone", "Letón", "latviešu")
        Call This.AddLiving("lim", "lim", "li", -1, "Limburgan/Limburger/Limburgish", , "limbourgeois")
        Call This.AddLiving("lin", "lin", "ln", -1, "Lingala", "LiNgala", "lingala")
        Call This.AddLiving("lit", "lit", "lt", 186, "Lithuanian", "Litauisch", "Lituanien", "Lituano", "Lituano", "lietuvių")
        Call This.AddLiving("ltz", "ltz", "lb", 0, "Luxembourgish/Letzeburgesch", "Luxemburgisch/Letzeburgisch/Letzeburgesch/Letzebuergesch", "luxembourgeois", , , "Lëtzebuergesch")
        Call This.AddLiving("lub", "lub", "lu", -1, "Luba-Katanga", "Luba-Sprache", "luba-katanga")
        Call This.AddLiving("lug", "lug", "lg", -1, "Ganda", "Ganda-Sprache", "ganda")
        Call This.AddLiving("mah", "mah", "mh", -1, "Marshallese", "Marschallesisch", "marshall")
        Call This.AddLiving("mal", "mal", "ml", 0, "Malayalam", "Malayalam", "malayalam")
        Call This.AddLiving("mar", "mar", "mr", 0, "Marathi", "Marathi", "Marathi", "Marathi", "Marathi", "मराठी", , , clsLangInfo.menuReqFontSize.Large)
        Call This.AddLiving("mkd", "mkd", "mk", 204, "Macedonian", "Mazedonisch/Makedonisch", "Macédonien", "Macedone", "Macedonio", "македонски јазик")
        Call This.AddLiving("mlg", "mlg", "mg", -1, "Malagasy", , "malgache")
        Call This.AddLiving("mlt", "mlt", "mt", 0, "Maltese", "Maltesisch", "maltais", , , "Malti", , "ċĊġĠħĦżŻ")
        Call This.AddLiving("mol", "mol", "mo", -1, "Moldavian", "Moldauisch", "moldave")
        Call This.AddLiving("mon", "mon", "mn", 204, "Mongolian", "Mongolisch", "Mongol", "Mongolo", "Mongol", "Монгол хэл", , , clsLangInfo.menuReqFontSize.Large)
        Call This.AddLiving("mri", "mri", "mi", 0, "Maori", "Maori-Sprache", "maori", , , "Reo Māori", , "āĀēĒīĪōŌūŪ")
        Call This.AddLiving("msa", "msa", "ms", 0, "Malay/Malay (macrolanguage)", "Malaiisch/Malayisch", "Malais", "Malese", "Malayo", "Bahasa Malaysia")
        Call This.AddLiving("mya", "mya", "my", -1, "Burmese", "Birmanisch", "birman")
        Call This.AddLiving("nau", "nau", "na", -1, "Nauru", "Nauruanisch", "nauruan")
        Call This.AddLiving("nav", "nav", "nv", -1, "Navajo/Navaho", "Navajo-Sprache", "navaho")
        Call This.AddLiving("nbl", "nbl", "nr", -1, "South Ndebele/Ndebele, South", "Ndebele-Sprache (Süd)/Süd-Ndebele-Sprache", "ndébélé du Sud")
        Call This.AddLiving("nde", "nde", "nd", -1, "North Ndebele/Ndebele, North", "Ndebele-Sprache (Nord)/Nord-Ndebele-Sprache", "ndébélé du Nord")
        Call This.AddLiving("ndo", "ndo", "ng", -1, "Ndonga", "Ndonga", "ndonga")
        Call This.AddLiving("nep", "nep", "ne", 0, "Nepali", "Nepali", "népalais")
        Call This.AddLiving("nld", "nld", "nl", 0, "Dutch/Flemish", "Niederländisch/Holländisch", "néerlandais/flamand/hollandais", "Olandese", "Holandés", "Nederlands", "hollandali", "çÇëËïÏ")
        Call This.AddLiving("nno", "nno", "nn", 0, "Norwegian Nynorsk/Nynorsk, Norwegian", "Norwegisch, Nynorsk", "norvégien nynorsk/nynorsk, norvégien", "Norvegese, Nynorsk", "Noruego, Nynorsk", "norsk, nynorsk")
        Call This.AddLiving("nob", "nob", "nb", 0, "Bokmål, Norwegian/Norwegian Bokmål", "Norwegisch, Bokmål", "norvégien bokmål", "Norvegese, Bokmål", "Noruego, Bokmal", "norsk, bokmål")
        Call This.AddLiving("nor", "nor", "no", 0, "Norwegian", "Norwegisch", "Norvégien", "Norvegese", "Noruego", "norsk", "norveçli", "åÅæÆøØ")
        Call This.AddLiving("nya", "nya", "ny", -1, "Nyanja/Chichewa/Chewa", "Nyanja-Sprache", "chichewa/chewa/nyanja")
        Call This.AddLiving("oci", "oci", "oc", 0, "Occitan/Occitan (post 1500)/Provençal", "Okzitanisch", "occitan/provençal", , , "Occitan")
        Call This.AddLiving("oji", "oji", "oj", -1, "Ojibwa", "Ojibwa-Sprache", "ojibwa")
        Call This.AddLiving("ori", "ori", "or", 0, "Oriya", "Oriya-Sprache", "oriya")
        Call This.AddLiving("orm", "orm", "om", -1, "Oromo", "Galla-Sprache", "galla")
        Call This.AddLiving("oss", "oss", "os", -1, "Ossetian/Ossetic", "Ossetisch", "ossète")
        Call This.AddLiving("pan", "pan", "pa", 0, "Punjabi/Panjabi", "Punjabi/Pandschabi-Sprache", "Pendjabi", "Punjabi", "Punjabi", "ਪੰਜਾਬੀ", , , clsLangInfo.menuReqFontSize.Large)
        Call This.AddLiving("pol", "pol", "pl", 238, "Polish", "Polnisch", "Polonais", "Polacco", "Polaco", "polski", "polonyali", "ąĄćĆęĘłŁńŃśŚźŹżŻ")
        Call This.AddLiving("por", "por", "pt", 0, "Portuguese", "Portugiesisch", "Portugais", "Portoghese", "Portugués", "Português", "portekizli", "ãÃçÇõÕ")
        Call This.AddLiving("pus", "pus", "ps", 0, "Pushto", "Paschtu", "pachto")
        Call This.AddLiving("que", "que", "qu", -1, "Quechua", "Quechua-Sprache/Quechua/Ketschua", "quechua")
        Call This.AddLiving("roh", "roh", "rm", 0, "Romansh", "Rätoromanisch/Romantsch", "romanche", , , "Rumantsch")
        Call This.AddLiving("ron", "ron", "ro", 238, "Romanian", "Rumänisch", "Roumain", "Rumeno", "Rumano", , , "ăĂşŞţŢ")
        Call This.AddLiving("run", "run", "rn", -1, "Rundi", "Rundi-Sprache", "rundi")
        Call This.AddLiving("rus", "rus", "ru", 204, "Russian", "Russisch", "Russe", "Russo", "Ruso", "русский", "rusça", , clsLangInfo.menuReqFontSize.Large)
        Call This.AddLiving("sag", "sag", "sg", -1, "Sango", "Sango-Sprache", "sango")
        Call This.AddLiving("sin", "sin", "si", 0, "Sinhala/Sinhalese", "Singhalesisch", "singhalais")
        Call This.AddLiving("slk", "slk", "sk", 238, "Slovak", "Slowakisch", "Slovaque", "Slovacco", "Eslovaco", "slovenčina", , "čďľňřšťž")
        Call This.AddLiving("slv", "slv", "sl", 238, "Slovenian", "Slowenisch", "Slovène", "Sloveno", "Esloveno", "slovenski")
        Call This.AddLiving("sme", "sme", "se", 0, "Northern Sami", "Nord-Samisch/Samisch, Nord-", "sami du Nord", , , "davvisámegiella")
        Call This.AddLiving("smo", "smo", "sm", -1, "Samoan", "Samoanisch", "samoan")
        Call This.AddLiving("sna", "sna", "sn", -1, "Shona", "Schona-Sprache", "shona")
        Call This.AddLiving("snd", "snd", "sd", -1, "Sindhi", "Sindhi-Sprache", "sindhi")
        Call This.AddLiving("som", "som", "so", -1, "Somali", "Somali", "somali")
        Call This.AddLiving("sot", "sot", "st", -1, "Southern Sotho/Sotho, Southern", "Sotho-Sprache (Süd)/Süd-Sotho-Sprache", "sotho du Sud")
        Call This.AddLiving("spa", "spa", "es", 0, "Spanish", "Spanisch", "Espagnol", "Spagnolo", "Español", "español", "espanol", "ñÑ¡¿", , clsHAPI.menuLang.SP, , "el, la, el/la, los, las")
        Call This.AddLiving("sqi", "sqi", "sq", 238, "Albanian", "Albanisch", "Albanais", "Albanese", "Albanés", "shqipe", , "çÇëË")
        Call This.AddLiving("srd", "srd", "sc", -1, "Sardinian", "Sardisch", "sarde")
        Call This.AddLiving("srp", "srp", "sr", 204, "Serbian", "Serbisch", "serbe", , , "srpski")
        Call This.AddLiving("ssw", "ssw", "ss", -1, "Swati", "Swazi", "swati")
        Call This.AddLiving("sun", "sun", "su", -1, "Sundanese", "Sundanesisch", "soundanais")
        Call This.AddLiving("swa", "swa", "sw", 0, "Kiswahili/Swahili/Swahili (macrolanguage)", "Suaheli/Swahili", "Swahili", "Swahili", "Suajili", "Kiswahili")
        Call This.AddLiving("swe", "swe", "sv", 0, "Swedish", "Schwedisch", "Suédois", "Svedese", "Sueco", "svenska", , "åÅ")
        Call This.AddLiving("tah", "tah", "ty", 0, "Tahitian", "Tahitianisch/Tahitisch", "tahitien")
        Call This.AddLiving("tam", "tam", "ta", 0, "Tamil", "Tamil", "Tamoul", "Tamil", "Tamil", "தமிழ்", , , clsLangInfo.menuReqFontSize.Large)
        Call This.AddLiving("tat", "tat", "tt", 204, "Tatar", "Tatarisch", "Tatar", "Tartaro", "Tártaro", "Татар", , , clsLangInfo.menuReqFontSize.Large)
        Call This.AddLiving("tel", "tel", "te", 0, "Telugu", "Telugu/Telugu-Sprache", "Télougou", "Telugu", "Telugu", "తెలుగు", , , clsLangInfo.menuReqFontSize.XLarge)
        Call This.AddLiving("tgk", "tgk", "tg", 204, "Tajik", "Tadschikisch", "tadjik")
        Call This.AddLiving("tgl", "tgl", "tl", 0, "Tagalog", "Tagalog", "tagalog")
        Call This.AddLiving("tha", "tha", "th", 0, "Thai", "Thai/Thailändisch", "Thaï", "Thai", "Tailandés", "ไทย", , , clsLangInfo.menuReqFontSize.Large)
        Call This.AddLiving("tir", "tir", "ti", -1, "Tigrinya", "Tigrinja-Sprache", "tigrigna")
        Call This.AddLiving("ton", "ton", "to", -1, "Tonga (Tonga Islands)", "Tongaisch", "tongan (Îles Tonga)/tongan")
        Call This.AddLiving("tsn", "tsn", "tn", 0, "Tswana", "Tswana/Tswana-Sprache/Setswana", "tswana", , , "Setswana")
        Call This.AddLiving("tso", "tso", "ts", -1, "Tsonga", "Tsonga-Sprache", "tsonga")
        Call This.AddLiving("tuk", "tuk", "tk", 238, "Turkmen", "Turkmenisch", "turkmène")
        Call This.AddLiving("tur", "tur", "tr", 162, "Turkish", "Türkisch", "Turc", "Turco", "Turco", "Türkçe", , "çÇğĞıIiİöÖşŞüÜ")
        Call This.AddLiving("twi", "twi", "tw", -1, "Twi", "Akan-Sprache", "twi")
        Call This.AddLiving("uig", "uig", "ug", 178, "Uighur/Uyghur", "Uigurisch", "ouïgour")
        Call This.AddLiving("ukr", "ukr", "uk", 204, "Ukrainian", "Ukrainisch", "Ukrainien", "Ucraino", "Ucraniano", "україньска")
        Call This.AddLiving("urd", "urd", "ur", 178, "Urdu", "Urdu", "Ourdou", "Urdu", "Urdú", "اُردو", , , clsLangInfo.menuReqFontSize.Large)
        Call This.AddLiving("uzb", "uzb", "uz", 162, "Uzbek", "Usbekisch", "Ouzbek", "Uzbeco", "Uzbeko", "U'zbek")
        Call This.AddLiving("ven", "ven", "ve", -1, "Venda", "Venda-Sprache", "venda")
        Call This.AddLiving("vie", "vie", "vi", 0, "Vietnamese", "Vietnamesisch", "Vietnamien", "Vietnamita", "Vietnamita", "Tiếng Việt")
        Call This.AddLiving("wln", "wln", "wa", -1, "Walloon", "Wallonisch", "wallon")
        Call This.AddLiving("wol", "wol", "wo", 0, "Wolof", "Wolof/Wolof-Sprache/Wolof", "wolof", , , "Wolof")
        Call This.AddLiving("xho", "xho", "xh", 0, "Xhosa", "Xhosa/Xhosa-Sprache/isiXhosa", "xhosa", , , "isiXhosa")
        Call This.AddLiving("yid", "yid", "yi", -1, "Yiddish", "Jiddisch", "yiddish")
        Call This.AddLiving("yor", "yor", "yo", 0, "Yoruba", "Yoruba/Yoruba-Sprache", "yoruba", , , "Yoruba")
        Call This.AddLiving("zha", "zha", "za", -1, "Zhuang/Chuang", "Zhuang", "zhuang/chuang")
        Call This.AddLiving("zho", "zho", "zh", 134, "Chinese", "Chinesisch", "chinois", "cinese", "chino", , , "āēīōūǖáéíóúǘǎěǐǒǔǚàèìòùǜ", clsLangInfo.menuReqFontSize.XLarge)
        Call This.AddLiving("zul", "zul", "zu", 0, "Zulu", "Zulu", "zoulou", , , "isiZulu")
        ' This entry has an empty second code. It is still stored and looked up by the
        ' three-letter code passed first, which is the only code that reaches the clsLangInfo
        ' constructor.
        Call This.AddLiving("hbs", "", "sh", -1, "Serbo-Croatian", "Serbokroatisch/Serbo-Kroatisch")

        ' From here on the culture-name slot is empty. The Add path accepts that because it builds
        ' the clsISOLang only from the first argument.
        Call This.AddAncient("akk", "akk", "", -1, "Akkadian", "Akkadisch/Assyrisch-Babylonisch", "akkadien")
        Call This.AddAncient("arc", "arc", "", 177, "Aramaic/Official Aramaic/Official Aramaic (700-300 BCE)/Imperial Aramaic", "Aramäisch", "araméen", , , , , , clsLangInfo.menuReqFontSize.XLarge)
        Call This.AddAncient("egy", "egy", "", -1, "Egyptian (Ancient)", "Altägyptisch", "égyptien")
        Call This.AddAncient("elx", "elx", "", -1, "Elamite", "Elamitisch/Elamisch", "élamite")
        Call This.AddAncient("got", "got", "", -1, "Gothic", "Gotisch", "gothique")
        Call This.AddAncient("hit", "hit", "", -1, "Hittite", "Hethitisch", "hittite")
        Call This.AddAncient("phn", "phn", "", -1, "Phoenician", "Phönikisch/Phönizisch", "phénicien", , , , , , clsLangInfo.menuReqFontSize.Large)
        Call This.AddAncient("sux", "sux", "", -1, "Sumerian", "Sumerisch", "sumérien")
        Call This.AddAncient("uga", "uga", "", -1, "Ugaritic", "Ugaritisch", "ougaritique")

        Call This.AddConstructed("tlh", "tlh", "", -1, "Klingon/tlhIngan-Hol", "Klingonisch", "klingon")

        Call This.AddExtinct("cop", "cop", "", -1, "Coptic", "Koptisch", "copte")
        Call This.AddExtinct("sam", "sam", "", -1, "Samaritan Aramaic", "Samaritanisch/Samaritanisches Aramäisch", "samaritain")

        Call This.AddHistorical("ang", "ang", "", 0, "Old English/Old English (ca. 450-1100)", "Altenglisch/Alt-Englisch/Angelsächsisch", "anglo-saxon", , , , , "æÆðÐþÞ")
        Call This.AddHistorical("dum", "dum", "", -1, "Middle Dutch/Middle Dutch (ca. 1050-1350)", "Mittelniederländisch", "néerlandais moyen")
        Call This.AddHistorical("enm", "enm", "", -1, "Middle English/Middle English (1100-1500)", "Mittelenglisch", "anglais moyen")
        Call This.AddHistorical("frm", "frm", "", -1, "Middle French/Middle French (ca. 1400-1600)", "Mittelfranzösisch", "français moyen")
        Call This.AddHistorical("fro", "fro", "", -1, "Old French (842-ca. 1400)", "Altfranzösisch", "français ancien")
        Call This.AddHistorical("gmh", "gmh", "", -1, "Middle High German/Middle High German (ca. 1050-1500)", "Mittelhochdeutsch", "allemand, moyen haut")
        Call This.AddHistorical("goh", "goh", "", -1, "Old High German/Old High German (ca. 750-1050)", "Althochdeutsch", "allemand, vieux haut")
        Call This.AddHistorical("grc", "grc", "", 161, "Ancient Greek/Old Greek/Biblical Greek/Ancient Greek (to 1453)", "Altgriechisch/Alt-Griechisch/Bibelgriechisch/Bibel-Griechisch", "grec ancien", , , , , , clsLangInfo.menuReqFontSize.Large)
        Call This.AddHistorical("mga", "mga", "", -1, "Middle Irish/Middle Irish (900-1200)", "Mittelirisch", "irlandais moyen", , , "Meán-Ghaeilge")
        Call This.AddHistorical("ota", "ota", "", -1, "Ottoman Turkish/Ottoman Turkish (1500-1928)", "Osmanisch", "turc ottoman")
        Call This.AddHistorical("peo", "peo", "", -1, "Old Persian/Old Persian (ca. 600-400 B.C.)", "Altpersisch", "perse, vieux/vieux perse")
        Call This.AddHistorical("pro", "pro", "", -1, "Old Provençal/Old Provençal (to 1500)", "Altprovenzalisch", "provençal ancien")
        Call This.AddHistorical("sga", "sga", "", -1, "Old Irish/Old Irish (to 900)", "Altirisch", "irlandais ancien")
        Call This.AddHistorical("syc", "syc", "", -1, "Classical Syriac")

        Call This.AddLiving("ast", "ast", "", -1, "Asturian/Bable", , "asturien/bable")
        Call This.AddLiving("awa", "awa", "", -1, "Awadhi", "Awadhi/Avadhí", "awadhi")
        Call This.AddLiving("ban", "ban", "", -1, "Balinese", "Balinesisch", "balinais")
        Call This.AddLiving("bho", "bho", "", -1, "Bhojpuri", "Bhojpuri/Bajpuri", "bhojpuri")
        Call This.AddLiving("ceb", "ceb", "", -1, "Cebuano", "Cebuano/Sebuano/Zebuano", "cebuano")
        Call This.AddLiving("dsb", "dsb", "", -1, "Lower Sorbian", "Niedersorbisch", "bas-sorabe")
        Call This.AddLiving("fil", "fil", "", 0, "Filipino/Pilipino", "Filipino", "filipino/pilipino", , , "Filipino")
        Call This.AddLiving("frr", "frr", "", -1, "Northern Frisian", "Nordfriesisch", "frison septentrional")
        Call This.AddLiving("frs", "frs", "", -1, "Eastern Frisian", "Ostfriesisch", "frison oriental")
        Call This.AddLiving("fur", "fur", "", -1, "Friulian", "Friaulisch/Friulisch/Furlanisch", "frioulan")
        Call This.AddLiving("gsw", "gsw", "de-CH", 0, "Swiss German/Swiss/Alemannic", "Alemannisch/Westoberdeutsch/Deutsch (CH)/Schweizerdeutsch", "alémanique", , , "Schwyzerdütsch")
        Call This.AddLiving("haw", "haw", "", 0, "Hawaiian", "Hawaiisch", "hawaïen", , , , , "āĀēĒīĪōŌūŪ")
        Call This.AddLiving("hil", "hil", "", -1, "Hiligaynon", "Hiligaynon-Sprache", "hiligaynon")
        Call This.AddLiving("hsb", "hsb", "", -1, "Upper Sorbian", "Obersorbisch", "haut-sorabe")
        Call This.AddLiving("ilo", "ilo", "", -1, "Iloko", "Ilokano-Sprache", "ilocano")
        Call This.AddLiving("jpr", "jpr", "", -1, "Judeo-Persian", "Jüdisch-Persisch", "judéo-persan")
        Call This.AddLiving("jrb", "jrb", "", -1, "Judeo-Arabic", "Jüdisch-Arabisch", "judéo-arabe")
        Call This.AddLiving("kha", "kha", "", -1, "Khasi", "Khasi-Sprache", "khasi")
        Call This.AddLiving("kok", "kok", "", 0, "Konkani/Konkani (macrolanguage)", "Konkani", "Konkani", "Konkani", "Konkani")
        Call This.AddLiving("lad", "lad", "", -1, "Ladino", "Sephardisch/Judenspanisch", "judéo-espagnol")
        Call This.AddLiving("mad", "mad", "", -1, "Madurese", "Maduresisch", "madourais")
        Call This.AddLiving("mag", "mag", "", -1, "Magahi", "Khotta", "magahi")
        Call This.AddLiving("mai", "mai", "", -1, "Maithili", "Maithili", "maithili")
        Call This.AddLiving("min", "min", "", -1, "Minangkabau", "Minangkabau-Sprache", "minangkabau")
        Call This.AddLiving("moh", "moh", "", 0, "Mohawk", "Mohawk-Sprache/Mohawk", "mohawk", , , "Kanien'kéha")
        Call This.AddLiving("mwr", "mwr", "", -1, "Marwari", "Marwari", "marvari")
        Call This.AddLiving("nap", "nap", "", -1, "Neapolitan", , "napolitain")
        Call This.AddLiving("nds", "nds", "", 0, "Low German/Low Saxon/German, Low/Saxon, Low", "Niederdeutsch/Plattdeutsch", "bas allemand/bas saxon/allemand, bas/saxon, bas")
        Call This.AddLiving("pap", "pap", "", 0, "Papiamento", "Papiamento/Papiamentu", "papiamento", , , , , "ñÑ")
        Call This.AddLiving("scn", "scn", "", -1, "Sicilian", "Sizilianisch", "sicilien")
        Call This.AddLiving("sco", "sco", "", 0, "Scots/Scottish", "Schottisch", "écossais")
        Call This.AddLiving("sma", "sma", "", 0, "Southern Sami", "Süd-Samisch/Samisch, Süd-", "sami du Sud")
        Call This.AddLiving("smj", "smj", "", 0, "Lule Sami", "Lule-Samisch/Samisch, Lule-", "sami de Lule", , , "julevusámegiella")
        Call This.AddLiving("smn", "smn", "", 0, "Inari Sami", "Inari-Samisch/Samisch, Inari-", "sami d'Inari", , , "sämikielâ")
        Call This.AddLiving("sms", "sms", "", 0, "Skolt Sami", "Skolt-Samisch/Samisch, Skolt-", "sami skolt")
        Call This.AddLiving("srn", "srn", "", 0, "Sranan Tongo/Sranan", "Sranan Tongo", "sranan tongo")
        Call This.AddLiving("syr", "syr", "", 0, "Syriac", "Syrisch", "Syriaque", "Siriano", "Sirio")
        Call This.AddLiving("zza", "zza", "", -1, "Zaza/Dimili/Dimli/Kirdki/Kirmanjki/Zazaki", , "zaza/dimili/dimli/kirdki/kirmanjki/zazaki")

        ' These four special codes must stay in the table: LangNamesToCbo looks up "und", "zxx"
        ' and "mul" by code to place them at the top, and skips them in its main loop.
        Call This.AddSpecial("mis", "mis", "", -1, "Uncoded languages/Miscellaneous languages", "Verschiedene Sprachen", "langues diverses")
        Call This.AddSpecial("mul", "mul", "", -1, "Multiple languages", "Polyglott", "multilingue")
        Call This.AddSpecial("und", "und", "", -1, "Undetermined", "unbestimmt", "indéterminée")
        Call This.AddSpecial("zxx", "zxx", "", -1, "No linguistic content", , "pas de contenu linguistique")

        ' These entries carry only the three-letter code. Both the second code and the culture
        ' name are empty, and most name slots are left at their empty defaults.
        Call This.AddAncient("ett", "", "", -1, "Etruscan", "Etruskisch")
        Call This.AddAncient("htx", "", "", -1, "Middle Hittite", "Mittelhethitisch")
        Call This.AddAncient("lng", "", "", -1, "Langobardic", "Langobardisch")
        Call This.AddAncient("nei", "", "", -1, "Neo-Hittite", "Junghethitisch")
        Call This.AddAncient("oar", "", "", -1, "Old Aramaic/Old Aramaic (up to 700 BCE)", "Altaramäisch")
        Call This.AddAncient("obm", "", "", -1, "Moabite", "Moabitisch")
        Call This.AddAncient("oht", "", "", -1, "Old Hittite", "Althethitisch")
        Call This.AddAncient("xdm", "", "", -1, "Edomite", "Edomitisch")
        Call This.AddAncient("xga", "", "", -1, "Galatian", "Galatisch")
        Call This.AddAncient("xib", "", "", -1, "Iberian", "Iberisch")
        Call This.AddAncient("xlg", "", "", -1, "Ligurian (Ancient)", "Ligurisch")
        Call This.AddAncient("xpg", "", "", -1, "Phrygian", "Phrygisch")
        Call This.AddAncient("xpu", "", "", -1, "Punic", "Punisch")

        Call This.AddConstructed("eur", "", "", -1, "Europanto", "Europanto")
        Call This.AddConstructed("igs", "", "", -1, "Interglossa")
        Call This.AddConstructed("lfn", "", "", -1, "Lingua Franca Nova", "Lingua Franca Nova/LFN")

        Call This.AddExtinct("prg", "", "", -1, "Prussian")

        Call This.AddHistorical("gml", "", "", -1, "Middle Low German", "Mittelniederdeutsch")
        Call This.AddHistorical("hbo", "", "", 177, "Ancient Hebrew/Old Hebrew/Biblical Hebrew", "Althebräisch/Alt-Hebräisch/Bibelhebräisch/Bibel-Hebräisch", , , , , , , clsLangInfo.menuReqFontSize.XLarge)
        Call This.AddHistorical("jpa", "", "", -1, "Jewish Palestinian Aramaic", "Jüdisch-Palästinisches Aramäisch", , , , , , , clsLangInfo.menuReqFontSize.XLarge)
        Call This.AddHistorical("odt", "", "", -1, "Old Dutch", "Altniederländisch")
        Call This.AddHistorical("ofs", "", "", -1, "Old Frisian", "Altfriesisch")
        Call This.AddHistorical("oge", "", "", -1, "Old Georgian", "Altgeorgisch")
        Call This.AddHistorical("ohu", "", "", -1, "Old Hungarian")
        Call This.AddHistorical("ojp", "", "", -1, "Old Japanese", "Altjapanisch")
        Call This.AddHistorical("orv", "", "", -1, "Old Russian", "Altrussisch")
        Call This.AddHistorical("osp", "", "", -1, "Old Spanish", "Altspanisch")
        Call This.AddHistorical("osx", "", "", -1, "Old Saxon", "Altsächsisch/Altniederdeutsch")

        Call This.AddLiving("aao", "", "", -1, "Algerian Saharan Arabic")
        Call This.AddLiving("acm", "", "ar-IQ", -1, "Mesopotamian Arabic", "Irakisch-Arabisch")
        Call This.AddLiving("aeb", "", "ar-TN", -1, "Tunisian Arabic", "Tunesisch-Arabisch/Tunesisch")
        Call This.AddLiving("aec", "", "", -1, "Saidi Arabic")
        Call This.AddLiving("afb", "", "", -1, "Gulf Arabic", "Golf-Arabisch")
        Call This.AddLiving("aln", "", "", -1, "Gheg Albanian")
        Call This.AddLiving("apc", "", "", -1, "North Levantine Arabic", , , , , , , , clsLangInfo.menuReqFontSize.XLarge)
        Call This.AddLiving("apd", "", "", -1, "Sudanese Arabic", "Sudanesisch-Arabisch/Sudanesisch", , , , , , , clsLangInfo.menuReqFontSize.XLarge)
        Call This.AddLiving("arb", "", "", -1, "Standard Arabic", , , , , , , , clsLangInfo.menuReqFontSize.XLarge)
        Call This.AddLiving("arq", "", "ar-DZ", -1, "Algerian Arabic", "Algerisch-Arabisch/Algerisch", , , , , , , clsLangInfo.menuReqFontSize.XLarge)
        Call This.AddLiving("ary", "", "ar-MA", -1, "Moroccan Arabic", "Marokkanisch-Arabisch/Marokkanisch", , , , , , , clsLangInfo.menuReqFontSize.XLarge)
        Call This.AddLiving("arz", "", "ar-EG", -1, "Egyptian Arabic", "Ägyptisch-Arabisch/Ägyptisch", , , , , , , clsLangInfo.menuReqFontSize.XLarge)
        Call This.AddLiving("ayl", "", "ar-LY", -1, "Libyan Arabic", , , , , , , , clsLangInfo.menuReqFontSize.XLarge)
        Call This.AddLiving("azb", "", "", -1, "South Azerbaijani")
        Call This.AddLiving("bar", "", "", 0, "Bavarian", "Bairisch/Bayrisch/Bayerisch")
        Call This.AddLiving("bgc", "", "", -1, "Haryanvi")
        Call This.AddLiving("cjy", "", "", -1, "Jinyu Chinese", , , , , , , , clsLangInfo.menuReqFontSize.XLarge)
        Call This.AddLiving("cmn", "", "", -1, "Mandarin Chinese", "Mandarin", , , , , , , clsLangInfo.menuReqFontSize.XLarge)
        Call This.AddLiving("ctg", "", "", -1, "Chittagonian")
        Call This.AddLiving("dcc", "", "", -1, "Deccan")
        Call This.AddLiving("eml", "", "", -1, "Emiliano-Romagnolo")
        Call This.AddLiving("ext", "", "", -1, "Extremaduran")
        Call This.AddLiving("frc", "", "", -1, "Cajun French")
        Call This.AddLiving("frp", "", "", -1, "Franco-Provençal", "Provenzalisch")
        Call This.AddLiving("gan", "", "", -1, "Gan Chinese", , , , , , , , clsLangInfo.menuReqFontSize.XLarge)
        Call This.AddLiving("geh", "", "", -1, "Hutterite German")
        Call This.AddLiving("hak", "", "", -1, "Hakka Chinese", , , , , , , , clsLangInfo.menuReqFontSize.XLarge)
        Call This.AddLiving("hne", "", "", -1, "Chhattisgarhi")
        Call This.AddLiving("hsn", "", "", -1, "Xiang Chinese", , , , , , , , clsLangInfo.menuReqFontSize.XLarge)
        Call This.AddLiving("hwc", "", "", -1, "Hawai'i Creole English")
        Call This.AddLiving("jut", "", "", -1, "Jutish")
        Call This.AddLiving("ksh", "", "", -1, "Kölsch", "Kölsch")
        Call This.AddLiving("lij", "", "", -1, "Ligurian")
        Call This.AddLiving("lld", "", "", -1, "Ladin", "Ladinisch")
        Call This.AddLiving("lmo", "", "", 0, "Lombard", "Lombardisch")
        Call This.AddLiving("mnp", "", "", -1, "Min Bei Chinese")
        Call This.AddLiving("nan", "", "", -1, "Min Nan Chinese")
        Call This.AddLiving("pdc", "", "", -1, "Pennsylvania German", "Pennsylvania-Deutsch/Deitsch")
        Call This.AddLiving("pdt", "", "", -1, "Plautdietsch", "Plautdietsch")
        Call This.AddLiving("pes", "", "", -1, "Western Farsi")
        Call This.AddLiving("pfl", "", "", -1, "Pfaelzisch", "Pfälzisch/Pälzisch")
        Call This.AddLiving("pms", "", "", -1, "Piemontese", "Piemontesisch")
        Call This.AddLiving("pnb", "", "", -1, "Western Panjabi")
        Call This.AddLiving("pny", "", "", -1, "Pinyin")
        Call This.AddLiving("rmc", "", "", -1, "Carpathian Romani")
        Call This.AddLiving("rme", "", "", -1, "Angloromani")
        Call This.AddLiving("rmf", "", "", -1, "Kalo Finnish Romani")
        Call This.AddLiving("rml", "", "", -1, "Baltic Romani")
        Call This.AddLiving("rmn", "", "", -1, "Balkan Romani")
        Call This.AddLiving("rmo", "", "", -1, "Sinte Romani")
        Call This.AddLiving("rmy", "", "", -1, "Vlax Romani")
        Call This.AddLiving("skr", "", "", -1, "Seraiki")
        Call This.AddLiving("src", "", "", -1, "Logudorese Sardinian")
        Call This.AddLiving("stq", "", "", -1, "Saterfriesisch", "Saterfriesisch", , , , "Seeltersk")
        Call This.AddLiving("swg", "", "", 0, "Swabian", "Schwäbisch")
        Call This.AddLiving("swh", "", "", -1, "Swahili (individual language)")
        Call This.AddLiving("sxu", "", "", -1, "Upper Saxon", "Obersächsisch")
        Call This.AddLiving("szl", "", "", -1, "Silesian", "Schlesisch")
        Call This.AddLiving("tts", "", "", -1, "Northeastern Thai")
        Call This.AddLiving("uzn", "", "", -1, "Northern Uzbek")
        Call This.AddLiving("vec", "", "", -1, "Venetian", "Venetisch")
        Call This.AddLiving("vls", "", "", -1, "Vlaams", "Flämisch")
        Call This.AddLiving("vmf", "", "", -1, "Mainfränkisch", "Mainfränkisch")
        Call This.AddLiving("wep", "", "", -1, "Westphalien", "Westfälisch")
        Call This.AddLiving("wuu", "", "", -1, "Wu Chinese")
        Call This.AddLiving("ydd", "", "", -1, "Eastern Yiddish", , , , , , , , clsLangInfo.menuReqFontSize.Large)
        Call This.AddLiving("yec", "", "", -1, "Yeniche", "Jenisch")
        Call This.AddLiving("yih", "", "", -1, "Western Yiddish", "Westjiddisch", , , , , , , clsLangInfo.menuReqFontSize.Large)
        Call This.AddLiving("yua", "", "", 0, "Yucatán Maya")
        Call This.AddLiving("yue", "", "", -1, "Yue Chinese", , , , , , , , clsLangInfo.menuReqFontSize.XLarge)

        ' Leaves the ISO index marked stale. The first lookup after the table is built then sorts
        ' all entries once, instead of once for every Add.
        mblnSortISOIsValid = False
    End Sub

    ''' <summary>
    ''' One of five thin wrappers (Ancient, Constructed, Extinct, Historical, Living, Special — six
    ''' in all) that differ only in the menuType they pass to Add. They let the SetPrefs table leave
    ''' the trailing name, font and AutoRigPuz slots out. Defaults are empty strings, Normal font
    ''' size and HAPI language None.
    ''' </summary>
    Friend Sub AddAncient(ByVal vstrISO639_3 As String, _
    ByVal vstrISO639_2T As String, _
    ByVal vstrCultureName As String, _
    ByVal vshoCharSet As Short, _
    ByVal vstrLangListEnglish As String, _
    Optional ByVal vstrLangListGerman As String = "", _
    Optional ByVal vstrLangListFrench As String = "", _
    Optional ByVal vstrLangListItalian As String = "", _
    Optional ByVal vstrLangListSpanish As String = "", _
    Optional ByVal vstrLangListNative As String = "", _
    Optional ByVal vstrLangListOther As String = "", _
    Optional ByVal vstrSpecialChar As String = "", _
    Optional ByVal veintReqSize As clsLangInfo.menuReqFontSize = clsLangInfo.menuReqFontSize.Normal, _
    Optional ByVal veintHAPILang As clsHAPI.menuLang = clsHAPI.menuLang.None, _
    Optional ByVal vstrAutoRigPuzReplace As String = "", _
    Optional ByVal vstrAutoRigPuzPrefixes As String = "")
        Me.Add( _
            vstrISO639_3, vstrISO639_2T, vstrCultureName, vshoCharSet, _
            vstrLangListEnglish, vstrLangListGerman, vstrLangListFrench, _
            vstrLangListItalian, vstrLangListSpanish, vstrLangListNative, _
            vstrLangListOther, clsLangInfo.menuType.Ancient, vstrSpecialChar, _
            veintReqSize, veintHAPILang, vstrAutoRigPuzReplace, vstrAutoRigPuzPrefixes)
    End Sub

    ''' <summary>
    ''' Same forwarding as AddAncient, but entries are tagged Constructed.
    ''' </summary>
    Friend Sub AddConstructed(ByVal vstrISO639_3 As String, _
    ByVal vstrISO639_2T As String, _
    ByVal vstrCultureName As String, _
    ByVal vshoCharSet As Short, _
    ByVal vstrLangListEnglish As String, _
    Optional ByVal vstrLangListGerman As String = "", _
    Optional ByVal vstrLangListFrench As String = "", _
    Optional ByVal vstrLangListItalian As String = "", _
    Optional ByVal vstrLangListSpanish As String = "", _
    Optional ByVal vstrLangListNative As String = "", _
    Optional ByVal vstrLangListOther As String = "", _
    Optional ByVal vstrSpecialChar As String = "", _
    Optional ByVal veintReqSize As clsLangInfo.menuReqFontSize = clsLangInfo.menuReqFontSize.Normal, _
    Optional ByVal veintHAPILang As clsHAPI.menuLang = clsHAPI.menuLang.None, _
    Optional ByVal vstrAutoRigPuzReplace As String = "", _
    Optional ByVal vstrAutoRigPuzPrefixes As String = "")
        Me.Add( _
            vstrISO639_3, vstrISO639_2T, vstrCultureName, vshoCharSet, _
            vstrLangListEnglish, vstrLangListGerman, vstrLangListFrench, _
            vstrLangListItalian, vstrLangListSpanish, vstrLangListNative, _
            vstrLangListOther, clsLangInfo.menuType.Constructed, vstrSpecialChar, _
            veintReqSize, veintHAPILang, vstrAutoRigPuzReplace, vstrAutoRigPuzPrefixes)
    End Sub

    ''' <summary>
    ''' Same forwarding, tagged Extinct. IsAncientOrExtinctOrHistorical treats these like Ancient
    ''' and Historical entries.
    ''' </summary>
    Friend Sub AddExtinct(ByVal vstrISO639_3 As String, _
    ByVal vstrISO639_2T As String, _
    ByVal vstrCultureName As String, _
    ByVal vshoCharSet As Short, _
    ByVal vstrLangListEnglish As String, _
    Optional ByVal vstrLangListGerman As String = "", _
    Optional ByVal vstrLangListFrench As String = "", _
    Optional ByVal vstrLangListItalian As String = "", _
    Optional ByVal vstrLangListSpanish As String = "", _
    Optional ByVal vstrLangListNative As String = "", _
    Optional ByVal vstrLangListOther As String = "", _
    Optional ByVal vstrSpecialChar As String = "", _
    Optional ByVal veintReqSize As clsLangInfo.menuReqFontSize = clsLangInfo.menuReqFontSize.Normal, _
    Optional ByVal veintHAPILang As clsHAPI.menuLang = clsHAPI.menuLang.None, _
    Optional ByVal vstrAutoRigPuzReplace As String = "", _
    Optional ByVal vstrAutoRigPuzPrefixes As String = "")
        Me.Add( _
            vstrISO639_3, vstrISO639_2T, vstrCultureName, vshoCharSet, _
            vstrLangListEnglish, vstrLangListGerman, vstrLangListFrench, _
            vstrLangListItalian, vstrLangListSpanish, vstrLangListNative, _
            vstrLangListOther, clsLangInfo.menuType.Extinct, vstrSpecialChar, _
            veintReqSize, veintHAPILang, vstrAutoRigPuzReplace, vstrAutoRigPuzPrefixes)
    End Sub

    ''' <summary>
    ''' Same forwarding, tagged Historical.
    ''' </summary>
    Friend Sub AddHistorical(ByVal vstrISO639_3 As String, _
    ByVal vstrISO639_2T As String, _
    ByVal vstrCultureName As String, _
    ByVal vshoCharSet As Short, _
    ByVal vstrLangListEnglish As String, _
    Optional ByVal vstrLangListGerman As String = "", _
    Optional ByVal vstrLangListFrench As String = "", _
    Optional ByVal vstrLangListItalian As String = "", _
    Optional ByVal vstrLangListSpanish As String = "", _
    Optional ByVal vstrLangListNative As String = "", _
    Optional ByVal vstrLangListOther As String = "", _
    Optional ByVal vstrSpecialChar As String = "", _
    Optional ByVal veintReqSize As clsLangInfo.menuReqFontSize = clsLangInfo.menuReqFontSize.Normal, _
    Optional ByVal veintHAPILang As clsHAPI.menuLang = clsHAPI.menuLang.None, _
    Optional ByVal vstrAutoRigPuzReplace As String = "", _
    Optional ByVal vstrAutoRigPuzPrefixes As String = "")
        Me.Add( _
            vstrISO639_3, vstrISO639_2T, vstrCultureName, vshoCharSet, _
            vstrLangListEnglish, vstrLangListGerman, vstrLangListFrench, _
            vstrLangListItalian, vstrLangListSpanish, vstrLangListNative, _
            vstrLangListOther, clsLangInfo.menuType.Historical, vstrSpecialChar, _
            veintReqSize, veintHAPILang, vstrAutoRigPuzReplace, vstrAutoRigPuzPrefixes)
    End Sub

    ''' <summary>
    ''' Same forwarding, tagged Living. This is the wrapper most SetPrefs rows use.
    ''' </summary>
    Friend Sub AddLiving(ByVal vstrISO639_3 As String, _
    ByVal vstrISO639_2T As String, _
    ByVal vstrCultureName As String, _
    ByVal vshoCharSet As Short, _
    ByVal vstrLangListEnglish As String, _
    Optional ByVal vstrLangListGerman As String = "", _
    Optional ByVal vstrLangListFrench As String = "", _
    Optional ByVal vstrLangListItalian As String = "", _
    Optional ByVal vstrLangListSpanish As String = "", _
    Optional ByVal vstrLangListNative As String = "", _
    Optional ByVal vstrLangListOther As String = "", _
    Optional ByVal vstrSpecialChar As String = "", _
    Optional ByVal veintReqSize As clsLangInfo.menuReqFontSize = clsLangInfo.menuReqFontSize.Normal, _
    Optional ByVal veintHAPILang As clsHAPI.menuLang = clsHAPI.menuLang.None, _
    Optional ByVal vstrAutoRigPuzReplace As String = "", _
    Optional ByVal vstrAutoRigPuzPrefixes As String = "")
        Me.Add( _
            vstrISO639_3, vstrISO639_2T, vstrCultureName, vshoCharSet, _
            vstrLangListEnglish, vstrLangListGerman, vstrLangListFrench, _
            vstrLangListItalian, vstrLangListSpanish, vstrLangListNative, _
            vstrLangListOther, clsLangInfo.menuType.Living, vstrSpecialChar, _
            veintReqSize, veintHAPILang, vstrAutoRigPuzReplace, vstrAutoRigPuzPrefixes)
    End Sub

    ''' <summary>
    ''' Same forwarding, tagged Special. It is used for the code-only pseudo-languages that
    ''' LangNamesToCbo handles separately.
    ''' </summary>
    Friend Sub AddSpecial(ByVal vstrISO639_3 As String, _
    ByVal vstrISO639_2T As String, _
    ByVal vstrCultureName As String, _
    ByVal vshoCharSet As Short, _
    ByVal vstrLangListEnglish As String, _
    Optional ByVal vstrLangListGerman As String = "", _
    Optional ByVal vstrLangListFrench As String = "", _
    Optional ByVal vstrLangListItalian As String = "", _
    Optional ByVal vstrLangListSpanish As String = "", _
    Optional ByVal vstrLangListNative As String = "", _
    Optional ByVal vstrLangListOther As String = "", _
    Optional ByVal vstrSpecialChar As String = "", _
    Optional ByVal veintReqSize As clsLangInfo.menuReqFontSize = clsLangInfo.menuReqFontSize.Normal, _
    Optional ByVal veintHAPILang As clsHAPI.menuLang = clsHAPI.menuLang.None, _
    Optional ByVal vstrAutoRigPuzReplace As String = "", _
    Optional ByVal vstrAutoRigPuzPrefixes As String = "")
        Me.Add( _
            vstrISO639_3, vstrISO639_2T, vstrCultureName, vshoCharSet, _
            vstrLangListEnglish, vstrLangListGerman, vstrLangListFrench, _
            vstrLangListItalian, vstrLangListSpanish, vstrLangListNative, _
            vstrLangListOther, clsLangInfo.menuType.Special, vstrSpecialChar, _
            veintReqSize, veintHAPILang, vstrAutoRigPuzReplace, vstrAutoRigPuzPrefixes)
    End Sub

    ''' <summary>
    ''' Appends one entry at slot mintNLangInfo+1. It derives the Asian and bidirectional flags from
    ''' the character-set number, invalidates every cached ordering, grows the array when needed,
    ''' and constructs the clsLangInfo. All parameters are required here; the optional defaults live
    ''' in the typed wrappers.
    ''' </summary>
    Friend Sub Add(ByVal vstrISO639_3 As String, _
    ByVal vstrISO639_2T As String, _
    ByVal vstrCultureName As String, _
    ByVal vshoCharSet As Short, _
    ByVal vstrLangListEnglish As String, _
    ByVal vstrLangListGerman As String, _
    ByVal vstrLangListFrench As String, _
    ByVal vstrLangListItalian As String, _
    ByVal vstrLangListSpanish As String, _
    ByVal vstrLangListNative As String, _
    ByVal vstrLangListOther As String, _
    ByVal veintType As clsLangInfo.menuType, _
    ByVal vstrSpecialChar As String, _
    ByVal veintReqFontSize As clsLangInfo.menuReqFontSize, _
    ByVal veintHAPILang As clsHAPI.menuLang, _
    ByVal vstrAutoRigPuzReplace As String, _
    ByVal vstrAutoRigPuzPrefixes As String)

        Dim vblnAsianLang As Boolean
        Dim vblnBidirectional As Boolean

        ' Negative numbers, used throughout SetPrefs as -1, are stored as 0. For example, the
        ' "ave" row passes -1 and its entry gets character set 0, which is also what CharSet
        ' returns for an unknown language.
        If (vshoCharSet < 0) Then vshoCharSet = 0
        ' Only the four listed values mark an entry as Asian. Every other value, including the
        ' clamped 0, leaves the flag False.
        Select Case vshoCharSet
            Case 128, 129, 134, 136
                vblnAsianLang = True
            Case Else
                vblnAsianLang = False
        End Select

        Select Case vshoCharSet
            Case 177, 178
                vblnBidirectional = True
                'Arabic (Unicode 0600..06FF) & Hebrew (Unicode 0590..05FF)
            Case Else
                vblnBidirectional = False
        End Select

        ' Any insert makes both lookup indexes stale; the next LangInfo call rebuilds them.
        ' The current-language pick-list order is reset as well.
        mblnSortISOIsValid = False
        mblnSortNameIsValid = False
        mSortCurrentISOLang = Nothing

        ' The count is raised before the store, so the new entry goes into slot mintNLangInfo and
        ' slot 0 is never used.
        mintNLangInfo = mintNLangInfo + 1

        ' Growth with 20 spare slots: the first Add on an empty object raises the count to 1,
        ' exceeds capacity 0, and sets capacity to 21 (slots 0..21). Adds 2 through 21 then fit,
        ' and the 22nd grows the array to 42. Preserve keeps the entries already stored.
        If mintNLangInfo > mintMLangInfo Then
            mintMLangInfo = mintNLangInfo + 20
            ReDim Preserve mLangInfo(mintMLangInfo)
        End If

        ' Only the first code is wrapped into the entry's clsISOLang. The derived flags, the type,
        ' the clamped character set and all name, font, HAPI and AutoRigPuz values are handed to
        ' the entry unchanged.
        mLangInfo(mintNLangInfo) = New clsLangInfo(New clsISOLang(vstrISO639_3), vblnAsianLang, vblnBidirectional, veintType, vshoCharSet, vstrSpecialChar, vstrLangListEnglish, vstrLangListGerman, vstrLangListFrench, vstrLangListItalian, vstrLangListSpanish, vstrLangListNative, vstrLangListOther, veintHAPILang, veintReqFontSize, vstrAutoRigPuzReplace, vstrAutoRigPuzPrefixes)
    End Sub

    ''' <summary>
    ''' Gives the listed entries their names in the current user language. The catalogue has to be
    ''' filled first, because each SetCur resolves its code through the ISO index; an entry that
    ''' cannot be found triggers UnexpectedCase and is left unchanged.
    ''' </summary>
    Friend Sub SetUserLangCurrentNames(ByVal vCurrentISOLang As clsISOLang)

        mCurrentISOLang = vCurrentISOLang
        ' The name index is built from whatever names the entries hold when it is rebuilt. It is
        ' marked stale here so the next name lookup picks up the state after these updates.
        mblnSortNameIsValid = False

        ' Order of the calls does not matter, since each one finds its entry by code. The first
        ' call triggers the lazy ISO sort if it is still pending. A code listed twice is simply
        ' updated twice, and the later value stays.
        With Me
            Call .SetCur("afr", Ty("Afrikaans§07506§"))
            Call .SetCur("ara", Ty("Arabisch§07507§"))
            Call .SetCur("aze", Ty("Aserbaidschanisch§07508§"))
            Call .SetCur("bel", Ty("Belarussisch§07509§"))
            Call .SetCur("ben", Ty("Bengali§07510§"))
            Call .SetCur("bos", Ty("Bosnisch§07511§"))
            Call .SetCur("bul", Ty("Bulgarisch§07512§"))
            Call .SetCur("cat", Ty("Katalanisch§07513§"))
            Call .SetCur("ces", Ty("Tschechisch§07514§"))
            Call .SetCur("cym", Ty("Walisisch§07515§"))
            Call .SetCur("dan", Ty("Dänisch§07516§"))
            Call .SetCur("deu", Ty("Deutsch§07517§"))
            Call .SetCur("div", Ty("Maledivisch§07518§"))
            Call .SetCur("ell", Ty("Griechisch§07519§"))
            Call .SetCur("eng", Ty("Englisch§07520§"))
            Call .SetCur("est", Ty("Estnisch§07521§"))
            Call .SetCur("eus", Ty("Baskisch§07522§"))
            Call .SetCur("fao", Ty("Färöisch§07523§"))
            Call .SetCur("fas", Ty("Farsi§07524§"))
            Call .SetCur("fin", Ty("Finnisch§07525§"))
            Call .SetCur("fra", Ty("Französisch§07526§"))
            Call .SetCur("glg", Ty("Galizisch§07527§"))
            Call .SetCur("guj", Ty("Gujarati§07528§"))
            Call .SetCur("heb", Ty("Hebräisch§07529§"))
            Call .SetCur("hin", Ty("Hindi§07530§"))
            Call .SetCur("hrv", Ty("Kroatisch§07531§"))
            Call .SetCur("hun", Ty("Ungarisch§07532§"))
            Call .SetCur("hye", Ty("Armenisch§07533§"))
            Call .SetCur("ind", Ty("Indonesisch§07534§"))
            Call .SetCur("isl", Ty("Isländisch§07535§"))
            Call .SetCur("ita", Ty("Italienisch§07536§"))
            Call .SetCur("jpn", Ty("Japanisch§07537§"))
            Call .SetCur("kan", Ty("Kannada§07538§"))
            Call .SetCur("kat", Ty("Georgisch§07539§"))
            Call .SetCur("kaz", Ty("Kasachisch§07540§"))
            Call .SetCur("kir", Ty("Kirgisisch§07541§"))
            Call .SetCur("kok", Ty("Konkani§07542§"))
            Call .SetCur("kor", Ty("Koreanisch§07543§"))
            Call .SetCur("lav", Ty("Lettisch§07544§"))
            Call .SetCur("lit", Ty("Litauisch§07545§"))
            Call .SetCur("mal", Ty("Malayalam§07546§"))
            Call .SetCur("mar", Ty("Marathi§07547§"))
            Call .SetCur("mkd", Ty("Mazedonisch§07548§"))
            Call .SetCur("mlt", Ty("Maltesisch§07549§"))
            Call .SetCur("mon", Ty("Mongolisch§07550§"))
            Call .SetCur("mri", Ty("Maori§07551§"))
            Call .SetCur("msa", Ty("Malaiisch§07552§"))
            Call .SetCur("nld", Ty("Niederländisch§07553§"))
            Call .SetCur("nor", Ty("Norwegisch§07554§"))
            Call .SetCur("pan", Ty("Punjabi§07555§"))
            Call .SetCur("pol", Ty("Polnisch§07556§"))
            Call .SetCur("por", Ty("Portugiesisch§07557§"))
            Call .SetCur("que", Ty("Quechua§07558§"))
            Call .SetCur("ron", Ty("Rumänisch§07559§"))
            Call .SetCur("rus", Ty("Russisch§07560§"))
            Call .SetCur("san", Ty("Sanskrit§07561§"))
            Call .SetCur("slk", Ty("Slowakisch§07562§"))
            Call .SetCur("slv", Ty("Slowenisch§07563§"))
            Call .SetCur("sma", Ty("Samisch, Süd-§07564§"))
            Call .SetCur("sme", Ty("Samisch, Nord-§07565§"))
            Call .SetCur("smj", Ty("Samisch, Lule-§07566§"))
            Call .SetCur("smn", Ty("Samisch, Inari-§07567§"))
            Call .SetCur("sms", Ty("Samisch, Skolt-§07568§"))
            Call .SetCur("spa", Ty("Spanisch§07569§"))
            Call .SetCur("sqi", Ty("Albanisch§07570§"))
            Call .SetCur("srp", Ty("Serbisch§07571§"))
            Call .SetCur("swa", Ty("Suaheli§07572§"))
            Call .SetCur("swe", Ty("Schwedisch§07573§"))
            Call .SetCur("syr", Ty("Syrisch§07574§"))
            Call .SetCur("tam", Ty("Tamil§07575§"))
            Call .SetCur("tat", Ty("Tatarisch§07576§"))
            Call .SetCur("tel", Ty("Telugu§07577§"))
            Call .SetCur("tha", Ty("Thai§07578§"))
            Call .SetCur("tsn", Ty("Tswana§07579§"))
            Call .SetCur("tur", Ty("Türkisch§07580§"))
            Call .SetCur("ukr", Ty("Ukrainisch§07581§"))
            Call .SetCur("urd", Ty("Urdu§07582§"))
            Call .SetCur("uzb", Ty("Usbekisch§07583§"))
            Call .SetCur("vie", Ty("Vietnamesisch§07584§"))
            Call .SetCur("xho", Ty("Xhosa§07585§"))
            Call .SetCur("zho", Ty("Chinesisch§07586§"))
            Call .SetCur("zul", Ty("Zulu§07587§"))
            Call .SetCur("egy", Ty("Altägyptisch§07588§"))
            Call .SetCur("hbo", Ty("Althebräisch§07589§"))
            Call .SetCur("grc", Ty("Altgriechisch§07590§"))
            Call .SetCur("lat", Ty("Latein§07591§"))
            Call .SetCur("ang", Ty("Altenglisch§07592§"))
            Call .SetCur("fro", Ty("Altfranzösisch§07593§"))
            Call .SetCur("osp", Ty("Altspanisch§07594§"))
            Call .SetCur("goh", Ty("Althochdeutsch§07595§"))
            Call .SetCur("osx", Ty("Altniederdeutsch§07596§"))
            Call .SetCur("arc", Ty("Aramäisch§07597§"))
            Call .SetCur("enm", Ty("Mittelenglisch§07598§"))
            Call .SetCur("frm", Ty("Mittelfranzösisch§07599§"))
            Call .SetCur("gmh", Ty("Mittelhochdeutsch§07600§"))
            Call .SetCur("gml", Ty("Mittelniederdeutsch§07601§"))
            Call .SetCur("bre", Ty("Bretonisch§07602§"))
            Call .SetCur("cos", Ty("Korsisch§07603§"))
            Call .SetCur("cym", Ty("Walisisch§07604§"))
            Call .SetCur("frp", Ty("Provenzalisch§07605§"))
            Call .SetCur("gla", Ty("Gälisch-Schottisch§07606§"))
            Call .SetCur("gle", Ty("Irisch§07607§"))
            Call .SetCur("lij", Ty("Ligurisch§07608§"))
            Call .SetCur("lmo", Ty("Lombardisch§07609§"))
            Call .SetCur("ltz", Ty("Luxemburgisch§07610§"))
            Call .SetCur("roh", Ty("Rätoromanisch§07611§"))
            Call .SetCur("scn", Ty("Sizilianisch§07612§"))
            Call .SetCur("sco", Ty("Schottisch{{Sprache}}§07613§"))
            Call .SetCur("srd", Ty("Sardisch§07614§"))
            Call .SetCur("yid", Ty("Jiddisch§07615§"))
            Call .SetCur("bar", Ty("Bairisch§07616§"))
            Call .SetCur("frr", Ty("Nordfriesisch§07617§"))
            Call .SetCur("frs", Ty("Ostfriesisch§07618§"))
            Call .SetCur("fry", Ty("Westfriesisch§07619§"))
            Call .SetCur("gsw", Ty("Alemannisch§07620§"))  ' engl: Swiss German/Swiss/Alemannic
            Call .SetCur("nds", Ty("Niederdeutsch§07621§"))
            Call .SetCur("pfl", Ty("Pfälzisch§07622§"))
            Call .SetCur("swg", Ty("Schwäbisch§07623§"))
            Call .SetCur("sxu", Ty("Obersächsisch§07624§"))
            Call .SetCur("szl", Ty("Schlesisch§07625§"))
            Call .SetCur("vmf", Ty("Mainfränkisch§07626§"))
            Call .SetCur("wep", Ty("Westfälisch§07627§"))
            Call .SetCur("arz", Ty("Ägyptisch-Arabisch§07628§"))
            Call .SetCur("cmn", Ty("Mandarin§07629§"))
            Call .SetCur("epo", Ty("Esperanto§07630§"))
            Call .SetCur("haw", Ty("Hawaiisch§07631§"))
            Call .SetCur("kur", Ty("Kurdisch§07632§"))
            Call .SetCur("kha", Ty("Khasi§07633§"))
            ' The third argument False is passed through as the display flag for this entry, like
            ' the other two calls marked this way. LangNamesToCbo shows only entries whose
            ' mblnDisplayInLangCurrentCbo is True when it fills the list in the current language.
            Call .SetCur("pap", Ty("Papiamento§07634§"), False)
            Call .SetCur("srn", Ty("Sranan Tongo§07635§"), False)
            Call .SetCur("tgl", Ty("Tagalog§07636§"))
            Call .SetCur("tah", Ty("Tahitisch§07637§"))
            Call .SetCur("yor", Ty("Yoruba§07638§"))
            Call .SetCur("yua", Ty("Yucatán Maya§07639§"), False)
            ' The pseudo-languages get names in parentheses. LangNamesToCbo adds them above the
            ' sorted list rather than in alphabetical order.
            Call .SetCur("und", Ty("(Unbestimmt)§07640§"))
            '(Not determined)
            Call .SetCur("zxx", Ty("(Kein Sprachinhalt)§07641§"))
            Call .SetCur("mul", Ty("(Polyglott)§07642§"))
            '(Multilingual)
        End With
    End Sub

    ''' <summary>
    ''' Resolves one entry by code, including the add-on part in the comparison, and passes it the
    ''' name string and display flag.
    ''' </summary>
    Private Sub SetCur(ByVal vstrISO639_3 As String, ByVal vstrNames As String, Optional ByVal vblnDisplay As Boolean = True)
        Dim vLangInfo As clsLangInfo

        vLangInfo = Me.LangInfo(New clsISOLang(vstrISO639_3), True)
        If vLangInfo Is Nothing Then
            ' A missing code is reported through UnexpectedCase, and no entry is changed. This
            ' happens, for example, when SetUserLangCurrentNames runs before the catalogue has
            ' been filled.
            UnexpectedCase("")
        Else
            Call vLangInfo.SetUserLangCurrentNames(vstrNames, vblnDisplay)
        End If
    End Sub

    ''' <summary>
    ''' Writes the catalogue as text lines: two header values, the entry count, and then each entry
    ''' in storage order through its own Save. Load reads exactly this sequence back, so the layout
    ''' written here and the layout read there must change together.
    ''' </summary>
    Friend Sub Save(ByVal vFile As clsFile)

        Dim voFile As FileStream = Nothing
        Dim voSW As StreamWriter = Nothing

        Dim vintIndex As Integer

        Try

            ' The target directory is created first, so the FileStream open does not fail when the
            ' folder is missing.
            vFile.CreateDirectory()

            ' FileMode.Create truncates an existing file. FileShare.None keeps other readers out
            ' while it is being rewritten.
            voFile = New FileStream(vFile.PathFile, FileMode.Create, FileAccess.Write, IO.FileShare.None)
            voSW = New StreamWriter(voFile, gencIO)

            ' Load reads the first value as the data format and rejects it when it is above 40050.
            ' It reads the second as the version it passes to every clsLangInfo constructor.
            voSW.WriteLine(DataStr(30000))
            voSW.WriteLine(DataStr(40050))

            ' The count line comes before the entries so that Load knows how many entry blocks to
            ' read. Nothing is written after the last entry.
            voSW.WriteLine(DataStr(mintNLangInfo))
            If mintNLangInfo > 0 Then
                For vintIndex = 1 To mintNLangInfo
                    Call mLangInfo(vintIndex).Save(voSW)
                Next
            End If

        Catch ex As Exception
            ' An exception is reported with the file path and not rethrown. A file may therefore
            ' be left holding only the lines written before the failure.
            Call ErrorMsg(genuErrorLevel.High, ex, vFile.PathFile, "")
        Finally
            ' Runs on every path, including failure before the writer existed, so the stream and
            ' writer are closed even when one of them is still Nothing.
            Call SecureClose(voSW, voFile)
        End Try
    End Sub

    ''' <summary>
    ''' Resolves the catalogue file and data version from the install info and discards the status
    ''' code the function overload returns.
    ''' </summary>
    Friend Sub Load(ByVal vInstallInfo As clsInstallInfo, ByVal vblnSetPrefsIfNotFound As Boolean)
        Me.Load(vInstallInfo.meintVersion, vblnSetPrefsIfNotFound, vInstallInfo.File(clsFile.menuType.LangInfo, Nothing))
    End Sub

    ''' <summary>
    ''' Returns 0 only when the file was read completely. It returns -1 for the rejected versions V1
    ''' and V2, when the built-in table was used instead, when the data format is too new, and when
    ''' reading failed.
    ''' </summary>
    Friend Function Load(ByVal veintVersion As genuVersion, ByVal vblnSetPrefsIfNotFound As Boolean, ByVal vFile As clsFile) As Integer

        Dim voFile As FileStream = Nothing
        Dim voSR As StreamReader = Nothing

        Dim vintIndex As Integer
        Dim vintDataFormat As Integer
        Dim vintVersion As Integer

        Select Case veintVersion
            ' These two versions are treated as unexpected. Nothing is read and the current
            ' catalogue stays as it is.
            Case genuVersion.V1, genuVersion.V2
                UnexpectedCase("")
                Return -1
            Case Else
                ' When the caller allows it and the file is reported missing, the built-in table
                ' from SetPrefs replaces the catalogue. The result is still -1, so callers cannot
                ' tell this case from a failure by the return value alone.
                If vblnSetPrefsIfNotFound And Not vFile.Found Then
                    Call Me.SetPrefs()
                    Return -1
                End If
        End Select

        Try

            ' Opened read-only while other readers may still read. A file that cannot be opened
            ' raises an exception that the handler below turns into an empty catalogue.
            voFile = New FileStream(vFile.PathFile, FileMode.Open, FileAccess.Read, IO.FileShare.Read)
            voSR = New StreamReader(voFile, gencIO)

            ' DataInt turns a missing or unparsable line into 0. A truncated file therefore yields
            ' format 0, which passes the check below.
            vintDataFormat = DataInt(voSR.ReadLine, 0)
            vintVersion = DataInt(voSR.ReadLine, 0)

            ' A format newer than 40050 is refused before any state changes, so the previous
            ' entries, count and indexes remain usable.
            If 40050 < vintDataFormat Then
                Call VersionError(vFile.PathFile, vintDataFormat)
                Return -1
            End If

            ' All cached orderings become stale before the entries are replaced, so no lookup can
            ' use an index that belongs to the old content.
            mblnSortISOIsValid = False
            mblnSortNameIsValid = False
            mSortCurrentISOLang = Nothing

            ' A count of 0 or less leaves the catalogue empty: the loop is skipped and the
            ' function still returns 0.
            mintNLangInfo = DataInt(voSR.ReadLine, 0)
            If mintNLangInfo > 0 Then
                ' ReDim without Preserve is enough because every slot 1..N is overwritten in the
                ' loop below. The array is only reallocated when it is too small; a larger
                ' existing array is kept with its spare slots.
                If mintNLangInfo > mintMLangInfo Then
                    mintMLangInfo = mintNLangInfo
                    ReDim mLangInfo(mintMLangInfo)
                End If
                For vintIndex = 1 To mintNLangInfo
                    ' Each constructor reads its own lines from the shared reader, so entries must
                    ' be read in the same order and number that Save wrote them. One malformed
                    ' entry shifts every later one.
                    mLangInfo(vintIndex) = New clsLangInfo(veintVersion, voSR, vintVersion)
                Next
            End If
            Return 0

        Catch ex As Exception
            ' After a failed read the catalogue counts as empty, even if some entries were already
            ' replaced. The error is reported and the function falls through to -1.
            mintNLangInfo = 0
            Call ErrorMsg(genuErrorLevel.High, ex, vFile.PathFile, "")
        Finally
            Call SecureClose(voSR, voFile)
        End Try
        Return -1
    End Function

    ''' <summary>
    ''' Number of valid entries, which is also the highest index that LangInfo(Integer) accepts.
    ''' </summary>
    Friend Function Count() As Integer
        Return mintNLangInfo
    End Function

    ''' <summary>
    ''' Finds an entry by ISO code through binary search over mintSortISO. The index is sorted on
    ''' first use after any change, using the comparer that includes the add-on part. Returns
    ''' Nothing for a null or invalid code, or when no entry compares equal.
    ''' </summary>
    Friend Function LangInfo(ByVal vISOLang As clsISOLang, ByVal vblnIncludeAddOn As Boolean) As clsLangInfo

        Dim vImid As Integer
        Dim vImin As Integer
        Dim vImax As Integer
        Dim vintCmp As Integer
        Dim vLangInfo As clsLangInfo

        ' These early exits happen before the lazy sort, so an invalid query never triggers an
        ' index rebuild.
        If vISOLang Is Nothing Then Return Nothing
        If Not vISOLang.IsValid Then Return Nothing

        If Not mblnSortISOIsValid Then
            Call clsSort(Of clsLangInfo).Sort(mintSortISO, 1, mLangInfo, 1, mintNLangInfo, New clsCompareByISOLang, True, Nothing, 0, 100)
            mblnSortISOIsValid = True
        End If

        vLangInfo = Nothing
        ' Both bounds are exclusive, 0 and N+1, so every probe lies in 1..N. For example, with N =
        ' 5 the first probe is 3. If entry 3 sorts below the query, the range becomes 3..6 and the
        ' next probe is 4. The loop ends without a result once the bounds meet, with vImin + 1 =
        ' vImax.
        vImin = 0
        vImax = mintNLangInfo + 1
        Do While vImin + 1 < vImax
            vImid = (vImin + vImax) \ 2
            ' The search relies on Compare returning exactly -1, 0 or +1, and on the index being
            ' in the same order that this comparison produces.
            vintCmp = mLangInfo(mintSortISO(vImid)).mISOLang.Compare(vISOLang, vblnIncludeAddOn)
            Select Case vintCmp
                Case -1
                    vImin = vImid
                Case +1
                    vImax = vImid
                Case 0
                    vLangInfo = mLangInfo(mintSortISO(vImid))
                    Exit Do
            End Select
        Loop

        Return vLangInfo
    End Function

    ''' <summary>
    ''' Finds an entry by any of its names, matched case-insensitively and exactly. It first builds
    ''' a flat array of all name objects in two passes, sorts it by lowercase name, and then bisects
    ''' it. Returns Nothing for empty input or when there is no match.
    ''' </summary>
    Friend Function LangInfo(ByVal vstrLangName As String) As clsLangInfo
        Dim vImid As Integer
        Dim vImin As Integer
        Dim vImax As Integer
        Dim vstrNameLCase As String
        Dim vLangInfo As clsLangInfo

        ' The query is lowercased but not trimmed, so leading or trailing spaces cause a miss.
        ' IndexOfLang trims instead.
        If String.IsNullOrEmpty(vstrLangName) Then Return Nothing
        vstrLangName = vstrLangName.ToLower

        If Not mblnSortNameIsValid Then
            Dim vintRunde As Integer
            Dim vintCountName As Integer
            ' The first pass only counts names so the array can be sized once. The second pass
            ' fills it, starting at slot 1. The entries must not change between the two passes, or
            ' the count and the fill would disagree.
            For vintRunde = 1 To 2
                vintCountName = 0
                Dim vintIndex As Integer
                For vintIndex = 1 To mintNLangInfo
                    Dim vLangInfo2 As clsLangInfo = mLangInfo(vintIndex)
                    Dim vintNames As Integer
                    For vintNames = 0 To vLangInfo2.mNames.Length - 1
                        Dim vName As clsLangInfoNames = vLangInfo2.mNames(vintNames)
                        ' An entry may have empty slots in its name table, or a slot without a
                        ' name list. Both are skipped in the count and in the fill, so they never
                        ' appear in the index.
                        If vName IsNot Nothing Then
                            If vName.mName Is Nothing Then
                                'Skip.
                            ElseIf vintRunde = 1 Then
                                vintCountName = vintCountName + vName.mName.Length
                            Else
                                Dim vintIndex2 As Integer
                                For vintIndex2 = 0 To vName.mName.Length - 1
                                    vintCountName = vintCountName + 1
                                    mSortName(vintCountName) = vName.mName(vintIndex2)
                                Next
                            End If
                        End If
                    Next
                Next
                If vintRunde = 1 Then
                    ' Sized after counting, with upper bound vintCountName, so slots 1..count
                    ' receive the names and slot 0 stays empty.
                    ReDim mSortName(vintCountName)
                End If
            Next
            ' Sorted with StrComp on the stored lowercase names. The search below compares with
            ' the < and > operators, which follow the same Option Compare setting, so both agree
            ' on the order.
            Call clsSort(Of clsLangInfoName).Sort(mSortName, 1, vintCountName, New clsCompareByNameLCase, Nothing, 0, 100)
            mblnSortNameIsValid = True
        End If

        vLangInfo = Nothing
        vImin = 0
        ' The array length is count + 1, so the exclusive upper bound lies one past the last name,
        ' just as N+1 does in the ISO search. With no names at all, the length is 1 and the loop
        ' body never runs.
        vImax = mSortName.Length
        Do While vImin + 1 < vImax
            vImid = (vImin + vImax) \ 2
            vstrNameLCase = mSortName(vImid).mstrNameLCase
            If vstrNameLCase < vstrLangName Then
                vImin = vImid
            ElseIf vstrNameLCase > vstrLangName Then
                vImax = vImid
            Else
                ' The name object leads back to its entry through its parent name list. When
                ' several entries share the same lowercase name, the entry whose name the
                ' bisection happens to hit first is returned.
                vLangInfo = mSortName(vImid).mParentNames.mParentLangInfo
                Exit Do
            End If
        Loop

        Return vLangInfo

    End Function

    ''' <summary>
    ''' Access by storage position rather than by sorted order. Positions follow SetPrefs or file
    ''' order and change after a reload.
    ''' </summary>
    Friend Function LangInfo(ByVal vintIndex As Integer) As clsLangInfo
        ' Ermittlung der Sprache anhand der vintIndex-Nummer.

        Dim voLangInfo As clsLangInfo

        If vintIndex < 1 Or vintIndex > mintNLangInfo Then
            voLangInfo = Nothing
        Else
            voLangInfo = mLangInfo(vintIndex)
        End If

        Return voLangInfo

    End Function

    ''' <summary>
    ''' Returns the ISO code of the entry whose name matches, or Nothing when no name matches.
    ''' </summary>
    Friend Function ISOLang(ByVal vstrLangName As String) As clsISOLang
        Dim vLangInfo As clsLangInfo = Me.LangInfo(vstrLangName)
        If vLangInfo Is Nothing Then Return Nothing
        Return vLangInfo.mISOLang
    End Function

    ''' <summary>
    ''' Returns 0 for unknown names, the same value that entries given a negative number in the
    ''' table hold after Add clamped it.
    ''' </summary>
    Friend Function CharSet(ByVal vstrLangName As String) As Short
        ' Ermittlung des Zeichensatzes anhand des Sprachennames.

        Dim vLangInfo As clsLangInfo = Me.LangInfo(vstrLangName)
        If vLangInfo Is Nothing Then Return 0
        Return vLangInfo.mshoCharSet

    End Function

    ''' <summary>
    ''' The ISO-based overloads here and below all look up with the add-on part included, as SetCur
    ''' does.
    ''' </summary>
    Friend Function CharSet(ByVal vISOLang As clsISOLang) As Short
        Dim vLangInfo As clsLangInfo = Me.LangInfo(vISOLang, True)
        If vLangInfo Is Nothing Then Return 0
        Return vLangInfo.mshoCharSet

    End Function

    Friend Function AlignMirror(ByVal vstrLangName As String) As Boolean
        ' Ermittlung, ob die Ausrichtung der Fenster gespiegelt werden muß

        Dim vLangInfo As clsLangInfo = Me.LangInfo(vstrLangName)
        ' Unknown languages are treated as not mirrored.
        If vLangInfo Is Nothing Then Return False
        Return vLangInfo.mblnAlignMirror

    End Function

    Friend Function AlignMirror(ByVal vISOLang As clsISOLang) As Boolean
        ' Ermittlung, ob die Ausrichtung der Fenster gespiegelt werden muß

        Dim vLangInfo As clsLangInfo = Me.LangInfo(vISOLang, True)
        If vLangInfo Is Nothing Then Return False
        Return vLangInfo.mblnAlignMirror

    End Function

    Friend Function IMESupport(ByVal vstrLangName As String) As Boolean
        ' Ermittlung, ob die Sprache Eingabeerweiterung benötigt (zB Chinesisch)

        Dim vLangInfo As clsLangInfo = Me.LangInfo(vstrLangName)
        ' Unknown languages report that they need no input extension.
        If vLangInfo Is Nothing Then Return False
        Return vLangInfo.mblnIMESupport

    End Function

    ''' <summary>
    ''' Groups the three non-current types together. Living, Constructed and Special entries, as
    ''' well as unknown names, give False.
    ''' </summary>
    Friend Function IsAncientOrExtinctOrHistorical(ByVal vstrLangName As String) As Boolean
        Dim vLangInfo As clsLangInfo = Me.LangInfo(vstrLangName)
        If vLangInfo Is Nothing Then Return False
        Select Case vLangInfo.meintType
            Case clsLangInfo.menuType.Ancient, clsLangInfo.menuType.Extinct, clsLangInfo.menuType.Historical
                Return True
            Case Else
                Return False
        End Select
    End Function

    Friend Function [Type](ByVal vstrLangName As String) As clsLangInfo.menuType
        Dim vLangInfo As clsLangInfo = Me.LangInfo(vstrLangName)
        ' Unknown is returned only when no entry matches. Every stored entry carries one of the
        ' types set by the Add wrappers.
        If vLangInfo Is Nothing Then Return clsLangInfo.menuType.Unknown
        Return vLangInfo.meintType
    End Function

    Friend Function SpecialChar(ByVal vstrLangName As String, Optional ByVal vTargetGroup As clsLanguage = Nothing) As String
        Dim vLangInfo As clsLangInfo = Me.LangInfo(vstrLangName)
        If vLangInfo Is Nothing Then Return ""
        ' The entry decides which special characters to return for the optional target group. An
        ' unknown name gives an empty string.
        Return vLangInfo.SpecialChar(vTargetGroup)
    End Function

    Friend Function ReqFontSize(ByVal vstrLangName As String) As clsLangInfo.menuReqFontSize
        Dim vLangInfo As clsLangInfo = Me.LangInfo(vstrLangName)
        ' Unknown names fall back to Normal, which makes SuggestFontSize return the unchanged
        ' normal size.
        If vLangInfo Is Nothing Then Return clsLangInfo.menuReqFontSize.Normal
        Return vLangInfo.meintReqFontSize
    End Function

    Friend Function ReqFontSize(ByVal vISOLang As clsISOLang) As clsLangInfo.menuReqFontSize
        Dim vLangInfo As clsLangInfo = Me.LangInfo(vISOLang, True)
        If vLangInfo Is Nothing Then Return clsLangInfo.menuReqFontSize.Normal
        Return vLangInfo.meintReqFontSize
    End Function

    ''' <summary>
    ''' Maps a name to its required size class and converts that class to a point size through the
    ''' enum overload. Unknown names get the normal size.
    ''' </summary>
    Friend Function SuggestFontSize(ByVal vstrLangName As String, Optional ByVal vsngNormalSize As Single = 8.25!, Optional ByVal vsngMaxFac As Single = 2) As Single
        Dim vLangInfo As clsLangInfo = Me.LangInfo(vstrLangName)
        If vLangInfo Is Nothing Then
            Return SuggestFontSize(clsLangInfo.menuReqFontSize.Normal, vsngNormalSize, vsngMaxFac)
        Else
            Return SuggestFontSize(vLangInfo.meintReqFontSize, vsngNormalSize, vsngMaxFac)
        End If
    End Function

    ''' <summary>
    ''' The same as the name overload, but it resolves the entry by ISO code.
    ''' </summary>
    Friend Function SuggestFontSize(ByVal vISOLang As clsISOLang, Optional ByVal vsngNormalSize As Single = 8.25!, Optional ByVal vsngMaxFac As Single = 2) As Single
        Dim vLangInfo As clsLangInfo = Me.LangInfo(vISOLang, True)
        If vLangInfo Is Nothing Then
            Return SuggestFontSize(clsLangInfo.menuReqFontSize.Normal, vsngNormalSize, vsngMaxFac)
        Else
            Return SuggestFontSize(vLangInfo.meintReqFontSize, vsngNormalSize, vsngMaxFac)
        End If
    End Function

    ''' <summary>
    ''' Converts a size class into a font size. Normal keeps the base size, XLarge multiplies it by
    ''' the maximum factor, and Large lies halfway between. With the defaults 8.25 and 2, Large
    ''' gives 8.25 × 1.5 = 12.375 and XLarge gives 16.5.
    ''' </summary>
    Friend Function SuggestFontSize( _
    ByVal veintReqSize As clsLangInfo.menuReqFontSize, _
    Optional ByVal vsngNormalSize As Single = 8.25!, _
    Optional ByVal vsngMaxFac As Single = 2) As Single

        Select Case veintReqSize
            Case clsLangInfo.menuReqFontSize.Normal
                Return vsngNormalSize
            Case clsLangInfo.menuReqFontSize.Large
                Return vsngNormalSize * (1 + (vsngMaxFac - 1) / 2)
            Case clsLangInfo.menuReqFontSize.XLarge
                Return vsngNormalSize * vsngMaxFac
            Case Else
                ' Any other enum value is reported as unexpected and falls back to the base size,
                ' so callers always receive a usable number.
                UnexpectedCase("")
                Return vsngNormalSize
        End Select
    End Function

    ''' <summary>
    ''' Returns the entry's replacement list exactly as it was stored. For the Latin row in SetPrefs
    ''' that is the long comma-separated pair list; most entries hold an empty string.
    ''' </summary>
    Friend Function AutoRigPuzReplace(ByVal vstrLangName As String) As String
        Dim vLangInfo As clsLangInfo = Me.LangInfo(vstrLangName)
        If vLangInfo Is Nothing Then Return ""
        Return vLangInfo.mstrAutoRigPuzReplace
    End Function

    Friend Function AutoRigPuzReplace(ByVal vISOLang As clsISOLang) As String
        Dim vLangInfo As clsLangInfo = Me.LangInfo(vISOLang, True)
        If vLangInfo Is Nothing Then Return ""
        Return vLangInfo.mstrAutoRigPuzReplace
    End Function

    ''' <summary>
    ''' Returns the stored prefix list, such as the article list given for German. Unknown names and
    ''' entries without a list both give an empty string.
    ''' </summary>
    Friend Function AutoRigPuzPrefixes(ByVal vstrLangName As String) As String
        Dim vLangInfo As clsLangInfo = Me.LangInfo(vstrLangName)
        If vLangInfo Is Nothing Then Return ""
        Return vLangInfo.mstrAutoRigPuzPrefixes
    End Function

    Friend Function AutoRigPuzPrefixes(ByVal vISOLang As clsISOLang) As String
        Dim vLangInfo As clsLangInfo = Me.LangInfo(vISOLang, True)
        If vLangInfo Is Nothing Then Return ""
        Return vLangInfo.mstrAutoRigPuzPrefixes
    End Function

    ''' <summary>
    ''' Linear scan in storage order that returns the position of the first entry whose Contains
    ''' accepts the trimmed, lowercased name, or 0 when none does or the name is empty.
    ''' </summary>
    Private Function IndexOfLang(ByVal vstrLangName As String) As Integer

        Dim vintIndex As Integer
        Dim voLangInfo As Integer

        If String.IsNullOrEmpty(vstrLangName) Then Return 0
        voLangInfo = 0
        vstrLangName = Trim(vstrLangName.ToLower)

        For vintIndex = 1 To mintNLangInfo
            If mLangInfo(vintIndex).Contains(vstrLangName, True) Then
                voLangInfo = vintIndex
                Exit For
            End If
        Next

        Return voLangInfo

    End Function

    ''' <summary>
    ''' Refills the combo box. The requested pseudo-languages go first, in the order undetermined,
    ''' no linguistic content, multiple. Then all other entries follow in display-name order. When
    ''' extra lists are given, their languages are merged into the alphabetical part through a
    ''' sorted buffer instead of the entries being added directly.
    ''' </summary>
    Friend Sub LangNamesToCbo( _
    ByVal cbo As ComboBox, _
    ByVal veintDisplayLang As clsLangInfo.menuDisplayLang, _
    ByVal vblnIncludeMultipleLanguages As Boolean, _
    ByVal vblnIncludeUndetermined As Boolean, _
    ByVal vblnIncludeNoLingCont As Boolean, _
    Optional ByVal vAddVFList As clsVFList = Nothing, _
    Optional ByVal vAddMediaCollList As clsMediaCollList = Nothing)

        'Alphabetical sorted listbox itemcollection with all additionally
        'required items manually inserted to their right place

        cbo.Items.Clear()
        ' These items go straight into the box before the sorted part, so they stay on top even
        ' when the sorted buffer is used below.
        If vblnIncludeUndetermined Then Call LangNamesToCboAdd(cbo, veintDisplayLang, Me.LangInfo(New clsISOLang("und"), True))
        If vblnIncludeNoLingCont Then Call LangNamesToCboAdd(cbo, veintDisplayLang, Me.LangInfo(New clsISOLang("zxx"), True))
        If vblnIncludeMultipleLanguages Then Call LangNamesToCboAdd(cbo, veintDisplayLang, Me.LangInfo(New clsISOLang("mul"), True))

        Dim vSortCurrentISOLang As clsISOLang
        ' The pick-list order is kept in mintSortCurrent together with the sort language it
        ' was built for. It is sorted again only when the resolved sort language differs from
        ' the last one or the catalogue has changed, so repeated fills in the same display
        ' language reuse it.
        vSortCurrentISOLang = clsISOLang.FromDisplayLang(veintDisplayLang, Me.mSortCurrentISOLang)
        ' IsEqual with the add-on part included decides reuse. A Nothing cache, as set after Add
        ' or Load, always leads to a new sort.
        If (Me.mSortCurrentISOLang IsNot Nothing) AndAlso Me.mSortCurrentISOLang.IsEqual(vSortCurrentISOLang, True) Then
            'Already sorted correctly.
        Else
            ' Fills positions 1..N of mintSortCurrent with entry indexes ordered by each entry's
            ' name in the display language, falling back to English where that name is empty.
            Call clsSort(Of clsLangInfo).Sort(mintSortCurrent, 1, mLangInfo, 1, mintNLangInfo, New clsCompareByFirstNameInDisplayLang(vSortCurrentISOLang, veintDisplayLang), True, Nothing, 0, 100)
            Me.mSortCurrentISOLang = vSortCurrentISOLang
        End If

        ' Buffer ordered by item text, used only when extra lists are passed, so that entries and
        ' the languages from those lists end up in one alphabetical order.
        Dim vSortBuf As New clsSortedArray(Of String, clsISOLangCboItem)(clsSortedArrayComparer.StrText)

        Dim vintIndex As Integer
        For vintIndex = 1 To mintNLangInfo
            Dim voLangInfo As clsLangInfo = mLangInfo(mintSortCurrent(vintIndex))
            ' The three pseudo-languages were already placed at the top, or deliberately left out,
            ' so they are skipped in the sorted pass.
            Select Case voLangInfo.mISOLang(False)
                Case "mul"
                Case "und"
                Case "zxx"
                Case Else
                    ' In any display language other than Current, every entry is offered. In
                    ' Current, only entries whose display flag is set are offered.
                    If veintDisplayLang <> clsLangInfo.menuDisplayLang.Current OrElse _
                        voLangInfo.mblnDisplayInLangCurrentCbo Then
                        ' Without extra lists the items keep the order of mintSortCurrent. With
                        ' either list they go into the buffer, which reorders them by text.
                        If (vAddVFList Is Nothing) And (vAddMediaCollList Is Nothing) Then
                            Call LangNamesToCboAdd(cbo, veintDisplayLang, voLangInfo)
                        Else
                            Call LangNamesToCboAdd(veintDisplayLang, voLangInfo, vSortBuf)
                        End If
                    End If
            End Select
        Next

        ' Each list appends its own languages to the same buffer, so they are sorted together with
        ' the catalogue entries.
        If vAddVFList IsNot Nothing Then Call vAddVFList.AppendLangsToArray(vSortBuf)
        If vAddMediaCollList IsNot Nothing Then Call vAddMediaCollList.AppendLangsToArray(vSortBuf)

        ' The buffer is copied into the box in sorted order only in the merged mode. Otherwise
        ' every item was already added in the loop.
        If (vAddVFList IsNot Nothing) Or (vAddMediaCollList IsNot Nothing) Then
            For vintIndex = 1 To vSortBuf.ItemCount
                cbo.Items.Add(vSortBuf.ItemAtPosSorted(vintIndex))
            Next
        End If

    End Sub

    ''' <summary>
    ''' Adds an item only when a name could be found for the entry in the requested display
    ''' language. Entries without such a name are silently left out of the list.
    ''' </summary>
    Private Sub LangNamesToCboAdd( _
    ByVal cbo As ComboBox, _
    ByVal veintDisplayLang As clsLangInfo.menuDisplayLang, _
    ByVal vLangInfo As clsLangInfo)

        Dim vCboItem As New clsISOLangCboItem(vLangInfo, veintDisplayLang, clsISOLangCboItem.menuPurpose.Other)
        If vCboItem.LangNameFound Then
            cbo.Items.Add(vCboItem)
        End If

    End Sub

    ''' <summary>
    ''' The buffered counterpart of the method above, with the same rule that items without a name
    ''' in the display language are dropped.
    ''' </summary>
    Private Sub LangNamesToCboAdd( _
    ByVal veintDisplayLang As clsLangInfo.menuDisplayLang, _
    ByVal vLangInfo As clsLangInfo, _
    ByVal vsoaCboItem As clsSortedArray(Of String, clsISOLangCboItem))

        Dim vCboItem As New clsISOLangCboItem(vLangInfo, veintDisplayLang, clsISOLangCboItem.menuPurpose.Other)
        If vCboItem.LangNameFound Then
            Call vsoaCboItem.Add(vCboItem, False)
        End If

    End Sub

    ''' <summary>
    ''' Looks up by storage position and returns the literal "(unbestimmt)" for an index outside
    ''' 1..N instead of failing.
    ''' </summary>
    Private Function FirstName( _
    ByVal vintIndex As Integer, _
    ByVal veintDisplayLang As clsLangInfo.menuDisplayLang, _
    ByVal vblnEnglishIfEmpty As Boolean) As String

        If vintIndex < 1 Or vintIndex > mintNLangInfo Then
            Return "(unbestimmt)"
        Else
            Return mLangInfo(vintIndex)(veintDisplayLang, vblnEnglishIfEmpty)
        End If

    End Function

    ''' <summary>
    ''' Returns an empty string for an unknown name. Otherwise it returns the entry's first name in
    ''' the display language, optionally falling back to English.
    ''' </summary>
    Friend Function FirstName(ByVal vstrLangName As String, _
    ByVal veintDisplayLang As clsLangInfo.menuDisplayLang, _
    ByVal vblnEnglishIfEmpty As Boolean) As String

        Dim vLangInfo As clsLangInfo = Me.LangInfo(vstrLangName)
        If vLangInfo Is Nothing Then Return ""
        Return vLangInfo(veintDisplayLang, vblnEnglishIfEmpty)

    End Function

    ''' <summary>
    ''' The same as the name overload, but it resolves the entry by ISO code.
    ''' </summary>
    Friend Function FirstName(ByVal vISOLang As clsISOLang, _
    ByVal veintDisplayLang As clsLangInfo.menuDisplayLang, _
    ByVal vblnEnglishIfEmpty As Boolean) As String

        Dim vLangInfo As clsLangInfo = Me.LangInfo(vISOLang, True)
        If vLangInfo Is Nothing Then Return ""
        Return vLangInfo(veintDisplayLang, vblnEnglishIfEmpty)

    End Function

    ''' <summary>
    ''' Unknown codes map to None, the same value entries get when the table gives them no HAPI
    ''' language.
    ''' </summary>
    Friend Function HAPILang(ByVal vISOLang As clsISOLang) As clsHAPI.menuLang
        Dim vLangInfo As clsLangInfo = Me.LangInfo(vISOLang, True)
        If vLangInfo Is Nothing Then Return clsHAPI.menuLang.None
        Return vLangInfo.meintHAPILang
    End Function

    ''' <summary>
    ''' The name-based variant, with the same None fallback.
    ''' </summary>
    Friend Function HAPILang(ByVal vstrLangName As String) As clsHAPI.menuLang
        Dim vLangInfo As clsLangInfo = Me.LangInfo(vstrLangName)
        If vLangInfo Is Nothing Then Return clsHAPI.menuLang.None
        Return vLangInfo.meintHAPILang
    End Function

    ''' <summary>
    ''' Orders entries by ISO code with the add-on part included. This is the order that the
    ''' bisection in LangInfo(clsISOLang) depends on.
    ''' </summary>
    Private Class clsCompareByISOLang
        Implements IComparer(Of clsLangInfo)

        Public Function Compare(ByVal x As clsLangInfo, ByVal y As clsLangInfo) As Integer Implements System.Collections.Generic.IComparer(Of clsLangInfo).Compare
            Return x.mISOLang.Compare(y.mISOLang, True)
        End Function
    End Class

    ''' <summary>
    ''' Orders name objects by their stored lowercase form using StrComp, whose -1/0/+1 result
    ''' matches what the sort expects.
    ''' </summary>
    Private Class clsCompareByNameLCase
        Implements IComparer(Of clsLangInfoName)

        Public Function Compare(ByVal x As clsLangInfoName, ByVal y As clsLangInfoName) As Integer Implements System.Collections.Generic.IComparer(Of clsLangInfoName).Compare
            Return StrComp(x.mstrNameLCase, y.mstrNameLCase)
        End Function
    End Class

    ''' <summary>
    ''' Orders entries by their name in one display language. String comparison goes through a
    ''' clsCompareInfo created for the sort language, so the resulting order can differ from one
    ''' sort language to another.
    ''' </summary>
    Private Class clsCompareByFirstNameInDisplayLang
        Implements IComparer(Of clsLangInfo)

        Friend mCompareInfo As clsCompareInfo
        Friend meintDisplayLang As clsLangInfo.menuDisplayLang

        Friend Sub New(ByVal vSortISOLang As clsISOLang, ByVal veintDisplayLang As clsLangInfo.menuDisplayLang)
            Me.mCompareInfo = New clsCompareInfo(vSortISOLang)
            Me.meintDisplayLang = veintDisplayLang
        End Sub

        Public Function Compare(ByVal x As clsLangInfo, ByVal y As clsLangInfo) As Integer Implements System.Collections.Generic.IComparer(Of clsLangInfo).Compare
            Dim vResult As Integer

            ' The second argument True asks for the English name when the display-language name is
            ' empty, so entries without a translation still get a place in the order instead of
            ' all sorting as empty strings.
            vResult = Me.mCompareInfo.Compare(x(Me.meintDisplayLang, True), y(Me.meintDisplayLang, True))

            Compare = vResult
        End Function
    End Class
End Class
