' Turns a short subject alias into a two-part caption, group then backslash then subject, built
' from strings returned by Ty. It also records each alias it does not recognise in a
' star-delimited string that the caller owns and passes by reference. A single shared function
' does all of this: it fetches eleven group captions, picks a group and a subject caption with one
' Select Case over the alias, and joins the two. That by-reference string is the only state kept
' between calls, so the caller must hold on to it and seed it so that entries can be found by
' their surrounding stars.
Partial Friend Class frmDict
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes the alias in vstrIDomAlias and returns group &amp; "\" &amp; subject.
    ''' rstrDomUnknownSum is read, and may be extended, only when the alias matches no case. Being
    ''' Shared, the function touches no form instance state. It does not raise on an unknown alias,
    ''' because the fallback branch supplies both parts instead.
    ''' </summary>
    Private Shared Function ScrollMDFindDomCapt(vstrIDomAlias As String, ByRef rstrDomUnknownSum As String) As String

        ' Group captions, one per top-level area, are each reused by many Case branches below so
        ' that a group's text is fetched in one place. All eleven are fetched on every call,
        ' whichever branch is taken.
        Dim strcDomCaptTEC$
        Dim strcDomCaptLAW$
        Dim strcDomCaptECON$
        Dim strcDomCaptTRANS$
        Dim strcDomCaptEDU$
        Dim strcDomCaptMATH$
        Dim strcDomCaptBIO$
        Dim strcDomCaptPHIL$
        Dim strcDomCaptART$
        Dim strcDomCaptLANG$
        Dim strcDomCaptSP$

        ' strcDomCapt1 receives the group and strcDomCapt2 the subject. Every branch, Case Else
        ' included, assigns both, so neither reaches the Return unassigned.
        Dim strcDomCapt1$
        Dim strcDomCapt2$


        strcDomCaptTEC = Ty("Technik und Medien§01000§")
        strcDomCaptLAW = Ty("Recht und Politik§01001§")
        strcDomCaptECON = Ty("Wirtschaft§01002§")
        strcDomCaptTRANS = Ty("Transport§01003§")
        strcDomCaptEDU = Ty("Bildung§01004§")
        strcDomCaptMATH = Ty("Mathematik und Naturwissenschaften§01005§")
        strcDomCaptBIO = Ty("Biologie und Medizin§01006§")
        strcDomCaptPHIL = Ty("Geisteswissenschaften§01007§")
        strcDomCaptART = Ty("Kunst§01008§")
        strcDomCaptLANG = Ty("Sprache§01009§")
        strcDomCaptSP = Ty("Sport§01010§")

        ' Matching is on the whole string as given, with no trimming, so an alias with extra
        ' spaces or punctuation falls to Case Else. Under Option Compare Binary, the Visual Basic
        ' default, case counts too: 'TV', 'EDV', 'EU', 'Wz', 'Scot' and 'Min' must arrive with
        ' exactly that capitalisation.
        Select Case vstrIDomAlias

            'technology
            Case "tec", "tech", "tecn"
                ' For example, 'tec', 'tech' and 'tecn' all yield the technology group caption, a
                ' backslash, and the plain technology subject caption.
                strcDomCapt1 = strcDomCaptTEC
                strcDomCapt2 = Ty("Technik§01011§")

            Case "metall"
                strcDomCapt1 = strcDomCaptTEC
                strcDomCapt2 = Ty("Metallurgie§01012§")

            Case "print"
                strcDomCapt1 = strcDomCaptTEC
                strcDomCapt2 = Ty("Buchdruck§01013§")

            Case "tip"
                strcDomCapt1 = strcDomCaptTEC
                strcDomCapt2 = Ty("Typographie§01014§")

            Case "teleph"
                strcDomCapt1 = strcDomCaptTEC
                strcDomCapt2 = Ty("Fernsprechwesen§01015§")

            Case "fot", "phot"
                strcDomCapt1 = strcDomCaptTEC
                strcDomCapt2 = Ty("Fotografie§01016§")

            Case "rad", "radio"
                strcDomCapt1 = strcDomCaptTEC
                strcDomCapt2 = Ty("Rundfunk§01017§")

            Case "TV"
                strcDomCapt1 = strcDomCaptTEC
                strcDomCapt2 = Ty("Fernsehen§01018§")

            Case "tél", "tel"
                strcDomCapt1 = strcDomCaptTEC
                strcDomCapt2 = Ty("Telekommunikation§01019§")

            ' Several aliases, accented and unaccented, share one branch here. Adding a further
            ' spelling to this Case list is enough to give it the same pair of captions.
            Case "el", "él", "electr", "elektr"
                strcDomCapt1 = strcDomCaptTEC
                strcDomCapt2 = Ty("Elektrotechnik§01020§")

            Case "inform"
                strcDomCapt1 = strcDomCaptTEC
                strcDomCapt2 = Ty("Informatik§01021§")

            Case "EDV"
                strcDomCapt1 = strcDomCaptTEC
                strcDomCapt2 = Ty("Elektronische Datenverarbeitung§01022§")

            Case "opt", "ott"
                strcDomCapt1 = strcDomCaptTEC
                strcDomCapt2 = Ty("Optik§01023§")

                'law & politics
            Case "jur"
                strcDomCapt1 = strcDomCaptLAW
                strcDomCapt2 = Ty("Rechtswissenschaft§01024§")

            Case "dir"
                strcDomCapt1 = strcDomCaptLAW
                strcDomCapt2 = Ty("Rechtswesen§01025§")

            Case "Wz"
                strcDomCapt1 = strcDomCaptLAW
                strcDomCapt2 = Ty("Warenzeichen§01026§")

            Case "pol"
                strcDomCapt1 = strcDomCaptLAW
                strcDomCapt2 = Ty("Politik§01027§")

            Case "parl"
                strcDomCapt1 = strcDomCaptLAW
                strcDomCapt2 = Ty("Parlamentarischer Ausdruck§01028§")

            Case "mil"
                strcDomCapt1 = strcDomCaptLAW
                strcDomCapt2 = Ty("Militär§01029§")

                'economics
            Case "comm"
                strcDomCapt1 = strcDomCaptECON
                strcDomCapt2 = Ty("Wirtschaft und Handel§01030§")

            Case "écon", "econ"
                strcDomCapt1 = strcDomCaptECON
                strcDomCapt2 = Ty("Wirtschaft§01031§")

            Case "com"
                strcDomCapt1 = strcDomCaptECON
                strcDomCapt2 = Ty("Handel§01032§")

            Case "EU"
                strcDomCapt1 = strcDomCaptECON
                strcDomCapt2 = Ty("Europäische Union§01033§")

            Case "agr"
                strcDomCapt1 = strcDomCaptECON
                strcDomCapt2 = Ty("Landwirtschaft§01034§")

                'transportation
            Case "tráf"
                strcDomCapt1 = strcDomCaptTRANS
                strcDomCapt2 = Ty("Verkehrswesen§01035§")

            Case "mot", "auto"
                strcDomCapt1 = strcDomCaptTRANS
                strcDomCapt2 = Ty("Kraftfahrwesen§01036§")

            Case "mar", "nav"
                strcDomCapt1 = strcDomCaptTRANS
                strcDomCapt2 = Ty("Schifffahrt§01037§")

            Case "fer", "ferr", "ferro", "rail"
                strcDomCapt1 = strcDomCaptTRANS
                strcDomCapt2 = Ty("Eisenbahn§01038§")

            Case "aer"
                strcDomCapt1 = strcDomCaptTRANS
                strcDomCapt2 = Ty("Luftfahrt§01039§")

            Case "av", "avi", "avia", "aviat"
                strcDomCapt1 = strcDomCaptTRANS
                strcDomCapt2 = Ty("Flugwesen§01040§")

            Case "mail", "pt", "corr", "post"
                strcDomCapt1 = strcDomCaptTRANS
                strcDomCapt2 = Ty("Postwesen§01041§")

                'education
            Case "ped"
                strcDomCapt1 = strcDomCaptEDU
                strcDomCapt2 = Ty("Schulwesen§01042§")

            Case "univ"
                strcDomCapt1 = strcDomCaptEDU
                strcDomCapt2 = Ty("Hochschulwesen§01043§")

            Case "cient", "cien"
                strcDomCapt1 = strcDomCaptEDU
                strcDomCapt2 = Ty("Wissenschaftlich§01044§")

                'math and science
            Case "mat", "math"
                strcDomCapt1 = strcDomCaptMATH
                strcDomCapt2 = Ty("Mathematik§01045§")

            Case "geom"
                strcDomCapt1 = strcDomCaptMATH
                strcDomCapt2 = Ty("Geometrie§01046§")

            Case "chem", "chim", "quím"
                strcDomCapt1 = strcDomCaptMATH
                strcDomCapt2 = Ty("Chemie§01047§")

            Case "fis", "fís", "phys"
                strcDomCapt1 = strcDomCaptMATH
                strcDomCapt2 = Ty("Physik§01048§")

            Case "ast", "astr"
                strcDomCapt1 = strcDomCaptMATH
                strcDomCapt2 = Ty("Astronomie§01049§")

            ' 'geo' gives the combined geography-and-geology caption, while 'geogr' and 'geol'
            ' below give each field alone, so the three aliases produce different results.
            Case "geo"
                strcDomCapt1 = strcDomCaptMATH
                strcDomCapt2 = Ty("Geographie und Geologie§01050§")

            Case "geogr", "géogr"
                strcDomCapt1 = strcDomCaptMATH
                strcDomCapt2 = Ty("Geographie§01051§")

            Case "geol", "géol"
                strcDomCapt1 = strcDomCaptMATH
                strcDomCapt2 = Ty("Geologie§01052§")

            ' 'min' here and 'Min' further down are separate cases only under binary comparison.
            ' With text comparison the first match wins, and the 'Min' branch would never be
            ' reached.
            Case "min"
                strcDomCapt1 = strcDomCaptMATH
                strcDomCapt2 = Ty("Mineralogie§06384§")

            Case "met", "meteor"
                strcDomCapt1 = strcDomCaptMATH
                strcDomCapt2 = Ty("Meteorologie§01053§")

            Case "ecol"
                strcDomCapt1 = strcDomCaptMATH
                strcDomCapt2 = Ty("Ökologie§01054§")

            ' Reached only when the alias is exactly 'Min'. Its caption adds mining to mineralogy,
            ' unlike 'min' above.
            Case "Min"
                strcDomCapt1 = strcDomCaptMATH
                strcDomCapt2 = Ty("Mineralogie und Bergbau§01055§")

                'biology and health 
            Case "biol"
                strcDomCapt1 = strcDomCaptBIO
                strcDomCapt2 = Ty("Biologie§01056§")

            Case "bot"
                strcDomCapt1 = strcDomCaptBIO
                strcDomCapt2 = Ty("Botanik§01057§")

            Case "zo"
                strcDomCapt1 = strcDomCaptBIO
                strcDomCapt2 = Ty("Zoologie§01058§")

            Case "physiol"
                strcDomCapt1 = strcDomCaptBIO
                strcDomCapt2 = Ty("Physiologie§01059§")

            Case "anat"
                strcDomCapt1 = strcDomCaptBIO
                strcDomCapt2 = Ty("Anatomie§01060§")

            Case "méd", "med"
                strcDomCapt1 = strcDomCaptBIO
                strcDomCapt2 = Ty("Medizin§01061§")

            Case "vet"
                strcDomCapt1 = strcDomCaptBIO
                strcDomCapt2 = Ty("Tiermedizin§01062§")

            Case "pharm", "phm"
                strcDomCapt1 = strcDomCaptBIO
                strcDomCapt2 = Ty("Pharmazie§01063§")

                'philosophy and religion 
            Case "hist"
                strcDomCapt1 = strcDomCaptPHIL
                strcDomCapt2 = Ty("Geschichte§01064§")

            Case "rel"
                strcDomCapt1 = strcDomCaptPHIL
                strcDomCapt2 = Ty("Religion§01065§")

            Case "égl", "eccl"
                strcDomCapt1 = strcDomCaptPHIL
                strcDomCapt2 = Ty("Kirche§01066§")

            Case "myth"
                strcDomCapt1 = strcDomCaptPHIL
                strcDomCapt2 = Ty("Mythologie§01067§")

            ' 'fil' gives a combined philology and philosophy caption, separate from 'phil' and
            ' 'phls' below, which give philosophy alone.
            Case "fil"
                strcDomCapt1 = strcDomCaptPHIL
                strcDomCapt2 = Ty("Philologie und Philosophie§01068§")

            Case "phil", "phls"
                strcDomCapt1 = strcDomCaptPHIL
                strcDomCapt2 = Ty("Philosophie§01069§")

            Case "psic", "psych"
                strcDomCapt1 = strcDomCaptPHIL
                strcDomCapt2 = Ty("Psychologie§01070§")

            Case "sociol"
                strcDomCapt1 = strcDomCaptPHIL
                strcDomCapt2 = Ty("Soziologie§01071§")

                'art 
            Case "art"
                strcDomCapt1 = strcDomCaptART
                strcDomCapt2 = Ty("Kunst§01072§")

            Case "mus", "mús"
                strcDomCapt1 = strcDomCaptART
                strcDomCapt2 = Ty("Musik§01073§")

            Case "tea", "teat", "thea"
                strcDomCapt1 = strcDomCaptART
                strcDomCapt2 = Ty("Theater§01074§")

            Case "arch", "archit", "arqu"
                strcDomCapt1 = strcDomCaptART
                strcDomCapt2 = Ty("Architektur§01075§")

            Case "paint", "pint"
                strcDomCapt1 = strcDomCaptART
                strcDomCapt2 = Ty("Malerei§01076§")

            Case "gastr"
                strcDomCapt1 = strcDomCaptART
                strcDomCapt2 = Ty("Gastronomie§01077§")

            Case "cuis"
                strcDomCapt1 = strcDomCaptART
                strcDomCapt2 = Ty("Kochkunst§01078§")

                'language
            Case "ling"
                strcDomCapt1 = strcDomCaptLANG
                strcDomCapt2 = Ty("Linguistik§01079§")

            ' 'gr' gives grammar alone, while 'gram' gives grammar together with linguistics, so
            ' the two aliases are not interchangeable.
            Case "gr"
                strcDomCapt1 = strcDomCaptLANG
                strcDomCapt2 = Ty("Grammatik§01080§")

            Case "gram"
                strcDomCapt1 = strcDomCaptLANG
                strcDomCapt2 = Ty("Grammatik und Linguistik§01081§")

            Case "let", "lit", "litt"
                strcDomCapt1 = strcDomCaptLANG
                strcDomCapt2 = Ty("Literatur§01082§")

            Case "rhet"
                strcDomCapt1 = strcDomCaptLANG
                strcDomCapt2 = Ty("Rhetorik§01083§")

            Case "poet"
                strcDomCapt1 = strcDomCaptLANG
                strcDomCapt2 = Ty("Poetisch§01084§")

            Case "pop"
                strcDomCapt1 = strcDomCaptLANG
                strcDomCapt2 = Ty("Volkssprachlich§01085§")

            Case "reg"
                strcDomCapt1 = strcDomCaptLANG
                strcDomCapt2 = Ty("Regional§01086§")

            Case "euphem"
                strcDomCapt1 = strcDomCaptLANG
                strcDomCapt2 = Ty("Euphemistisch§01087§")

            ' Aliases need not be abbreviations of the caption text: 'co', 'plais' and 'scherz'
            ' all map to the jocular caption.
            Case "co", "plais", "scherz"
                strcDomCapt1 = strcDomCaptLANG
                strcDomCapt2 = Ty("Scherzhaft§01088§")

            Case "iro", "iron"
                strcDomCapt1 = strcDomCaptLANG
                strcDomCapt2 = Ty("Ironisch§01089§")

            Case "contp", "desp", "péj", "spreg"
                strcDomCapt1 = strcDomCaptLANG
                strcDomCapt2 = Ty("Verächtlich§01090§")

            Case "pers"
                strcDomCapt1 = strcDomCaptLANG
                strcDomCapt2 = Ty("Persönlich§01091§")

            Case "coll"
                strcDomCapt1 = strcDomCaptLANG
                strcDomCapt2 = Ty("Als Sammelwort§01092§")

            Case "prov"
                strcDomCapt1 = strcDomCaptLANG
                strcDomCapt2 = Ty("Sprichwort§01093§")

            Case "poét"
                strcDomCapt1 = strcDomCaptLANG
                strcDomCapt2 = Ty("Dichtersprache§01094§")

            Case "enf"
                strcDomCapt1 = strcDomCaptLANG
                strcDomCapt2 = Ty("Kindersprache§01095§")

            Case "arg"
                strcDomCapt1 = strcDomCaptLANG
                strcDomCapt2 = Ty("Gaunersprache§01096§")

            ' The slash in 'st/s' is part of the alias and is matched literally like any other
            ' character.
            Case "st/s"
                strcDomCapt1 = strcDomCaptLANG
                strcDomCapt2 = Ty("Gehobener Stil§01097§")

            Case "sl"
                strcDomCapt1 = strcDomCaptLANG
                strcDomCapt2 = Ty("Slang§01098§")

            Case "vulg"
                strcDomCapt1 = strcDomCaptLANG
                strcDomCapt2 = Ty("Vulgär§01099§")

            Case "lt"
                strcDomCapt1 = strcDomCaptLANG
                strcDomCapt2 = Ty("Lateinisch§01100§")

            Case "gal"
                strcDomCapt1 = strcDomCaptLANG
                strcDomCapt2 = Ty("Gallizismus§01101§")

            Case "span"
                strcDomCapt1 = strcDomCaptLANG
                strcDomCapt2 = Ty("Spanisch§01102§")

            Case "Scot"
                strcDomCapt1 = strcDomCaptLANG
                strcDomCapt2 = Ty("Schottisch{{Sprache}}§01103§")

            Case "öst", "östr"
                strcDomCapt1 = strcDomCaptLANG
                strcDomCapt2 = Ty("Österreichisch§01104§")

                'sports
            Case "dep"
                strcDomCapt1 = strcDomCaptSP
                strcDomCapt2 = Ty("Sport§01105§")

            Case "mount"
                strcDomCapt1 = strcDomCaptSP
                strcDomCapt2 = Ty("Bergsteigen§01106§")

            ' 'ch' is compared as a whole string, so it does not collide with 'chem' or 'chim',
            ' which go to chemistry.
            Case "hunt", "ch"
                strcDomCapt1 = strcDomCaptSP
                strcDomCapt2 = Ty("Jagdwesen§01107§")

            Case "taur"
                strcDomCapt1 = strcDomCaptSP
                strcDomCapt2 = Ty("Stierkampf§01108§")

            Case Else
                ' For an unrecognised alias, the group part becomes the 'unnamed' caption and the
                ' subject part is the raw alias, so the alias still appears in the result. An
                ' empty alias also lands here and gives the unnamed caption followed by a bare
                ' backslash.
                strcDomCapt1 = Ty("unbenannt§01109§")
                ' The alias is also added to rstrDomUnknownSum, once. The test looks for
                ' '*alias*', so an entry can only be found when a star sits on both sides of it.
                ' Starting from '*', alias 'foo' gives '*foo*'; a second 'foo' finds it and leaves
                ' the string unchanged; 'bar' then gives '*foo*bar*'. The caller therefore needs
                ' to seed the string with a leading '*' for the first entry to be matched on later
                ' calls.
                strcDomCapt2 = vstrIDomAlias

                'unknown domain
                If InStr(rstrDomUnknownSum, "*" & vstrIDomAlias & "*") = 0 Then _
                    rstrDomUnknownSum = rstrDomUnknownSum & vstrIDomAlias & "*"
        End Select

        ' The result is always group, one backslash, subject. A raw alias from Case Else that
        ' itself contains a backslash carries that character into the result unchanged.
        Return strcDomCapt1 & "\" & strcDomCapt2

    End Function

End Class
