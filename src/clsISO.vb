Option Explicit On
Option Infer Off

''' <summary>
''' Holds shared helpers only. SReplace is the entry point, and the Replace* functions are its
''' lookup tables; each returns "" for a name it does not know.
''' </summary>
Friend Class clsISO
	'10.02.08
	'Diese Klasse enthält den Code, der beim Einlesen einer Datendatei/-textdatei
	'die HTML-Codierungen als normale Zeichen in die Vokabeln einsetzt
	Private Const mstrUNKNOWN As String = "?"
	''' <summary>
	''' This equals the length of the longest names in the tables, such as "epsilon", "omicron" and
	''' "alefsym" (7 characters).
	''' </summary>
	Friend Const mintLONGEST_NAME As Integer = 7
	
	Private Const mstrISO_LCUB As String = "lcub"
	Private Const mstrISO_VERT As String = "vert"
	Private Const mstrISO_RCUB As String = "rcub"
	Private Const mstrISO_LT As String = "lt"
	Private Const mstrISO_GT As String = "gt"
	Private Const mstrISO_RARR As String = "rarr"
	Private Const mstrISO_NE As String = "ne"
	Private Const mstrISO_NBSP As String = "nbsp"
	Private Const mstrISO_QUOT As String = "quot"
	Private Const mstrISO_AMP As String = "amp"
	''' <summary>
	''' Each member matches one of the mstrISO_ constants above. A new member needs a constant and a
	''' Case in Replacement.
	''' </summary>
	Friend Enum menuISO
		lcub
		vert
		rcub
		lt
		gt
		rarr
		ne
		nbsp
		quot
		amp
	End Enum
	''' <summary>
	''' Private, so no instance is ever made; all members are Shared.
	''' </summary>
	Private Sub New()
	End Sub
	''' <summary>
	''' Builds the coded form "&amp;name;" for a menuISO value. SReplace decodes every such code
	''' again through ReplaceNum or ReplaceMath. For example, menuISO.lt gives "&amp;lt;", which
	''' becomes "&lt;", and menuISO.nbsp comes back as a plain space when simplifying.
	''' </summary>
	Friend Shared Function Replacement(ByVal veintISO As menuISO) As String
		Dim strISO As String = ""
		
		Select Case veintISO
			Case menuISO.lcub
				strISO = mstrISO_LCUB
			Case menuISO.vert
				strISO = mstrISO_VERT
			Case menuISO.rcub
				strISO = mstrISO_RCUB
			Case menuISO.lt
				strISO = mstrISO_LT
			Case menuISO.gt
				strISO = mstrISO_GT
			Case menuISO.rarr
				strISO = mstrISO_RARR
			Case menuISO.ne
				strISO = mstrISO_NE
			Case menuISO.nbsp
				strISO = mstrISO_NBSP
			Case menuISO.quot
				strISO = mstrISO_QUOT
			Case menuISO.amp
				strISO = mstrISO_AMP
			' A value outside the enum is reported, and the result is the empty code "&;".
			Case Else
				UnexpectedCase("")
		End Select
		
		Replacement = "&" & strISO & ";"
	End Function
	
	''' <summary>
	''' Decodes every "&amp;name;" in vstrText. First, a pre-pass that depends on the data type
	''' removes or rewrites fixed strings. Then the text is scanned left to right, and each code is
	''' replaced by the first non-empty result of the lookup tables; vblnSimplify makes some tables
	''' return simpler forms. Unresolved codes are removed or marked, depending on
	''' vblnForEnterToVoc.
	''' </summary>
	Friend Shared Function SReplace(ByVal vstrText As String, ByVal vblnForEnterToVoc As Boolean, ByVal veintTextDataType As clsDicts.menuDataType, ByVal vblnSimplify As Boolean, ByVal vblnIncludeEntLKG As Boolean, Optional ByVal vblnRemoveAccents As Boolean = False, Optional ByVal vEDict As clsEDict = Nothing, Optional ByVal vDict As clsDict = Nothing) As String
		'Diese Function wird bei der Dateneingabe verwendet und stellt alle
		'HTML-code-Teile in Unicode-Zeichen um.
		Dim intPosAmp As Integer
		Dim intPosSemi As Integer
		Dim strISO As String
		Dim strISOReplacementLatin1 As String
		Dim intLeftReplacement As Integer
		
		Select Case veintTextDataType
			Case clsDicts.menuDataType.SGML
				' This runs before the loop, so each "&" produced here is scanned below as the
				' start of a code.
				vstrText = modCommonVar.SReplace(vstrText, "&amp;", "&", False)
				' In SGML text "&box;" becomes the plain text "reg" here, so it never reaches the
				' unresolved-code handling for "box" below.
				vstrText = modCommonVar.SReplace(vstrText, "&box;", "reg", True)
			Case clsDicts.menuDataType.XML, clsDicts.menuDataType.EDict
				' Only XML and EDict text is stripped, and only when vblnRemoveAccents is set.
				' Because this runs before decoding, "&acute;" and "&grave;" are gone before
				' ReplaceEntLKG could map them, and "&yen;" never reaches ReplaceNum.
				If vblnRemoveAccents Then 
					'Um die Vokabelsuche zu verbessern, sollten Akzent-Zeichen entfernt werden
					vstrText = modCommonVar.SReplace(vstrText, "&acute;", "", False)
					vstrText = modCommonVar.SReplace(vstrText, "&grave;", "", False)
					vstrText = modCommonVar.SReplace(vstrText, "&middot;", "", False)
					vstrText = modCommonVar.SReplace(vstrText, "&yen;", "", False)
					' The literal characters on these lines, two of them combining marks, are
					' removed directly, alongside the named codes above.
					vstrText = modCommonVar.SReplace(vstrText, "·", "", False)
					vstrText = modCommonVar.SReplace(vstrText, "ˌ", "", False)
					vstrText = modCommonVar.SReplace(vstrText, "̣", "", False)
					vstrText = modCommonVar.SReplace(vstrText, "̲", "", False) 
					
					Select Case clsEDict.Type(vEDict)
						Case clsEDict.menuType.Collins_DEU_ENG
							' Every literal "|" is removed for this dictionary type. "&verbar;"
							' and "&vert;" still yield "|" because they are decoded afterwards.
							vstrText = modCommonVar.SReplace(vstrText, "|", "", False)
					End Select 
					
					vstrText = modCommonVar.SReplace(vstrText, "•", "", False)
					' Underline tags contain no "&" code, so the loop below would leave them in
					' place; they are removed here instead.
					vstrText = modCommonVar.SReplace(vstrText, "<u>", "", False)
					vstrText = modCommonVar.SReplace(vstrText, "</u>", "", False)
					vstrText = modCommonVar.SReplace(vstrText, "♦", "", False)
					vstrText = modCommonVar.SReplace(vstrText, "◊", "", False)
					
					Select Case clsDict.Type(vDict)
						Case clsDict.menuType.TW_DEU_SPA_5
							'Wird bei Fam-Markierung verwendet
							vstrText = modCommonVar.SReplace(vstrText, "'", "", False)
						Case clsDict.menuType.TW_DEU_ITA_5
							'Wird bei Fam-Markierung verwendet
							vstrText = modCommonVar.SReplace(vstrText, "*", "", False)
					End Select 
				End If
		End Select 
        With New System.Text.StringBuilder 
			' InStr and Mid are 1-based, so the scan starts at 1. intLeftReplacement always points
			' at the first character not yet copied.
			intLeftReplacement = 1
			Do 
				intPosAmp = InStr(intLeftReplacement, vstrText, "&", CompareMethod.Binary)
				
				If intPosAmp = 0 Then
                    'Suchbegriff wurde nicht gefunden
                    .Append(Mid(vstrText, intLeftReplacement))
					Exit Do
				End If
				
				' The name runs from just after the "&" to the very next ";", with no check on its
				' length or characters. In "salt & pepper; oil" the name is " pepper", and in "&a
				' &b;" it is "a &b". Neither is in any table, so the whole span is handled as one
				' unresolved code.
				intPosSemi = InStr(intPosAmp + 1, vstrText, ";", CompareMethod.Binary)
				
				' There is no ";" after this "&". The rest of the text, the "&" included, is
				' copied unchanged, so a bare "&" as in "A & B" survives.
				If intPosSemi = 0 Then
                    .Append(Mid(vstrText, intLeftReplacement))
                    Exit Do
                End If
				
				' Example for "Gr&uuml;n": "&" is at 3 and ";" is at 8, so the name is Mid(text,
				' 4, 8 - 3 - 1) = "uuml". The text before it is "Gr", and scanning resumes at 9
				' with "n", giving "Grün". An empty code "&;" gives the name "", which no table
				' matches.
				strISO = Mid(vstrText, intPosAmp + 1, intPosSemi - intPosAmp - 1)
				
				' The tables are asked in a fixed order, and the first non-empty result wins.
				' Where a name is in more than one table, the earlier table decides: "oslash"
				' comes from ReplaceLatin1, "equiv" from ReplaceTech (with its "=="
				' simplification), and "times", "deg" and "tilde" from ReplaceNum. Moving a table
				' changes these results.
				strISOReplacementLatin1 = ReplaceLatin1(strISO)
				' A "?" result is reported through UnexpectedCase, but it is not empty. It is
				' therefore still inserted into the text, and no later table is asked.
				If strISOReplacementLatin1 = mstrUNKNOWN Then UnexpectedCase("")
				
				If String.IsNullOrEmpty(strISOReplacementLatin1) Then
					strISOReplacementLatin1 = ReplaceLatin2(strISO, vblnSimplify)
					If strISOReplacementLatin1 = mstrUNKNOWN Then UnexpectedCase("")
				End If
				
				If String.IsNullOrEmpty(strISOReplacementLatin1) Then 
					strISOReplacementLatin1 = ReplaceNum(strISO, vblnSimplify)
					If strISOReplacementLatin1 = mstrUNKNOWN Then UnexpectedCase("")
				End If
				If String.IsNullOrEmpty(strISOReplacementLatin1) Then 
					strISOReplacementLatin1 = ReplacePub(strISO, vblnSimplify)
					If strISOReplacementLatin1 = mstrUNKNOWN Then UnexpectedCase("")
				End If
				If String.IsNullOrEmpty(strISOReplacementLatin1) Then 
					strISOReplacementLatin1 = ReplaceTech(strISO, vblnSimplify)
					If strISOReplacementLatin1 = mstrUNKNOWN Then UnexpectedCase("")
				End If
				If String.IsNullOrEmpty(strISOReplacementLatin1) Then 
					strISOReplacementLatin1 = ReplaceMath(strISO, vblnSimplify)
					If strISOReplacementLatin1 = mstrUNKNOWN Then UnexpectedCase("")
				End If
				' ReplaceEntLKG is asked only when vblnIncludeEntLKG is set, and only after the
				' other tables, so ReplaceNum's "˜" for "tilde" wins over its "~". ReplaceGreek is
				' always asked last.
				If vblnIncludeEntLKG And String.IsNullOrEmpty(strISOReplacementLatin1) Then 
					strISOReplacementLatin1 = ReplaceEntLKG(strISO)
					If strISOReplacementLatin1 = mstrUNKNOWN Then UnexpectedCase("")
				End If
				If String.IsNullOrEmpty(strISOReplacementLatin1) Then 
					strISOReplacementLatin1 = ReplaceGreek(strISO)
					If strISOReplacementLatin1 = mstrUNKNOWN Then UnexpectedCase("")
				End If
				
				If String.IsNullOrEmpty(strISOReplacementLatin1) Then
					' With vblnForEnterToVoc, an unresolved code is removed from the text
					' entirely.
					If vblnForEnterToVoc Then 
						strISOReplacementLatin1 = ""
						' For "box", a space in front of the code is dropped as well. intPosAmp
						' moves back one, so the append below stops one character earlier; "word
						' &box;" becomes "word". The intPosAmp > 1 check keeps the position at 1
						' or above.
						If strISO = "box" And intPosAmp > 1 Then
							If StrContainsAt(vstrText, intPosAmp - 1, " ", True, 0) Then
								intPosAmp = intPosAmp - 1
							End If
						End If
					Else
						' When not entering vocabulary, an unresolved code stays visible as the
						' single character ChrW(&H81). The exception is "d", which is removed.
						Select Case strISO
							Case "box"
								strISOReplacementLatin1 = ChrW(&H81)
							Case "d"
								strISOReplacementLatin1 = ""
							Case Else
								strISOReplacementLatin1 = ChrW(&H81)
						End Select 
					End If
				End If
				' Appends the plain text between the previous code and this one. The append is
				' skipped when two codes touch, as in "&auml;&ouml;".
				If intPosAmp > intLeftReplacement Then .Append(Mid(vstrText, intLeftReplacement, intPosAmp - intLeftReplacement))
                .Append(strISOReplacementLatin1)
                ' Scanning resumes right after the ";", so the code itself is never copied.
                intLeftReplacement = intPosSemi + 1
			Loop 
			
            SReplace = .ToString
        End With 
    End Function
	
	''' <summary>
	''' Unlike the other tables, this one is Friend and takes no vblnSimplify. It returns "" for
	''' unknown names, so SReplace goes on to ReplaceLatin2; it never returns "?".
	''' </summary>
	Friend Shared Function ReplaceLatin1(ByVal vstrText As String) As String
		'Latin 1-Unicodezahlen
		
		Select Case vstrText
			Case "aacute"
				'LATIN SMALL LETTER A WITH ACUTE
				ReplaceLatin1 = "á"
			Case "Aacute"
				'LATIN CAPITAL LETTER A WITH ACUTE
				ReplaceLatin1 = "Á"
			Case "acirc"
				'LATIN SMALL LETTER A WITH CIRCUMFLEX
				ReplaceLatin1 = "â"
			Case "Acirc"
				'LATIN CAPITAL LETTER A WITH CIRCUMFLEX
				ReplaceLatin1 = "Â"
			Case "agrave"
				'LATIN SMALL LETTER A WITH GRAVE
				ReplaceLatin1 = "à"
			Case "Agrave"
				'LATIN CAPITAL LETTER A WITH GRAVE
				ReplaceLatin1 = "À"
			Case "aring"
				'LATIN SMALL LETTER A WITH RING ABOVE
				ReplaceLatin1 = "å"
			Case "Aring"
				'LATIN CAPITAL LETTER A WITH RING ABOVE
				ReplaceLatin1 = "Å"
			Case "atilde"
				'LATIN SMALL LETTER A WITH TILDE
				ReplaceLatin1 = "ã"
			Case "Atilde"
				'LATIN CAPITAL LETTER A WITH TILDE
				ReplaceLatin1 = "Ã"
			Case "auml"
				'LATIN SMALL LETTER A WITH DIAERESIS
				ReplaceLatin1 = "ä"
			Case "Auml"
				'LATIN CAPITAL LETTER A WITH DIAERESIS
				ReplaceLatin1 = "Ä"
			Case "aelig"
				'LATIN SMALL LETTER AE
				ReplaceLatin1 = "æ"
			Case "AElig"
				'LATIN CAPITAL LETTER AE
				ReplaceLatin1 = "Æ"
			Case "ccedil"
				'LATIN SMALL LETTER C WITH CEDILLA
				ReplaceLatin1 = "ç"
			Case "Ccedil"
				'LATIN CAPITAL LETTER C WITH CEDILLA
				ReplaceLatin1 = "Ç"
			Case "eth"
				'LATIN SMALL LETTER ETH
				ReplaceLatin1 = "ð"
			Case "ETH"
				'LATIN CAPITAL LETTER ETH
				ReplaceLatin1 = "Ð"
			Case "eacute"
				'LATIN SMALL LETTER E WITH ACUTE
				ReplaceLatin1 = "é"
			Case "Eacute"
				'LATIN CAPITAL LETTER E WITH ACUTE
				ReplaceLatin1 = "É"
			Case "ecirc"
				'LATIN SMALL LETTER E WITH CIRCUMFLEX
				ReplaceLatin1 = "ê"
			Case "Ecirc"
				'LATIN CAPITAL LETTER E WITH CIRCUMFLEX
				ReplaceLatin1 = "Ê"
			Case "egrave"
				'LATIN SMALL LETTER E WITH GRAVE
				ReplaceLatin1 = "è"
			Case "Egrave"
				'LATIN CAPITAL LETTER E WITH GRAVE
				ReplaceLatin1 = "È"
			Case "euml"
				'LATIN SMALL LETTER E WITH DIAERESIS
				ReplaceLatin1 = "ë"
			Case "Euml"
				'LATIN CAPITAL LETTER E WITH DIAERESIS
				ReplaceLatin1 = "Ë"
			Case "iacute"
				'LATIN SMALL LETTER I WITH ACUTE
				ReplaceLatin1 = "í"
			Case "Iacute"
				'LATIN CAPITAL LETTER I WITH ACUTE
				ReplaceLatin1 = "Í"
			Case "icirc"
				'LATIN SMALL LETTER I WITH CIRCUMFLEX
				ReplaceLatin1 = "î"
			Case "Icirc"
				'LATIN CAPITAL LETTER I WITH CIRCUMFLEX
				ReplaceLatin1 = "Î"
			Case "igrave"
				'LATIN SMALL LETTER I WITH GRAVE
				ReplaceLatin1 = "ì"
			Case "Igrave"
				'LATIN CAPITAL LETTER I WITH GRAVE
				ReplaceLatin1 = "Ì"
			Case "iuml"
				'LATIN SMALL LETTER I WITH DIAERESIS
				ReplaceLatin1 = "ï"
			Case "Iuml"
				'LATIN CAPITAL LETTER I WITH DIAERESIS
				ReplaceLatin1 = "Ï"
			Case "ntilde"
				'LATIN SMALL LETTER N WITH TILDE
				ReplaceLatin1 = "ñ"
			Case "Ntilde"
				'LATIN CAPITAL LETTER N WITH TILDE
				ReplaceLatin1 = "Ñ"
			Case "oacute"
				'LATIN SMALL LETTER O WITH ACUTE
				ReplaceLatin1 = "ó"
			Case "Oacute"
				'LATIN CAPITAL LETTER O WITH ACUTE
				ReplaceLatin1 = "Ó"
			Case "ocirc"
				'LATIN SMALL LETTER O WITH CIRCUMFLEX
				ReplaceLatin1 = "ô"
			Case "Ocirc"
				'LATIN CAPITAL LETTER O WITH CIRCUMFLEX
				ReplaceLatin1 = "Ô"
			Case "ograve"
				'LATIN SMALL LETTER O WITH GRAVE
				ReplaceLatin1 = "ò"
			Case "Ograve"
				'LATIN CAPITAL LETTER O WITH GRAVE
				ReplaceLatin1 = "Ò"
			Case "oslash"
				'LATIN SMALL LETTER O WITH STROKE
				ReplaceLatin1 = "ø"
			Case "Oslash"
				'LATIN CAPITAL LETTER O WITH STROKE
				ReplaceLatin1 = "Ø"
			Case "otilde"
				'LATIN SMALL LETTER O WITH TILDE
				ReplaceLatin1 = "õ"
			Case "Otilde"
				'LATIN CAPITAL LETTER O WITH TILDE
				ReplaceLatin1 = "Õ"
			Case "ouml"
				'LATIN SMALL LETTER O WITH DIAERESIS
				ReplaceLatin1 = "ö"
			Case "Ouml"
				'LATIN CAPITAL LETTER O WITH DIAERESIS
				ReplaceLatin1 = "Ö"
			Case "szlig"
				'LATIN SMALL LETTER SHARP S
				ReplaceLatin1 = "ß"
			Case "thorn"
				'LATIN SMALL LETTER THORN
				ReplaceLatin1 = "þ"
			Case "THORN"
				'LATIN CAPITAL LETTER THORN
				ReplaceLatin1 = "Þ"
			Case "uacute"
				'LATIN SMALL LETTER U WITH ACUTE
				ReplaceLatin1 = "ú"
			Case "Uacute"
				'LATIN CAPITAL LETTER U WITH ACUTE
				ReplaceLatin1 = "Ú"
			Case "ucirc"
				'LATIN SMALL LETTER U WITH CIRCUMFLEX
				ReplaceLatin1 = "û"
			Case "Ucirc"
				'LATIN CAPITAL LETTER U WITH CIRCUMFLEX
				ReplaceLatin1 = "Û"
			Case "ugrave"
				'LATIN SMALL LETTER U WITH GRAVE
				ReplaceLatin1 = "ù"
			Case "Ugrave"
				'LATIN CAPITAL LETTER U WITH GRAVE
				ReplaceLatin1 = "Ù"
			Case "uuml"
				'LATIN SMALL LETTER U WITH DIAERESIS
				ReplaceLatin1 = "ü"
			Case "Uuml"
				'LATIN CAPITAL LETTER U WITH DIAERESIS
				ReplaceLatin1 = "Ü"
			Case "yacute"
				'LATIN SMALL LETTER Y WITH ACUTE
				ReplaceLatin1 = "ý"
			Case "Yacute"
				'LATIN CAPITAL LETTER Y WITH ACUTE
				ReplaceLatin1 = "Ý"
			Case "yuml"
				'LATIN SMALL LETTER Y WITH DIAERESIS
				ReplaceLatin1 = "ÿ"
			Case Else
				ReplaceLatin1 = ""
		End Select
	End Function
	
	''' <summary>
	''' Several macron forms have a "long" alias, e.g. "along" and "amacr" both give "ā". Only
	''' "napos" changes with vblnSimplify.
	''' </summary>
	Private Shared Function ReplaceLatin2(ByVal vstrText As String, ByVal vblnSimplify As Boolean) As String
		Select Case vstrText
			Case "abreve"
				'LATIN SMALL LETTER A WITH BREVE
				ReplaceLatin2 = "ă"
			Case "Abreve"
				'LATIN CAPITAL LETTER A WITH BREVE
				ReplaceLatin2 = "Ă"
			Case "Amacr", "Along"
				'LATIN CAPITAL LETTER A WITH MACRON
				ReplaceLatin2 = "Ā"
			Case "amacr", "along"
				'LATIN SMALL LETTER A WITH MACRON
				ReplaceLatin2 = "ā"
			Case "aogon"
				'LATIN SMALL LETTER A WITH OGONEK
				ReplaceLatin2 = "ą"
			Case "Aogon"
				'LATIN CAPITAL LETTER A WITH OGONEK
				ReplaceLatin2 = "Ą"
			Case "cacute"
				'LATIN SMALL LETTER C WITH ACUTE
				ReplaceLatin2 = "ć"
			Case "Cacute"
				'LATIN CAPITAL LETTER C WITH ACUTE
				ReplaceLatin2 = "Ć"
			Case "ccaron"
				'LATIN SMALL LETTER C WITH CARON
				ReplaceLatin2 = "č"
			Case "Ccaron"
				'LATIN CAPITAL LETTER C WITH CARON
				ReplaceLatin2 = "Č"
			Case "ccirc"
				'LATIN SMALL LETTER C WITH CIRCUMFLEX
				ReplaceLatin2 = "ĉ"
			Case "Ccirc"
				'LATIN CAPITAL LETTER C WITH CIRCUMFLEX
				ReplaceLatin2 = "Ĉ"
			Case "cdot"
				'LATIN SMALL LETTER C WITH DOT ABOVE
				ReplaceLatin2 = "ċ"
			Case "Cdot"
				'LATIN CAPITAL LETTER C WITH DOT ABOVE
				ReplaceLatin2 = "Ċ"
			Case "dcaron"
				'LATIN SMALL LETTER D WITH CARON
				ReplaceLatin2 = "ď"
			Case "Dcaron"
				'LATIN CAPITAL LETTER D WITH CARON
				ReplaceLatin2 = "Ď"
			Case "dstrok"
				'LATIN SMALL LETTER D WITH STROKE
				ReplaceLatin2 = "đ"
			Case "Dstrok"
				'LATIN CAPITAL LETTER D WITH STROKE
				ReplaceLatin2 = "Đ"
			Case "ecaron"
				'LATIN SMALL LETTER E WITH CARON
				ReplaceLatin2 = "ě"
			Case "Ecaron"
				'LATIN CAPITAL LETTER E WITH CARON
				ReplaceLatin2 = "Ě"
			Case "edot"
				'LATIN SMALL LETTER E WITH DOT ABOVE
				ReplaceLatin2 = "ė"
			Case "Edot"
				'LATIN CAPITAL LETTER E WITH DOT ABOVE
				ReplaceLatin2 = "Ė"
			Case "Emacr", "Elong"
				'LATIN CAPITAL LETTER E WITH MACRON
				ReplaceLatin2 = "Ē"
			Case "emacr", "elong"
				'LATIN SMALL LETTER E WITH MACRON
				ReplaceLatin2 = "ē"
			Case "eogon"
				'LATIN SMALL LETTER E WITH OGONEK
				ReplaceLatin2 = "ę"
			Case "Eogon"
				'LATIN CAPITAL LETTER E WITH OGONEK
				ReplaceLatin2 = "Ę"
			Case "gacute"
				'LATIN SMALL LETTER G WITH ACUTE
				ReplaceLatin2 = "ǵ"
			Case "gbreve"
				'LATIN SMALL LETTER G WITH BREVE
				ReplaceLatin2 = "ğ"
			Case "Gbreve"
				'LATIN CAPITAL LETTER G WITH BREVE
				ReplaceLatin2 = "Ğ"
			Case "Gcedil"
				'LATIN CAPITAL LETTER G WITH CEDILLA
				ReplaceLatin2 = "Ģ"
			Case "gcirc"
				'LATIN SMALL LETTER G WITH CIRCUMFLEX
				ReplaceLatin2 = "ĝ"
			Case "Gcirc"
				'LATIN CAPITAL LETTER G WITH CIRCUMFLEX
				ReplaceLatin2 = "Ĝ"
			Case "gdot"
				'LATIN SMALL LETTER G WITH DOT ABOVE
				ReplaceLatin2 = "ġ"
			Case "Gdot"
				'LATIN CAPITAL LETTER G WITH DOT ABOVE
				ReplaceLatin2 = "Ġ"
			Case "hcirc"
				'LATIN SMALL LETTER H WITH CIRCUMFLEX
				ReplaceLatin2 = "ĥ"
			Case "Hcirc"
				'LATIN CAPITAL LETTER H WITH CIRCUMFLEX
				ReplaceLatin2 = "Ĥ"
			Case "hstrok"
				'LATIN SMALL LETTER H WITH STROKE
				ReplaceLatin2 = "ħ"
			Case "Hstrok"
				'LATIN CAPITAL LETTER H WITH STROKE
				ReplaceLatin2 = "Ħ"
			Case "Idot"
				'LATIN CAPITAL LETTER I WITH DOT ABOVE
				ReplaceLatin2 = "İ"
			Case "Imacr", "Ilong"
				'LATIN CAPITAL LETTER I WITH MACRON
				ReplaceLatin2 = "Ī"
			Case "imacr", "ilong"
				'LATIN SMALL LETTER I WITH MACRON
				ReplaceLatin2 = "ī"
			Case "ijlig"
				'LATIN SMALL LIGATURE IJ
				ReplaceLatin2 = "ĳ"
			Case "IJlig"
				'LATIN CAPITAL LIGATURE IJ
				ReplaceLatin2 = "Ĳ"
			Case "inodot"
				'LATIN SMALL LETTER DOTLESS I
				ReplaceLatin2 = "ı"
			Case "iogon"
				'LATIN SMALL LETTER I WITH OGONEK
				ReplaceLatin2 = "į"
			Case "Iogon"
				'LATIN CAPITAL LETTER I WITH OGONEK
				ReplaceLatin2 = "Į"
			Case "itilde"
				'LATIN SMALL LETTER I WITH TILDE
				ReplaceLatin2 = "ĩ"
			Case "Itilde"
				'LATIN CAPITAL LETTER I WITH TILDE
				ReplaceLatin2 = "Ĩ"
			Case "jcirc"
				'LATIN SMALL LETTER J WITH CIRCUMFLEX
				ReplaceLatin2 = "ĵ"
			Case "Jcirc"
				'LATIN CAPITAL LETTER J WITH CIRCUMFLEX
				ReplaceLatin2 = "Ĵ"
			Case "kcedil"
				'LATIN SMALL LETTER K WITH CEDILLA
				ReplaceLatin2 = "ķ"
			Case "Kcedil"
				'LATIN CAPITAL LETTER K WITH CEDILLA
				ReplaceLatin2 = "Ķ"
			Case "kgreen"
				'LATIN SMALL LETTER KRA
				ReplaceLatin2 = "ĸ"
			Case "lacute"
				'LATIN SMALL LETTER L WITH ACUTE
				ReplaceLatin2 = "ĺ"
			Case "Lacute"
				'LATIN CAPITAL LETTER L WITH ACUTE
				ReplaceLatin2 = "Ĺ"
			Case "lcaron"
				'LATIN SMALL LETTER L WITH CARON
				ReplaceLatin2 = "ľ"
			Case "Lcaron"
				'LATIN CAPITAL LETTER L WITH CARON
				ReplaceLatin2 = "Ľ"
			Case "lcedil"
				'LATIN SMALL LETTER L WITH CEDILLA
				ReplaceLatin2 = "ļ"
			Case "Lcedil"
				'LATIN CAPITAL LETTER L WITH CEDILLA
				ReplaceLatin2 = "Ļ"
			Case "lmidot"
				'LATIN SMALL LETTER L WITH MIDDLE DOT
				ReplaceLatin2 = "ŀ"
			Case "Lmidot"
				'LATIN CAPITAL LETTER L WITH MIDDLE DOT
				ReplaceLatin2 = "Ŀ"
			Case "lstrok"
				'LATIN SMALL LETTER L WITH STROKE
				ReplaceLatin2 = "ł"
			Case "Lstrok"
				'LATIN CAPITAL LETTER L WITH STROKE
				ReplaceLatin2 = "Ł"
			Case "nacute"
				'LATIN SMALL LETTER N WITH ACUTE
				ReplaceLatin2 = "ń"
			Case "Nacute"
				'LATIN CAPITAL LETTER N WITH ACUTE
				ReplaceLatin2 = "Ń"
			Case "eng"
				'LATIN SMALL LETTER ENG
				ReplaceLatin2 = "ŋ"
			Case "ENG"
				'LATIN CAPITAL LETTER ENG
				ReplaceLatin2 = "Ŋ"
			Case "napos"
				'LATIN SMALL LETTER N PRECEDED BY APOSTROPHE
				ReplaceLatin2 = IIfStr(vblnSimplify, "'", "ŉ")
			Case "ncaron"
				'LATIN SMALL LETTER N WITH CARON
				ReplaceLatin2 = "ň"
			Case "Ncaron"
				'LATIN CAPITAL LETTER N WITH CARON
				ReplaceLatin2 = "Ň"
			Case "ncedil"
				'LATIN SMALL LETTER N WITH CEDILLA
				ReplaceLatin2 = "ņ"
			Case "Ncedil"
				'LATIN CAPITAL LETTER N WITH CEDILLA
				ReplaceLatin2 = "Ņ"
			Case "odblac"
				'LATIN SMALL LETTER O WITH DOUBLE ACUTE
				ReplaceLatin2 = "ő"
			Case "Odblac"
				'LATIN CAPITAL LETTER O WITH DOUBLE ACUTE
				ReplaceLatin2 = "Ő"
			Case "omacr", "olong"
				'LATIN SMALL LETTER O WITH MACRON
				ReplaceLatin2 = "ō"
			Case "Omacr", "Olong"
				'LATIN CAPITAL LETTER O WITH MACRON
				ReplaceLatin2 = "Ō"
			Case "oelig"
				'LATIN SMALL LIGATURE OE
				ReplaceLatin2 = "œ"
			Case "OElig"
				'LATIN CAPITAL LIGATURE OE
				ReplaceLatin2 = "Œ"
			Case "racute"
				'LATIN SMALL LETTER R WITH ACUTE
				ReplaceLatin2 = "ŕ"
			Case "Racute"
				'LATIN CAPITAL LETTER R WITH ACUTE
				ReplaceLatin2 = "Ŕ"
			Case "rcaron"
				'LATIN SMALL LETTER R WITH CARON
				ReplaceLatin2 = "ř"
			Case "Rcaron"
				'LATIN CAPITAL LETTER R WITH CARON
				ReplaceLatin2 = "Ř"
			Case "rcedil"
				'LATIN SMALL LETTER R WITH CEDILLA
				ReplaceLatin2 = "ŗ"
			Case "Rcedil"
				'LATIN CAPITAL LETTER R WITH CEDILLA
				ReplaceLatin2 = "Ŗ"
			Case "sacute"
				'LATIN SMALL LETTER S WITH ACUTE
				ReplaceLatin2 = "ś"
			Case "Sacute"
				'LATIN CAPITAL LETTER S WITH ACUTE
				ReplaceLatin2 = "Ś"
			Case "scaron"
				'LATIN SMALL LETTER S WITH CARON
				ReplaceLatin2 = "š"
			Case "Scaron"
				'LATIN CAPITAL LETTER S WITH CARON
				ReplaceLatin2 = "Š"
			Case "scedil"
				'LATIN SMALL LETTER S WITH CEDILLA
				ReplaceLatin2 = "ş"
			Case "Scedil"
				'LATIN CAPITAL LETTER S WITH CEDILLA
				ReplaceLatin2 = "Ş"
			Case "scirc"
				'LATIN SMALL LETTER S WITH CIRCUMFLEX
				ReplaceLatin2 = "ŝ"
			Case "Scirc"
				'LATIN CAPITAL LETTER S WITH CIRCUMFLEX
				ReplaceLatin2 = "Ŝ"
			Case "tcaron"
				'LATIN SMALL LETTER T WITH CARON
				ReplaceLatin2 = "ť"
			Case "Tcaron"
				'LATIN CAPITAL LETTER T WITH CARON
				ReplaceLatin2 = "Ť"
			Case "tcedil"
				'LATIN SMALL LETTER T WITH CEDILLA
				ReplaceLatin2 = "ţ"
			Case "Tcedil"
				'LATIN CAPITAL LETTER T WITH CEDILLA
				ReplaceLatin2 = "Ţ"
			Case "tstrok"
				'LATIN SMALL LETTER T WITH STROKE
				ReplaceLatin2 = "ŧ"
			Case "Tstrok"
				'LATIN CAPITAL LETTER T WITH STROKE
				ReplaceLatin2 = "Ŧ"
			Case "ubreve"
				'LATIN SMALL LETTER U WITH BREVE
				ReplaceLatin2 = "ŭ"
			Case "Ubreve"
				'LATIN CAPITAL LETTER U WITH BREVE
				ReplaceLatin2 = "Ŭ"
			Case "udblac"
				'LATIN SMALL LETTER U WITH DOUBLE ACUTE
				ReplaceLatin2 = "ű"
			Case "Udblac"
				'LATIN CAPITAL LETTER U WITH DOUBLE ACUTE
				ReplaceLatin2 = "Ű"
			Case "umacr", "ulong"
				'LATIN SMALL LETTER U WITH MACRON
				ReplaceLatin2 = "ū"
			Case "Umacr", "Ulong"
				'LATIN CAPITAL LETTER U WITH MACRON
				ReplaceLatin2 = "Ū"
			Case "uogon"
				'LATIN SMALL LETTER U WITH OGONEK
				ReplaceLatin2 = "ų"
			Case "Uogon"
				'LATIN CAPITAL LETTER U WITH OGONEK
				ReplaceLatin2 = "Ų"
			Case "uring"
				'LATIN SMALL LETTER U WITH RING ABOVE
				ReplaceLatin2 = "ů"
			Case "Uring"
				'LATIN CAPITAL LETTER U WITH RING ABOVE
				ReplaceLatin2 = "Ů"
			Case "utilde"
				'LATIN SMALL LETTER U WITH TILDE
				ReplaceLatin2 = "ũ"
			Case "Utilde"
				'LATIN CAPITAL LETTER U WITH TILDE
				ReplaceLatin2 = "Ũ"
			Case "wcirc"
				'LATIN SMALL LETTER W WITH CIRCUMFLEX
				ReplaceLatin2 = "ŵ"
			Case "Wcirc"
				'LATIN CAPITAL LETTER W WITH CIRCUMFLEX
				ReplaceLatin2 = "Ŵ"
			Case "ycirc"
				'LATIN SMALL LETTER Y WITH CIRCUMFLEX
				ReplaceLatin2 = "ŷ"
			Case "Ycirc"
				'LATIN CAPITAL LETTER Y WITH CIRCUMFLEX
				ReplaceLatin2 = "Ŷ"
			Case "Ymacr", "Ylong"
				'LATIN CAPITAL LETTER Y WITH MACRON
				ReplaceLatin2 = "Ȳ"
			Case "ymacr", "ylong"
				'LATIN SMALL LETTER Y WITH MACRON
				ReplaceLatin2 = "ȳ"
			Case "Yuml"
				'LATIN CAPITAL LETTER Y WITH DIAERESIS
				ReplaceLatin2 = "Ÿ"
			Case "zacute"
				'LATIN SMALL LETTER Z WITH ACUTE
				ReplaceLatin2 = "ź"
			Case "Zacute"
				'LATIN CAPITAL LETTER Z WITH ACUTE
				ReplaceLatin2 = "Ź"
			Case "zcaron"
				'LATIN SMALL LETTER Z WITH CARON
				ReplaceLatin2 = "ž"
			Case "Zcaron"
				'LATIN CAPITAL LETTER Z WITH CARON
				ReplaceLatin2 = "Ž"
			Case "zdot"
				'LATIN SMALL LETTER Z WITH DOT ABOVE
				ReplaceLatin2 = "ż"
			Case "Zdot"
				'LATIN CAPITAL LETTER Z WITH DOT ABOVE
				ReplaceLatin2 = "Ż"
			Case Else
				ReplaceLatin2 = ""
		End Select
	End Function
	
	''' <summary>
	''' Small and capital letters are separate cases: "sigma" gives "σ" and "Sigma" gives "Σ".
	''' "sigmaf" and "sigmav" both give the final form "ς".
	''' </summary>
	Private Shared Function ReplaceGreek(ByVal vstrText As String) As String
		'In der ANSI/ASCII_latin-Tabelle gibt es keine griechischen Buchstaben
		
		Select Case vstrText
			Case "alpha"
				ReplaceGreek = "α"
			Case "beta"
				ReplaceGreek = "β"
			Case "gamma"
				ReplaceGreek = "γ"
			Case "delta"
				ReplaceGreek = "δ"
			Case "epsilon"
				ReplaceGreek = "ε"
			Case "zeta"
				ReplaceGreek = "ζ"
			Case "eta"
				ReplaceGreek = "η"
			Case "theta"
				ReplaceGreek = "θ"
			Case "iota"
				ReplaceGreek = "ι"
			Case "kappa"
				ReplaceGreek = "κ"
			Case "lambda", "lamba"
				ReplaceGreek = "λ"
			Case "mu"
				ReplaceGreek = "μ"
			Case "nu"
				ReplaceGreek = "ν"
			Case "xi"
				ReplaceGreek = "ξ"
			Case "omicron"
				ReplaceGreek = "ο"
			Case "pi"
				ReplaceGreek = "π"
			Case "rho"
				ReplaceGreek = "ρ"
			Case "sigmaf", "sigmav"
				ReplaceGreek = "ς"
			Case "sigma"
				ReplaceGreek = "σ"
			Case "tau"
				ReplaceGreek = "τ"
			Case "upsilon"
				ReplaceGreek = "υ"
			Case "phi"
				ReplaceGreek = "φ"
			Case "chi"
				ReplaceGreek = "χ"
			Case "psi"
				ReplaceGreek = "ψ"
			Case "omega"
				ReplaceGreek = "ω"
			Case "Alpha"
				ReplaceGreek = "Α"
			Case "Beta"
				ReplaceGreek = "Β"
			Case "Gamma"
				ReplaceGreek = "Γ"
			Case "Delta"
				ReplaceGreek = "Δ"
			Case "Epsilon"
				ReplaceGreek = "Ε"
			Case "Zeta"
				ReplaceGreek = "Ζ"
			Case "Eta"
				ReplaceGreek = "Η"
			Case "Theta"
				ReplaceGreek = "Θ"
			Case "Iota"
				ReplaceGreek = "Ι"
			Case "Kappa"
				ReplaceGreek = "Κ"
			Case "Lambda", "Lamba"
				ReplaceGreek = "Λ"
			Case "Mu"
				ReplaceGreek = "Μ"
			Case "Nu"
				ReplaceGreek = "Ν"
			Case "Xi"
				ReplaceGreek = "Ξ"
			Case "Omicron"
				ReplaceGreek = "Ο"
			Case "Pi"
				ReplaceGreek = "Π"
			Case "Rho"
				ReplaceGreek = "Ρ"
			Case "Sigma"
				ReplaceGreek = "Σ"
			Case "Tau"
				ReplaceGreek = "Τ"
			Case "Upsilon"
				ReplaceGreek = "Υ"
			Case "Phi"
				ReplaceGreek = "Φ"
			Case "Chi"
				ReplaceGreek = "Χ"
			Case "Psi"
				ReplaceGreek = "Ψ"
			Case "Omega"
				ReplaceGreek = "Ω"
			Case Else
				ReplaceGreek = ""
		End Select
	End Function
	
	''' <summary>
	''' Also answers the codes that Replacement writes ("lt", "gt", "amp", "quot", "nbsp", "lcub",
	''' "vert", "rcub", "rarr"), through the shared mstrISO_ constants.
	''' </summary>
	Private Shared Function ReplaceNum(ByVal vstrText As String, ByVal vblnSimplify As Boolean) As String
		Select Case vstrText
			Case "half"
                ReplaceNum = "½"
            Case "frac12"
                ReplaceNum = "½"
            Case "frac14"
                ReplaceNum = "¼"
            Case "frac34"
                ReplaceNum = "¾"
            Case "frac18"
                ReplaceNum = "⅛"
            Case "frac38"
                ReplaceNum = "⅜"
            Case "frac58"
                ReplaceNum = "⅝"
            Case "frac78"
                ReplaceNum = "⅞"
            Case "sup1"
                ReplaceNum = "¹"
            Case "sup2"
                ReplaceNum = "²"
            Case "sup3"
                ReplaceNum = "³"
            Case "plus"
                ReplaceNum = "+"
            Case "plusmn"
                ReplaceNum = "±"
            Case mstrISO_LT
                ReplaceNum = "<"
            Case "equals"
                ReplaceNum = "="
            Case mstrISO_GT
                ReplaceNum = ">"
            Case "divide"
                ReplaceNum = "÷"
            Case "times"
                ReplaceNum = "×"
            Case "curren"
                'currency sign
                ReplaceNum = "¤"
            Case "pound"
                ReplaceNum = "£"
            Case "dollar"
                ReplaceNum = "$"
            Case "cent"
                ReplaceNum = "¢"
            Case "yen"
                ReplaceNum = "¥"
            Case "euro"
                ReplaceNum = "€"
            Case "num"
                ReplaceNum = "#"
            Case "percnt"
                ReplaceNum = "%"
            Case mstrISO_AMP
                ReplaceNum = "&"
            Case "ast"
                ReplaceNum = "*"
            Case "commat"
                ReplaceNum = "@"
            Case "lsqb"
                ReplaceNum = "["
            Case "bsol"
                'Backslash
                ReplaceNum = "\"
            Case "rsqb"
                ReplaceNum = "]"
            Case mstrISO_LCUB
                ReplaceNum = "{"
            Case "horbar"
                ReplaceNum = "―"
            Case "verbar"
                ReplaceNum = "|"
            Case mstrISO_RCUB
                ReplaceNum = "}"
            Case "micro"
                ReplaceNum = "µ"
            Case "ohm"
                ReplaceNum = "Ω"
            Case "deg"
                ReplaceNum = "°"
            Case "ordm"
                ReplaceNum = IIfStr(vblnSimplify, "~''~", "º")
            Case "ordf"
                ReplaceNum = IIfStr(vblnSimplify, "ô", "ª")
            Case "sect"
                ReplaceNum = "§"
            Case "para"
                ReplaceNum = "¶"
            Case "middot"
                ReplaceNum = "·"
            Case "middot2"
                ' Without vblnSimplify this returns "?", which SReplace reports as unexpected.
                ' "sung" below always does.
                ReplaceNum = IIfStr(vblnSimplify, "·", "?")
            Case "larr"
                '"leftwards arrow"
                ReplaceNum = "←"
            Case mstrISO_RARR
                '"rightwards arrow"
                ReplaceNum = "→"
            Case "uarr"
                '"upwards arrow"
                ReplaceNum = "↑"
            Case "darr"
                '"downwards arrow"
                ReplaceNum = "↓"
            Case "copy"
                ReplaceNum = "©"
            Case "reg"
                ReplaceNum = "®"
            Case "sol"
                '"solidus" (slash)
                ReplaceNum = "/"
            Case "trade"
                ReplaceNum = "™"
            Case "brvbar"
                '"broken vertical bar"
                ReplaceNum = "¦"
            Case "not"
                ReplaceNum = "¬"
            Case "sung"
                ReplaceNum = "?"
            Case "excl"
                ReplaceNum = "!"
            Case "iexcl"
                ReplaceNum = "¡"
            Case mstrISO_QUOT
                ReplaceNum = """"
            Case "apos"
                ReplaceNum = "'"
            Case "lpar"
                ReplaceNum = "("
            Case "rpar"
                ReplaceNum = ")"
            Case "comma"
                ReplaceNum = ","
            Case "lowbar"
                ReplaceNum = "_"
            Case "hyphen"
                ReplaceNum = "-"
            Case "period"
                ReplaceNum = "."
            Case "colon"
                ReplaceNum = ":"
            Case "semi"
                ReplaceNum = ";"
            Case "quest"
                ReplaceNum = "?"
            Case "iquest"
                ReplaceNum = "¿"
            Case "laquo"
                ReplaceNum = IIfStr(vblnSimplify, """", "«")
            Case "raquo"
                ReplaceNum = IIfStr(vblnSimplify, """", "»")
            Case "lsquo"
                ReplaceNum = IIfStr(vblnSimplify, "'", "‘")
            Case "rsquo"
                ReplaceNum = IIfStr(vblnSimplify, "'", "’")
            Case "ldquo"
                ReplaceNum = IIfStr(vblnSimplify, """", ChrW(&H201C))
            Case "rdquo"
                ReplaceNum = IIfStr(vblnSimplify, """", ChrW(&H201D))
            Case mstrISO_NBSP
                ' With vblnSimplify this is a normal space; otherwise it is the no-break space
                ' U+00A0.
                ReplaceNum = IIfStr(vblnSimplify, " ", ChrW(&HA0))
            Case "shy"
                ReplaceNum = ChrW(&HAD)
            Case "tilde"
                ReplaceNum = "˜"
            Case mstrISO_LCUB
                ReplaceNum = "{"
            Case mstrISO_VERT
                ReplaceNum = "|"
            Case mstrISO_RCUB
                ReplaceNum = "}"
            Case Else
                ReplaceNum = ""
		End Select
	End Function
	
	Private Shared Function ReplacePub(ByVal vstrText As String, ByVal vblnSimplify As Boolean) As String
		Select Case vstrText
			' These typographic spaces are kept as they are even with vblnSimplify, unlike "nbsp"
			' in ReplaceNum.
			Case "emsp"
				ReplacePub = ChrW(&H2003)
			Case "ensp"
				ReplacePub = ChrW(&H2002)
			Case "emsp13"
				ReplacePub = ChrW(&H2004)
			Case "emsp14"
				ReplacePub = ChrW(&H2005)
			Case "numsp"
				ReplacePub = ChrW(&H2007)
			Case "puncsp"
				ReplacePub = ChrW(&H2008)
			Case "thinsp"
				ReplacePub = ChrW(&H2009)
			Case "hairsp"
				ReplacePub = ChrW(&H200A)
			Case "mdash"
				' Simplifying an em dash gives an en dash, not "-". Only "ndash" and "dash" become
				' "-".
				ReplacePub = IIfStr(vblnSimplify, "–", "—")
			Case "ndash"
				ReplacePub = IIfStr(vblnSimplify, "-", "–")
			Case "dash"
				ReplacePub = IIfStr(vblnSimplify, "-", "‒")
			Case "blank"
				ReplacePub = " "
			Case "hellip"
				ReplacePub = IIfStr(vblnSimplify, "...", "…")
			Case "nldr"
				ReplacePub = "‥"
			Case "frac13"
				ReplacePub = "⅓"
			Case "frac23"
				ReplacePub = "⅔"
			Case "frac15"
				ReplacePub = "⅕"
			Case "frac25"
				ReplacePub = "⅖"
			Case "frac35"
				ReplacePub = "⅗"
			Case "frac45"
				ReplacePub = "⅘"
			Case "frac16"
				ReplacePub = "⅙"
			Case "frac56"
				ReplacePub = "⅚"
			Case "incare"
				'"in care of"
				ReplacePub = "℅"
			' These names return "?", so SReplace reports each of them through UnexpectedCase and
			' inserts "?".
			Case "block"
				ReplacePub = "?"
			Case "uhblk"
				ReplacePub = "?"
			Case "lhblk"
				ReplacePub = "?"
			Case "blk14"
				ReplacePub = "?"
			Case "blk12"
				ReplacePub = "?"
			Case "blk34"
				ReplacePub = "?"
			Case "marker"
				ReplacePub = "?"
			Case "cir"
				ReplacePub = "∘"
			Case "squ"
				ReplacePub = "□"
			Case "rect"
				ReplacePub = "▭"
			Case "utri"
				ReplacePub = "▵"
			Case "dtri"
				ReplacePub = "▿"
			Case "star"
				ReplacePub = "⋆"
			Case "bull"
				ReplacePub = "•"
			Case "squf"
				ReplacePub = "■"
			Case "utrif"
				ReplacePub = "▴"
			Case "dtrif"
				ReplacePub = "▾"
			Case "ltrif"
				ReplacePub = "◂"
			Case "rtrif"
				ReplacePub = "▸"
			Case "clubs"
				ReplacePub = "♣"
			Case "diams"
				ReplacePub = "♢"
			Case "hearts"
				ReplacePub = "♡"
			Case "spades"
				ReplacePub = "♠"
			Case "malt"
				ReplacePub = "✠"
			Case "dagger"
				ReplacePub = "†"
			Case "Dagger"
				ReplacePub = "‡"
			Case "check"
				ReplacePub = "✓"
			Case "cross"
				ReplacePub = "?"
			Case "sharp"
				ReplacePub = "♯"
			Case "flat"
				ReplacePub = "♭"
			Case "male"
				ReplacePub = "♂"
			Case "female"
				ReplacePub = "♀"
			Case "phone"
				ReplacePub = "?"
			Case "copysr"
				ReplacePub = "?"
			Case "caret"
				ReplacePub = IIfStr(vblnSimplify, "^", "‸")
			Case "lsquor"
				ReplacePub = IIfStr(vblnSimplify, "'", "‘")
			Case "ldquor"
				ReplacePub = IIfStr(vblnSimplify, """", "〝")
			Case "fflig"
				ReplacePub = "ﬀ"
			Case "filig"
				ReplacePub = "ﬁ"
			Case "fjlig"
				' &HEAED lies in the Unicode private use area, so how it shows depends on the
				' font.
				ReplacePub = ChrW(&HEAED)
			Case "ffilig"
				ReplacePub = "ﬃ"
			Case "ffllig"
				ReplacePub = "ﬄ"
			Case "fllig"
				ReplacePub = "ﬂ"
			Case "mldr"
				ReplacePub = "…"
			Case "rdquor"
				ReplacePub = IIfStr(vblnSimplify, """", "〞")
			Case "rsquor"
				ReplacePub = IIfStr(vblnSimplify, "'", "’")
			Case "vellip"
				ReplacePub = "⋮"
			Case "hybull"
				ReplacePub = "⁃"
			Case "loz"
				'"lozenge"
				ReplacePub = "◊"
			Case "lozf"
				ReplacePub = "♦"
			Case "ltri"
				ReplacePub = "◃"
			Case "rtri"
				ReplacePub = "▹"
			Case "starf"
				'"black star"
				ReplacePub = "★"
			Case "natur"
				ReplacePub = "♮"
			Case "rx"
				ReplacePub = "℞"
			Case "sext"
				ReplacePub = "?"
			Case "target"
				ReplacePub = "⊚"
			Case "dlcrop"
				ReplacePub = "⌍"
			Case "drcrop"
				ReplacePub = "⌌"
			Case "ulcrop"
				ReplacePub = "⌏"
			Case "urcrop"
				ReplacePub = "⌎"
			Case Else
				ReplacePub = ""
		End Select
	End Function
	
	''' <summary>
	''' Asked after ReplaceNum, ReplacePub and ReplaceTech. For names also listed there, such as
	''' "plusmn", "times", "deg", "not", "rarr" and "equiv", the earlier results are used, and
	''' "oslash" comes from ReplaceLatin1. vblnSimplify changes nothing here.
	''' </summary>
	Private Shared Function ReplaceMath(ByVal vstrText As String, ByVal vblnSimplify As Boolean) As String
		Select Case vstrText
			Case "int"
				'Integralzeichen
				ReplaceMath = "∫"
			Case "sum"
				'Summenzeichen
				ReplaceMath = "∑"
			Case "prod"
				ReplaceMath = "∏"
			Case "radic"
				'Wurzelzeichen
				ReplaceMath = "√"
			Case "minus"
				ReplaceMath = "−"
			Case "plusmn"
				ReplaceMath = "±"
			Case "infin"
				ReplaceMath = "∞"
			Case "asymp"
				ReplaceMath = "≈"
			Case "prop"
				ReplaceMath = "∝"
			Case "equiv"
				ReplaceMath = "≡"
			Case mstrISO_NE
				ReplaceMath = "≠"
			Case "le"
				ReplaceMath = "≤"
			Case "ge"
				ReplaceMath = "≥"
			Case "times"
				ReplaceMath = "×"
			Case "middot"
				ReplaceMath = "·"
			Case "divide"
				ReplaceMath = "÷"
			Case "part"
				ReplaceMath = "∂"
			Case "prime"
				ReplaceMath = "′"
			Case "Prime"
				ReplaceMath = "″"
			Case "nabla"
				ReplaceMath = "∇"
			Case "permil"
				ReplaceMath = "‰"
			Case "deg"
				ReplaceMath = "°"
			Case "there4"
				ReplaceMath = "∴"
			Case "oslash"
				ReplaceMath = "ø"
			Case "isin"
				ReplaceMath = "∈"
			Case "cap"
				ReplaceMath = "∩"
			Case "cup"
				ReplaceMath = "∪"
			Case "sub"
				ReplaceMath = "⊂"
			Case "sup"
				ReplaceMath = "⊃"
			Case "sube"
				ReplaceMath = "⊆"
			Case "supe"
				ReplaceMath = "⊇"
			Case "not"
				ReplaceMath = "¬"
			Case "and"
				ReplaceMath = "∧"
			Case "or"
				ReplaceMath = "∨"
			Case "exist"
				ReplaceMath = "∃"
			Case "forall"
				ReplaceMath = "∀"
			Case "rArr"
				ReplaceMath = "⇒"
			Case "hArr"
				ReplaceMath = "⇔"
			Case mstrISO_RARR
				ReplaceMath = "→"
			Case "harr"
				ReplaceMath = "↔"
			Case "uarr"
				ReplaceMath = "↑"
			Case "alefsym"
				ReplaceMath = "ℵ"
			Case "notin"
				ReplaceMath = "∉"
			Case Else
				ReplaceMath = ""
		End Select
	End Function
	
	''' <summary>
	''' Asked before ReplaceMath, so its "equiv" result ("==" when simplifying) is the one SReplace
	''' uses.
	''' </summary>
	Private Shared Function ReplaceTech(ByVal vstrText As String, ByVal vblnSimplify As Boolean) As String
		Dim strReplacement As String = ""
		Select Case vstrText
			Case "equiv"
				'U-Code 8801. Identisch-Zeichen
				strReplacement = IIfStr(vblnSimplify, "==", "≡")
			Case Else
		End Select
		ReplaceTech = strReplacement
	End Function
	
	''' <summary>
	''' Consulted only when SReplace gets vblnIncludeEntLKG. Some results are marker words ("fam",
	''' "pop") rather than characters. "tilde" is answered earlier by ReplaceNum.
	''' </summary>
	Private Shared Function ReplaceEntLKG(ByVal vstrText As String) As String
		Select Case vstrText
			Case "tilde"
				ReplaceEntLKG = "~"
			Case "cedil"
				ReplaceEntLKG = "pop"
			Case "lsaquo"
				'"single left-pointing angle quotation mark"
				ReplaceEntLKG = "fam"
			Case "rsaquo"
				ReplaceEntLKG = "pop"
			Case "acute"
				ReplaceEntLKG = "‚"
			Case "grave"
				ReplaceEntLKG = "‛"
			Case "bogen"
				ReplaceEntLKG = "͡"
			Case Else
				ReplaceEntLKG = ""
		End Select
	End Function
End Class
