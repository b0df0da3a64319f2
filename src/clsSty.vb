' Holds one text style (font name, size, colour, font flags, fix-style flags, auto-delete flags, a
' colour type and a right-to-left flag) and moves it between memory, DataTable rows and line-based
' text files. Load and Save come in matched pairs whose field order and column names must agree,
' with CreateColumns and UpdateColumns shaping the table beforehand, while LoadVT1 and LoadVT2
' read older formats. Each loader runs the UpgradeTo routines for whatever its source format
' predates: these infer the auto-delete flags, the colour type from preset style sets, and
' right-to-left from the reverse flag or font name. At drawing time TextColor resolves the colour
' type against a clsColors scheme, and SetFixStyleProperties copies the fixed aspects onto a
' clsPrinSty.
Option Strict Off
Option Explicit On

Friend Class clsSty
	
	''' <summary>
	''' Single-character shortcuts of the built-in styles. Tag wraps a shortcut as "[sty x]", so the
	''' normal-text shortcut gives the same tag as TagOfStandardStyle.
	''' </summary>
	Friend Const mstrSHORTCUT_TEXT_NORMAL As String = "0"
	Friend Const mstrSHORTCUT_TEXT_BOLD As String = "f"
	Friend Const mstrSHORTCUT_TEXT_ITALIC As String = "i"
	Friend Const mstrSHORTCUT_TEXT_UNDERLINE As String = "u"
	Friend Const mstrSHORTCUT_GRAMMAR_NORMAL As String = "k"
	Friend Const mstrSHORTCUT_GRAMMAR_BOLD As String = "g"
	Friend Const mstrSHORTCUT_GRAMMAR_UNDERLINE As String = "v"
	Friend Const mstrSHORTCUT_TEXT_RED As String = "r"
	Friend Const mstrSHORTCUT_TEXT_BLUE As String = "b"
	Friend Const mstrSHORTCUT_TEXT_BLUE_BOLD As String = "c"
	Friend Const mstrSHORTCUT_TEXT_BLUE_UNDERLINE As String = "d"
	
	''' <summary>
	''' Shortcut checked in UpgradeToV30017: a style with this shortcut is not mapped to TextNormal
	''' even when its colour is black.
	''' </summary>
	Friend Const mstrSHORTCUT_STYADD As String = "+"
	
	Friend Const mstrNAME_ADD_GIV As String = "" 'Marker for "Benutzt nur Style"
	
	''' <summary>
	''' Upper bound, not count, of mblnFixStyle: the array has 11 flags, indexes 0 to 10, one per
	''' menuFixStyleType member.
	''' </summary>
	Friend Const mintM_FIX_STYLE As Integer = 10
	
	''' <summary>
	''' Each member's value is both an index into mblnFixStyle and, plus one, the character position
	''' in the fix-style string, so reordering or inserting members changes how stored data is read.
	''' </summary>
	Friend Enum menuFixStyleType
		Name
		Size
		Color
		Bold
		Italic
		Underline
		StrikeOut
		SuperScript
		SubScript
		Hidden
		Reverse
	End Enum
	''' <summary>
	''' Values 1 to 28 equal the item indexes ToCbo fills, so item index and colour type coincide,
	''' e.g. TextRed = 8 is the ninth item; Absolute (0) means the style's own mcolColor is used
	''' instead of a scheme colour.
	''' </summary>
	Friend Enum menuColorType
		'ACHTUNG: By value in Load()!
		Absolute
		' Don't change order: Used by modMain.TxtClrTyp()
		TextNormal
		TextBold
		TextItalic
		TextUnderline
		GrammarNormal
		GrammarBold
		GrammarUnderline
		TextRed
		TextOrange
		TextYellow
		TextGreen
		TextBlue
		TextDarkRed
		TextDarkOrange
		TextDarkYellow
		TextDarkGreen
		TextDarkBlue
		AddWrd
		AddPhr
		AddGap
		AddGiv
		AddRig
		AddWro
		AddInf
		AddPuz
		AddSep
		AddMed
		AddIpa
	End Enum
	''' <summary>
	''' Its values are one lower than the same-named menuColorType members: TextBold is 1 here and 2
	''' there.
	''' </summary>
	Friend Enum menuType
		TextNormal
		TextBold
		TextItalic
		TextUnderline
		GrammarNormal
		GrammarBold
		GrammarUnderline
	End Enum
	''' <summary>
	''' Equals the highest menuColorType value (AddIpa = 28). ToCbo loops from 1 to this bound, so a
	''' new colour type needs both this constant and a new Case there.
	''' </summary>
	Friend Const mintNCOLOR_TYPE As Integer = 28
	''' <summary>
	''' Fills a combo box with one label per colour type, each taken from a Ty call: the Absolute
	''' (own colour) entry at index 0, then labels for 1 to mintNCOLOR_TYPE in enum order.
	''' </summary>
	Friend Shared Sub ToCbo(ByVal vcbo As System.Windows.Forms.ComboBox)
		Dim eintColor As Integer
		Dim strColor As String
		
		With vcbo
			' Cleared first, so repeated calls do not append a second set and indexes stay aligned
			' with menuColorType.
			.Items.Clear()
			.Items.Add(Ty("(Eigene Farbe)§06891§"))
			
			For eintColor = 1 To mintNCOLOR_TYPE
				strColor = ""
				Select Case eintColor
					Case 0
						UnexpectedCase("")
					Case 1
						strColor = Ty("Text normal§06892§")
					Case 2
						strColor = Ty("Text fett§06893§")
					Case 3
						strColor = Ty("Text kursiv§06894§")
					Case 4
						strColor = Ty("Text unterstrichen§06895§")
						
					Case 5
						strColor = Ty("Grammatik normal§06896§")
					Case 6
						strColor = Ty("Grammatik fett§06897§")
					Case 7
						strColor = Ty("Grammatik unterstrichen§06898§")
						
					Case 8
						strColor = Ty("Text rot§06899§")
					Case 9
						strColor = Ty("Text orange§06900§")
					Case 10
						strColor = Ty("Text gelb§06901§")
					Case 11
						strColor = Ty("Text grün§06902§")
					Case 12
						strColor = Ty("Text blau§06903§")
					Case 13
						strColor = Ty("Text dunkelrot§06904§")
					Case 14
						strColor = Ty("Text dunkelorange§06905§")
					Case 15
						strColor = Ty("Text dunkelgelb§06906§")
					Case 16
						strColor = Ty("Text dunkelgrün§06907§")
					Case 17
						strColor = Ty("Text dunkelblau§06908§")
						
					Case 18
						strColor = Ty("V+n{{keywords}}§06909§")
					Case 19
						strColor = Ty("Sätze§06910§")
					Case 20
						strColor = Ty("Lücken§06911§")
					Case 21
						strColor = Ty("Vorgegeben§06912§")
					Case 22
						strColor = Ty("Richtig§06913§")
					Case 23
						strColor = Ty("Falsch§06914§")
					Case 24
						strColor = Ty("Lernhilfe§06915§")
					Case 25
						strColor = Ty("Rätsel§06916§")
					Case 26
						strColor = Ty("Trenntext§06917§")
					Case 27
						strColor = Ty("Media-Pfad§06918§")
					Case 28
						strColor = Ty("Lautschrift§06919§")
					Case Else
						UnexpectedCase("")
				End Select
				' Added even if strColor stayed empty, so every loop pass appends exactly one item
				' and the index alignment holds.
				.Items.Add(strColor)
			Next eintColor
		End With
	End Sub
	
	''' <summary>
	''' Display name of the style. ToString returns it, translated when a user interface object
	''' exists.
	''' </summary>
	Friend mstrStyleName As String
	''' <summary>
	''' Used by Tag and by the colour fallback in UpgradeToV30017.
	''' </summary>
	Friend mstrShortcut As String
	''' <summary>
	''' Font family name. The bracket-support and IsBw*_ properties and UpgradeToV40011 compare it
	''' in lower case.
	''' </summary>
	Friend mstrName As String
	''' <summary>
	''' Font size. SetFixStyleProperties adds it to a scale offset rather than copying it.
	''' </summary>
	Friend msngSize As Single
	''' <summary>
	''' Own colour, used only while meintColorType is Absolute.
	''' </summary>
	Friend mcolColor As System.Drawing.Color
	Friend mblnBold As Boolean
	Friend mblnItalic As Boolean
	Friend mblnUnderline As Boolean
	Friend mblnStrikeOut As Boolean
	Friend mblnSuperScript As Boolean
	Friend mblnSubScript As Boolean
	Friend mblnHidden As Boolean
	Friend mblnReverse As Boolean
	''' <summary>
	''' Which aspects are fixed, indexed by menuFixStyleType. It is declared with upper bound
	''' mintM_FIX_STYLE, so it holds 11 elements.
	''' </summary>
	Private mblnFixStyle(mintM_FIX_STYLE) As Boolean
	
	''' <summary>
	''' Auto-delete flags stored with the style. UpgradeToV3 switches all four on for the oldest
	''' formats, and Matches can filter on the first and third.
	''' </summary>
	Friend mblnAutoRigDel As Boolean
	Friend mblnAutoPuzDel As Boolean
	Friend mblnAutoAudDel As Boolean
	Friend mblnAutoPhoDel As Boolean
	''' <summary>
	''' Absolute selects mcolColor; any other value makes TextColor look the colour up in a
	''' clsColors scheme.
	''' </summary>
	Friend meintColorType As menuColorType
	''' <summary>
	''' Stored separately from mblnReverse since file version 40011. For older data, UpgradeToV40011
	''' derives it.
	''' </summary>
	Friend mblnRightToLeft As Boolean
	
	''' <summary>
	''' Resets every field to its empty default. Loaders call it first so that fields a format lacks
	''' keep these values, e.g. the DataRow overload of LoadVT2 leaves the auto-delete flags False.
	''' </summary>
	Friend Sub Clear()
		mstrStyleName = ""
		mstrShortcut = ""
		mstrName = ""
		msngSize = 0
		mcolColor = clsColors.ClearColor
		mblnBold = False
		mblnItalic = False
		mblnUnderline = False
		mblnStrikeOut = False
		mblnSuperScript = False
		mblnSubScript = False
		mblnHidden = False
		mblnReverse = False
		ClearFixStyle()
		mblnAutoRigDel = False
		mblnAutoPuzDel = False
		mblnAutoAudDel = False
		mblnAutoPhoDel = False
		' With Absolute, TextColor returns mcolColor, which is clsColors.ClearColor at this point.
		meintColorType = menuColorType.Absolute
		mblnRightToLeft = False
	End Sub
	
	''' <summary>
	''' Drops every fix-style flag, indexes 0 to mintM_FIX_STYLE inclusive.
	''' </summary>
	Friend Sub ClearFixStyle()
		Dim eintLevel As Integer
		
		For eintLevel = 0 To mintM_FIX_STYLE
			mblnFixStyle(eintLevel) = False
		Next eintLevel
	End Sub
	
	''' <summary>
	''' Copies every field from vSource, including the colour type and right-to-left.
	''' </summary>
	Friend Sub CopyFrom(ByVal vSource As clsSty)
		Dim eintLevel As Integer
		
		mstrStyleName = vSource.mstrStyleName
		mstrShortcut = vSource.mstrShortcut
		mstrName = vSource.mstrName
		msngSize = vSource.msngSize
		mcolColor = vSource.mcolColor
		mblnBold = vSource.mblnBold
		mblnItalic = vSource.mblnItalic
		mblnUnderline = vSource.mblnUnderline
		mblnStrikeOut = vSource.mblnStrikeOut
		mblnSuperScript = vSource.mblnSuperScript
		mblnSubScript = vSource.mblnSubScript
		mblnHidden = vSource.mblnHidden
		mblnReverse = vSource.mblnReverse
		' The element-wise copy keeps this instance's own array; assigning the array reference
		' would make both styles share and change one set of flags.
		For eintLevel = 0 To mintM_FIX_STYLE
			mblnFixStyle(eintLevel) = vSource.mblnFixStyle(eintLevel)
		Next eintLevel
		mblnAutoRigDel = vSource.mblnAutoRigDel
		mblnAutoPuzDel = vSource.mblnAutoPuzDel
		mblnAutoAudDel = vSource.mblnAutoAudDel
		mblnAutoPhoDel = vSource.mblnAutoPhoDel
		meintColorType = vSource.meintColorType
		mblnRightToLeft = vSource.mblnRightToLeft
	End Sub
	
	
	
	Friend Sub Dispose()
	End Sub
	
	''' <summary>
	''' Column names for DataTable storage, shared by Save, Load, CreateColumns and UpdateColumns.
	''' Some differ from the field names: mblnStrikeOut is stored as "StrikeThrough" and mblnReverse
	''' as "Backwards".
	''' </summary>
	Friend Const mstrCOL_STR_STYLE_NAME As String = "StyleName"
	Friend Const mstrCOL_STR_SHORTCUT As String = "Shortcut"
	Friend Const mstrCOL_STR_FONT_NAME As String = "FontName"
	Friend Const mstrCOL_SNG_SIZE As String = "Size"
	Friend Const mstrCOL_INT_COLOR As String = "Color"
	Friend Const mstrCOL_BLN_BOLD As String = "Bold"
	Friend Const mstrCOL_BLN_ITALIC As String = "Italic"
	Friend Const mstrCOL_BLN_UNDERLINE As String = "Underline"
	Friend Const mstrCOL_BLN_STRIKE_OUT As String = "StrikeThrough"
	Friend Const mstrCOL_BLN_SUPER_SCRIPT As String = "SuperScript"
	Friend Const mstrCOL_BLN_SUB_SCRIPT As String = "SubScript"
	Friend Const mstrCOL_BLN_HIDDEN As String = "Hidden"
	Friend Const mstrCOL_BLN_REVERSE As String = "Backwards"
	Friend Const mstrCOL_STR_FIX_STYLE As String = "FixStyle"
	Friend Const mstrCOL_BLN_AUTO_RIG_DEL As String = "AutoRigDel"
	Friend Const mstrCOL_BLN_AUTO_PUZ_DEL As String = "AutoPuzDel"
	Friend Const mstrCOL_BLN_AUTO_AUD_DEL As String = "AutoAudDel"
	Friend Const mstrCOL_BLN_AUTO_PHO_DEL As String = "AutoPhoDel"
	Friend Const mstrCOL_INT_COLOR_TYPE As String = "ColorType"
	Friend Const mstrCOL_BLN_RIGHT_TO_LEFT As String = "RightToLeft"
	
	''' <summary>
	''' Column names read by the DataRow overload of LoadVT2. The strings equal the current ones,
	''' but LoadVT2 reads only these fourteen columns.
	''' </summary>
	Friend Const mstrCOL_STR_STYLE_NAME_VT2 As String = "StyleName"
	Friend Const mstrCOL_STR_SHORTCUT_VT2 As String = "Shortcut"
	Friend Const mstrCOL_STR_FONT_NAME_VT2 As String = "FontName"
	Friend Const mstrCOL_SNG_SIZE_VT2 As String = "Size"
	Friend Const mstrCOL_INT_COLOR_VT2 As String = "Color"
	Friend Const mstrCOL_BLN_BOLD_VT2 As String = "Bold"
	Friend Const mstrCOL_BLN_ITALIC_VT2 As String = "Italic"
	Friend Const mstrCOL_BLN_UNDERLINE_VT2 As String = "Underline"
	Friend Const mstrCOL_BLN_STRIKE_OUT_VT2 As String = "StrikeThrough"
	Friend Const mstrCOL_BLN_SUPER_SCRIPT_VT2 As String = "SuperScript"
	Friend Const mstrCOL_BLN_SUB_SCRIPT_VT2 As String = "SubScript"
	Friend Const mstrCOL_BLN_HIDDEN_VT2 As String = "Hidden"
	Friend Const mstrCOL_BLN_BACKWARDS_VT2 As String = "Backwards"
	Friend Const mstrCOL_STR_FIX_STYLE_VT2 As String = "FixStyle"
	
	''' <summary>
	''' Default indexed property, so style(colors) yields the effective text colour: mcolColor for
	''' Absolute, otherwise what vColors.ColSty gives for the colour type. SetFixStyleProperties
	''' uses it to copy a fixed colour.
	''' </summary>
	Friend Default ReadOnly Property TextColor(ByVal vColors As clsColors) As System.Drawing.Color
		Get
			If meintColorType = menuColorType.Absolute Then
				TextColor = mcolColor
			Else
				TextColor = vColors.ColSty(meintColorType)
			End If
		End Get
	End Property
	
	''' <summary>
	''' Maps bold, italic, underline and strike-out onto FontStyle flags, starting from Regular (0).
	''' Superscript, subscript, hidden and reverse have no FontStyle counterpart and are left out.
	''' E.g. bold plus underline gives Bold Or Underline = 5.
	''' </summary>
	Friend ReadOnly Property FontStyle() As System.Drawing.FontStyle
		Get
			Dim estyp As System.Drawing.FontStyle
			
			estyp = System.Drawing.FontStyle.Regular
			If mblnBold Then
				estyp = estyp Or System.Drawing.FontStyle.Bold
			End If
			If mblnItalic Then
				estyp = estyp Or System.Drawing.FontStyle.Italic
			End If
			If mblnUnderline Then
				estyp = estyp Or System.Drawing.FontStyle.Underline
			End If
			If mblnStrikeOut Then
				estyp = estyp Or System.Drawing.FontStyle.Strikeout
			End If
			FontStyle = estyp
		End Get
	End Property

	''' <summary>
	''' The text colour of the style: its own colour when the colour type is Absolute, else the
	''' scheme colour of its colour type in vColors.
	''' </summary>
	Friend Function StyleColor(ByVal vColors As clsColors) As System.Drawing.Color
		If meintColorType = menuColorType.Absolute Then Return mcolColor
		Return vColors.ColSty(meintColorType)
	End Function
	
	''' <summary>
	''' Encodes the fix-style flags as an 11-character string of "1" and "0" in menuFixStyleType
	''' order, e.g. only Name and Color fixed gives "10100000000". Both Save overloads store this
	''' string, and FixStyleFromString reads it back.
	''' </summary>
	Friend Function FixStyleToString() As String
		Dim eintFixStyle As Integer
		Dim strFixStyle As String = ""
		
		For eintFixStyle = 0 To mintM_FIX_STYLE
			If mblnFixStyle(eintFixStyle) Then
				strFixStyle = strFixStyle & "1"
			Else
				strFixStyle = strFixStyle & "0"
			End If
		Next eintFixStyle 
		FixStyleToString = strFixStyle
	End Function
	
	''' <summary>
	''' Character n + 1 sets flag n only if it is "1". A shorter string leaves the remaining flags
	''' False, characters past the eleventh are ignored, and an empty string clears all flags; e.g.
	''' "011" fixes Size and Color only.
	''' </summary>
	Friend Sub FixStyleFromString(ByVal vstrFixStyle As String)
		Dim eintFixStyle As Integer
		
		For eintFixStyle = 0 To mintM_FIX_STYLE
			If Len(vstrFixStyle) >= eintFixStyle + 1 Then
				mblnFixStyle(eintFixStyle) = (Mid(vstrFixStyle, eintFixStyle + 1, 1) = "1")
			Else
				mblnFixStyle(eintFixStyle) = False
			End If
		Next eintFixStyle 
	End Sub
	
	''' <summary>
	''' Builds the same flag combination as the FontStyle property; ToFont passes it to the new
	''' font.
	''' </summary>
	Friend Function ToFontStyle() As System.Drawing.FontStyle
		Dim esty As System.Drawing.FontStyle
		
		esty = System.Drawing.FontStyle.Regular
		If mblnBold Then
			esty = esty Or System.Drawing.FontStyle.Bold
		End If
		If mblnItalic Then
			esty = esty Or System.Drawing.FontStyle.Italic
		End If
		If mblnUnderline Then
			esty = esty Or System.Drawing.FontStyle.Underline
		End If
		If mblnStrikeOut Then
			esty = esty Or System.Drawing.FontStyle.Strikeout
		End If
		ToFontStyle = esty
	End Function
	
	''' <summary>
	''' Fills the style from a row of a table made by CreateColumns or brought up to date by
	''' UpdateColumns. Columns added in later versions are read only when vintFileVersion shows the
	''' file has them; otherwise the matching upgrade routine infers the value.
	''' </summary>
	Friend Sub Load(ByVal veintVersion As genuVersion, ByVal vdrow As System.Data.DataRow, ByVal vintFileVersion As Integer)
		Dim eintColorType As Integer
		Dim exc As System.Exception
		
		Select Case veintVersion
			Case genuVersion.V1, genuVersion.V2
				' V1 and V2 rows are not handled here: UnexpectedCase is called and no field is
				' read.
				UnexpectedCase("")
			Case Else
				' Resets first, so fields missing from older files start from their defaults.
				Clear()
				mstrStyleName = ObjStr(vdrow.Item(mstrCOL_STR_STYLE_NAME))
				mstrShortcut = ObjStr(vdrow.Item(mstrCOL_STR_SHORTCUT))
				mstrName = ObjStr(vdrow.Item(mstrCOL_STR_FONT_NAME))
				msngSize = ObjSng(vdrow.Item(mstrCOL_SNG_SIZE))
				mcolColor = DataCol(ObjInt(vdrow.Item(mstrCOL_INT_COLOR)))
				mblnBold = ObjBln(vdrow.Item(mstrCOL_BLN_BOLD))
				mblnItalic = ObjBln(vdrow.Item(mstrCOL_BLN_ITALIC))
				mblnUnderline = ObjBln(vdrow.Item(mstrCOL_BLN_UNDERLINE))
				mblnStrikeOut = ObjBln(vdrow.Item(mstrCOL_BLN_STRIKE_OUT))
				mblnSuperScript = ObjBln(vdrow.Item(mstrCOL_BLN_SUPER_SCRIPT))
				mblnSubScript = ObjBln(vdrow.Item(mstrCOL_BLN_SUB_SCRIPT))
				mblnHidden = ObjBln(vdrow.Item(mstrCOL_BLN_HIDDEN))
				mblnReverse = ObjBln(vdrow.Item(mstrCOL_BLN_REVERSE))
				FixStyleFromString(ObjStr(vdrow.Item(mstrCOL_STR_FIX_STYLE)))
                ' The auto-delete columns are read for every version, so tables from before 30000
                ' must first have gained them through UpdateColumns; DataRow.Item throws for a
                ' missing column.
                mblnAutoRigDel = ObjBln(vdrow.Item(mstrCOL_BLN_AUTO_RIG_DEL))
                mblnAutoPuzDel = ObjBln(vdrow.Item(mstrCOL_BLN_AUTO_PUZ_DEL))
                mblnAutoAudDel = ObjBln(vdrow.Item(mstrCOL_BLN_AUTO_AUD_DEL))
                mblnAutoPhoDel = ObjBln(vdrow.Item(mstrCOL_BLN_AUTO_PHO_DEL))
                ' Files before 30017 have no ColorType column, so the colour type starts as
                ' Absolute and UpgradeToV30017 tries to match the style against preset sets. That
                ' routine runs before UpgradeToV40011, so IsEqualTo inside it still sees
                ' mblnRightToLeft at its cleared False.
                If vintFileVersion < 30017 Then
                    meintColorType = clsSty.menuColorType.Absolute
                    UpgradeToV30017()
                Else
                    eintColorType = ObjInt(vdrow(mstrCOL_INT_COLOR_TYPE))
                    Try
                        meintColorType = eintColorType
                    Catch exc
                        meintColorType = clsSty.menuColorType.Absolute
                    End Try
                End If
                ' Files before 40011 lack the RightToLeft column, so the value is derived from
                ' mblnReverse and the font name instead.
                If vintFileVersion < 40011 Then
                    UpgradeToV40011()
                Else
                    mblnRightToLeft = ObjBln(vdrow(mstrCOL_BLN_RIGHT_TO_LEFT))
                End If
		End Select
	End Sub
	
	''' <summary>
	''' Reads the older fourteen-column table layout, converting the colour through ColOfIntVT2.
	''' Unlike the file overload it does not call UpgradeToV3, so all four auto-delete flags stay
	''' False from Clear; the colour type and right-to-left are then inferred.
	''' </summary>
	Friend Sub LoadVT2(ByVal vdrow As System.Data.DataRow)
		Clear()
		mstrStyleName = ObjStr(vdrow.Item(mstrCOL_STR_STYLE_NAME_VT2))
		mstrShortcut = ObjStr(vdrow.Item(mstrCOL_STR_SHORTCUT_VT2))
		mstrName = ObjStr(vdrow.Item(mstrCOL_STR_FONT_NAME_VT2))
		msngSize = ObjSng(vdrow.Item(mstrCOL_SNG_SIZE_VT2))
		mcolColor = ColOfIntVT2(ObjInt(vdrow.Item(mstrCOL_INT_COLOR_VT2)))
		mblnBold = ObjBln(vdrow.Item(mstrCOL_BLN_BOLD_VT2))
		mblnItalic = ObjBln(vdrow.Item(mstrCOL_BLN_ITALIC_VT2))
		mblnUnderline = ObjBln(vdrow.Item(mstrCOL_BLN_UNDERLINE_VT2))
		mblnStrikeOut = ObjBln(vdrow.Item(mstrCOL_BLN_STRIKE_OUT_VT2))
		mblnSuperScript = ObjBln(vdrow.Item(mstrCOL_BLN_SUPER_SCRIPT_VT2))
		mblnSubScript = ObjBln(vdrow.Item(mstrCOL_BLN_SUB_SCRIPT_VT2))
		mblnHidden = ObjBln(vdrow.Item(mstrCOL_BLN_HIDDEN_VT2))
		mblnReverse = ObjBln(vdrow.Item(mstrCOL_BLN_BACKWARDS_VT2))
		FixStyleFromString(ObjStr(vdrow.Item(mstrCOL_STR_FIX_STYLE_VT2)))
		UpgradeToV30017()
		UpgradeToV40011()
	End Sub
	
	''' <summary>
	''' Reads the older sequential file format with Input, one field at a time in a fixed order that
	''' must match the file. Text goes through IOTextVT2Restore and flags through BlnOfShoVT2;
	''' afterwards all three upgrades fill in the auto-delete flags, the colour type and
	''' right-to-left.
	''' </summary>
	Friend Sub LoadVT2(ByVal vintNFile As Integer)
		Dim eintColor As Integer
		Dim eshoBool As Short
		Dim estrMisc As String = ""
		
		Clear()
		Input(vintNFile, estrMisc) : mstrStyleName = IOTextVT2Restore(estrMisc)
		Input(vintNFile, estrMisc) : mstrShortcut = IOTextVT2Restore(estrMisc)
		Input(vintNFile, estrMisc) : mstrName = IOTextVT2Restore(estrMisc)
		Input(vintNFile, msngSize)
		' Stored as an OLE colour integer, so FromOle reads it with red in the low byte, unlike
		' the FromArgb call in LoadVT1.
		Input(vintNFile, eintColor) : mcolColor = System.Drawing.ColorTranslator.FromOle(eintColor)
		Input(vintNFile, eshoBool) : mblnBold = BlnOfShoVT2(eshoBool)
		Input(vintNFile, eshoBool) : mblnItalic = BlnOfShoVT2(eshoBool)
		Input(vintNFile, eshoBool) : mblnUnderline = BlnOfShoVT2(eshoBool)
		Input(vintNFile, eshoBool) : mblnStrikeOut = BlnOfShoVT2(eshoBool)
		Input(vintNFile, eshoBool) : mblnSuperScript = BlnOfShoVT2(eshoBool)
		Input(vintNFile, eshoBool) : mblnSubScript = BlnOfShoVT2(eshoBool)
		Input(vintNFile, eshoBool) : mblnHidden = BlnOfShoVT2(eshoBool)
		Input(vintNFile, eshoBool) : mblnReverse = BlnOfShoVT2(eshoBool)
		' Here the fix-style flags are stored as one string, in the layout FixStyleFromString
		' expects.
		Input(vintNFile, estrMisc) : FixStyleFromString(estrMisc)
		
		UpgradeToV3()
		UpgradeToV30017()
		UpgradeToV40011()
	End Sub
	
	''' <summary>
	''' Reads the oldest sequential format. Strings are taken as stored, without any restore step,
	''' and flags go through BlnOfShoVT1.
	''' </summary>
	Friend Sub LoadVT1(ByVal vintNFile As Integer)
		Dim eintColor As Integer
		Dim eshoBool As Short
		Dim eshoMisc As Short
		Dim eintFixStyle As Integer
		Dim estrMisc As String
		Dim estrFixStyle As String = ""
		
		estrMisc = ""
		Input(vintNFile, mstrStyleName)
		Input(vintNFile, mstrShortcut)
		Input(vintNFile, mstrName)
		Input(vintNFile, msngSize)
		' Color.FromArgb on the raw integer treats it as 0xAARRGGBB, so its top byte becomes
		' alpha.
		Input(vintNFile, eintColor) : mcolColor = System.Drawing.Color.FromArgb(eintColor)
		Input(vintNFile, eshoBool) : mblnBold = BlnOfShoVT1(eshoBool)
		Input(vintNFile, eshoBool) : mblnItalic = BlnOfShoVT1(eshoBool)
		Input(vintNFile, eshoBool) : mblnUnderline = BlnOfShoVT1(eshoBool)
		Input(vintNFile, eshoBool) : mblnStrikeOut = BlnOfShoVT1(eshoBool)
		Input(vintNFile, eshoBool) : mblnSuperScript = BlnOfShoVT1(eshoBool)
		Input(vintNFile, eshoBool) : mblnSubScript = BlnOfShoVT1(eshoBool)
		Input(vintNFile, eshoBool) : mblnHidden = BlnOfShoVT1(eshoBool)
		Input(vintNFile, eshoBool) : mblnReverse = BlnOfShoVT1(eshoBool)
		' These three values are read only to move past their fields in the file; none of them is
		' stored, and the fix-style flags come from the eleven numbers that follow.
		Input(vintNFile, estrFixStyle)
		Input(vintNFile, estrMisc)
		Input(vintNFile, eshoMisc)
		' Each fix-style flag is its own number in this format; any nonzero value means fixed.
		For eintFixStyle = 0 To mintM_FIX_STYLE
			Input(vintNFile, eshoBool) : mblnFixStyle(eintFixStyle) = (eshoBool <> 0)
		Next eintFixStyle 
		
		' The same three upgrades as in the file overload of LoadVT2, in the same order.
		UpgradeToV3()
		UpgradeToV30017()
		UpgradeToV40011()
	End Sub
	
	''' <summary>
	''' Writes every field to a row of a table created by CreateColumns. Column names and encodings
	''' mirror the DataRow Load: the colour goes through DataInt and the fix-style flags are stored
	''' as the FixStyleToString string.
	''' </summary>
	Friend Sub Save(ByVal vdrow As System.Data.DataRow)
		With vdrow
			.Item(mstrCOL_STR_STYLE_NAME) = mstrStyleName
			.Item(mstrCOL_STR_SHORTCUT) = mstrShortcut
			.Item(mstrCOL_STR_FONT_NAME) = mstrName
			.Item(mstrCOL_SNG_SIZE) = msngSize
			.Item(mstrCOL_INT_COLOR) = DataInt(mcolColor)
			.Item(mstrCOL_BLN_BOLD) = mblnBold
			.Item(mstrCOL_BLN_ITALIC) = mblnItalic
			.Item(mstrCOL_BLN_UNDERLINE) = mblnUnderline
			.Item(mstrCOL_BLN_STRIKE_OUT) = mblnStrikeOut
			.Item(mstrCOL_BLN_SUPER_SCRIPT) = mblnSuperScript
			.Item(mstrCOL_BLN_SUB_SCRIPT) = mblnSubScript
			.Item(mstrCOL_BLN_HIDDEN) = mblnHidden
			.Item(mstrCOL_BLN_REVERSE) = mblnReverse
			.Item(mstrCOL_STR_FIX_STYLE) = FixStyleToString()
            .Item(mstrCOL_BLN_AUTO_RIG_DEL) = mblnAutoRigDel
            .Item(mstrCOL_BLN_AUTO_PUZ_DEL) = mblnAutoPuzDel
            .Item(mstrCOL_BLN_AUTO_AUD_DEL) = mblnAutoAudDel
            .Item(mstrCOL_BLN_AUTO_PHO_DEL) = mblnAutoPhoDel
            ' Stored as a plain integer, which Load assigns back to menuColorType.
            .Item(mstrCOL_INT_COLOR_TYPE) = CInt(meintColorType)
            .Item(mstrCOL_BLN_RIGHT_TO_LEFT) = mblnRightToLeft
		End With
	End Sub
	
	''' <summary>
	''' Creates a font with the style's family and flags at the given size in points, via
	''' NewSecureFont. msngSize is not used, so the caller chooses the size.
	''' </summary>
	Friend Function ToFont(ByVal vsngNewSize As Single) As System.Drawing.Font
		ToFont = NewSecureFont(mstrName, vsngNewSize, ToFontStyle, System.Drawing.GraphicsUnit.Point, 0)
	End Function
	
	''' <summary>
	''' Writes the style as 20 lines in exactly the order the StreamReader Load reads them back. A
	''' new field must be appended in both places and guarded by a file version in Load.
	''' </summary>
	Friend Sub Save(ByVal swr As System.IO.StreamWriter)
		swr.WriteLine(IOText(mstrStyleName))
		swr.WriteLine(IOText(mstrShortcut))
		swr.WriteLine(IOText(mstrName))
		swr.WriteLine(DataStr(msngSize))
		swr.WriteLine(DataStr(mcolColor))
		swr.WriteLine(DataStr(mblnBold))
		swr.WriteLine(DataStr(mblnItalic))
		swr.WriteLine(DataStr(mblnUnderline))
		swr.WriteLine(DataStr(mblnStrikeOut))
		swr.WriteLine(DataStr(mblnSuperScript))
		swr.WriteLine(DataStr(mblnSubScript))
		swr.WriteLine(DataStr(mblnHidden))
		swr.WriteLine(DataStr(mblnReverse))
		swr.WriteLine(IOText(FixStyleToString()))
        swr.WriteLine(DataStr(mblnAutoRigDel))
        swr.WriteLine(DataStr(mblnAutoPuzDel))
        swr.WriteLine(DataStr(mblnAutoAudDel))
        swr.WriteLine(DataStr(mblnAutoPhoDel))
        ' Colour type as an integer line, which Load reads only for file versions 30017 and later.
        swr.WriteLine(DataStr(CInt(meintColorType)))
        swr.WriteLine(DataStr(mblnRightToLeft))
	End Sub
	
	''' <summary>
	''' Reads the 20-line layout written by Save(StreamWriter) for formats after V2. Lines added at
	''' file versions 30017 and 40011 are read only when vintFileVersion reaches them, otherwise the
	''' upgrade routine supplies the value. Reading one line too many or too few would shift every
	''' later value.
	''' </summary>
	Friend Sub Load(ByVal veintVersion As genuVersion, ByVal srd As System.IO.StreamReader, ByVal vintFileVersion As Integer)
		Dim eintColorType As Integer
		Dim exc As System.Exception
		
		Select Case veintVersion
			Case genuVersion.V1, genuVersion.V2
				UnexpectedCase("")
			Case Else
				mstrStyleName = IOTextRestore(srd.ReadLine)
				mstrShortcut = IOTextRestore(srd.ReadLine)
				mstrName = IOTextRestore(srd.ReadLine)
				msngSize = DataSng(srd.ReadLine)
				mcolColor = DataCol(srd.ReadLine)
				mblnBold = DataBln(srd.ReadLine)
				mblnItalic = DataBln(srd.ReadLine)
				mblnUnderline = DataBln(srd.ReadLine)
				mblnStrikeOut = DataBln(srd.ReadLine)
				mblnSuperScript = DataBln(srd.ReadLine)
				mblnSubScript = DataBln(srd.ReadLine)
				mblnHidden = DataBln(srd.ReadLine)
				mblnReverse = DataBln(srd.ReadLine)
                FixStyleFromString(IOTextRestore(srd.ReadLine))
                mblnAutoRigDel = DataBln(srd.ReadLine)
                mblnAutoPuzDel = DataBln(srd.ReadLine)
                mblnAutoAudDel = DataBln(srd.ReadLine)
                mblnAutoPhoDel = DataBln(srd.ReadLine)
                ' Before 30017 the file has no colour-type line, so nothing is read and
                ' UpgradeToV30017 infers the value.
                If vintFileVersion < 30017 Then
                    UpgradeToV30017()
                Else
                    eintColorType = DataInt(srd.ReadLine)
                    Try
                        meintColorType = eintColorType
                    Catch exc
                        meintColorType = clsSty.menuColorType.Absolute
                    End Try
                End If
                If vintFileVersion < 40011 Then
                    UpgradeToV40011()
                Else
                    mblnRightToLeft = DataBln(srd.ReadLine)
                End If
		End Select
	End Sub
	
	''' <summary>
	''' Styles read from the VT1 and VT2 sequential formats get all four auto-delete flags switched
	''' on.
	''' </summary>
	Private Sub UpgradeToV3()
		SetAutoText(True, True, True, True)
	End Sub
	
	''' <summary>
	''' Infers a colour type for styles saved before colour types existed. The five preset sets are
	''' searched in turn; within each set a full match by IsEqualTo is tried first, then a match on
	''' style name and RGB colour alone. The first hit copies the preset's colour type and ends the
	''' search, so a name-and-colour match in the first set beats an exact match in the second.
	''' </summary>
	Private Sub UpgradeToV30017()
        Dim eintStys As Integer

        ' Try to upgrade style according to some "classic" ColorType
		For eintStys = 1 To 5 
			Dim estys1 As clsStys = Nothing
			Select Case eintStys
				Case 1
					estys1 = clsStys.mStysPref_VT3
				Case 2
					estys1 = clsStys.mStysPrefGreek_VT3
				Case 3
					estys1 = clsStys.mStysPrefHebrew_VT3
				Case 4
					estys1 = clsStys.mStysPref_VT2NewColors
				Case 5
					estys1 = clsStys.mStysPref_VT2
				Case Else : UnexpectedCase("")
			End Select
			Dim eintSty1 As Integer
			' IsEqualTo with default arguments compares everything except the colour type, so a
			' preset with a different type can still match.
			For eintSty1 = 0 To estys1.mintNSty - 1
				Dim esty1 As clsSty
				esty1 = estys1.mSty(eintSty1)
				If IsEqualTo(esty1) Then
					meintColorType = esty1.meintColorType
					Return
				End If
			Next eintSty1 
			' Looser pass: a different font or different flags no longer prevent a match, as long
			' as style name and RGB colour agree.
			For eintSty1 = 0 To estys1.mintNSty - 1
				Dim esty1 As clsSty
				esty1 = estys1.mSty(eintSty1)
				If mstrStyleName = esty1.mstrStyleName And clsColors.RGBIsEqual(mcolColor, esty1.mcolColor) Then
					meintColorType = esty1.meintColorType
					Return
				End If
			Next eintSty1 
		Next eintStys
		
        ' Upgrade according to shortcut and color
        If mstrShortcut <> mstrSHORTCUT_STYADD And clsColors.RGBIsEqual(mcolColor, clsStys.mcolCOL_BLACK) Then
           ' Reached only when no preset matched. A black style whose shortcut is not "+" becomes
           ' TextNormal; the branches below map red to TextRed and blue to TextBlue, using the
           ' colours clsStys defines. Any other colour keeps the colour type set before the call.
           meintColorType = clsSty.menuColorType.TextNormal
        ElseIf clsColors.RGBIsEqual(mcolColor, clsStys.mcolCOL_RED) Then
           meintColorType = clsSty.menuColorType.TextRed
        ElseIf clsColors.RGBIsEqual(mcolColor, clsStys.mcolCOL_BLUE) Then
           meintColorType = clsSty.menuColorType.TextBlue
        End If

		
	End Sub
	
	''' <summary>
	''' Derives right-to-left for data from before version 40011. A reversed style is right-to-left;
	''' otherwise a short list of font names switches it on. Those names are compared after LCase,
	''' so a font name stored in mixed case still matches.
	''' </summary>
	Private Sub UpgradeToV40011()
		Dim estrNameLCase As String
		
		mblnRightToLeft = mblnReverse
		If Not mblnRightToLeft Then
			estrNameLCase = LCase(mstrName)
			If estrNameLCase = "bwhebb" Then
				mblnRightToLeft = True
			ElseIf estrNameLCase = "bwhebl" Then 
				mblnRightToLeft = True
			ElseIf estrNameLCase = "shalom old style" Then 
				mblnRightToLeft = True
			ElseIf estrNameLCase = "shebrew" Then 
				mblnRightToLeft = True
			ElseIf estrNameLCase = "traditional arabic" Then 
			End If
		End If
	End Sub
	
	''' <summary>
	''' Sets the four auto-delete flags in one call; UpgradeToV3 uses it to switch all of them on.
	''' </summary>
	Friend Sub SetAutoText(ByVal vblnAutoRigDel As Boolean, ByVal vblnAutoPuzDel As Boolean, ByVal vblnAutoAudDel As Boolean, ByVal vblnAutoPhoDel As Boolean)
		mblnAutoRigDel = vblnAutoRigDel
		mblnAutoPuzDel = vblnAutoPuzDel
		mblnAutoAudDel = vblnAutoAudDel
		mblnAutoPhoDel = vblnAutoPhoDel
	End Sub
	
	''' <summary>
	''' Adds the 20 columns that Save(DataRow) writes, with the names and types the DataRow Load
	''' expects. Running it on a table that already has them throws, since DataColumnCollection
	''' rejects duplicate names.
	''' </summary>
	Friend Shared Sub CreateColumns(ByVal vdtab As System.Data.DataTable)
		With vdtab.Columns
			.Add(mstrCOL_STR_STYLE_NAME, System.Type.GetType("System.String"))
			.Add(mstrCOL_STR_SHORTCUT, System.Type.GetType("System.String"))
			.Add(mstrCOL_STR_FONT_NAME, System.Type.GetType("System.String"))
			.Add(mstrCOL_SNG_SIZE, System.Type.GetType("System.Single"))
            .Add(mstrCOL_INT_COLOR, System.Type.GetType("System.Int32"))
            .Add(mstrCOL_BLN_BOLD, System.Type.GetType("System.Boolean"))
            .Add(mstrCOL_BLN_ITALIC, System.Type.GetType("System.Boolean"))
            .Add(mstrCOL_BLN_UNDERLINE, System.Type.GetType("System.Boolean"))
            .Add(mstrCOL_BLN_STRIKE_OUT, System.Type.GetType("System.Boolean"))
            .Add(mstrCOL_BLN_SUPER_SCRIPT, System.Type.GetType("System.Boolean"))
            .Add(mstrCOL_BLN_SUB_SCRIPT, System.Type.GetType("System.Boolean"))
            .Add(mstrCOL_BLN_HIDDEN, System.Type.GetType("System.Boolean"))
            .Add(mstrCOL_BLN_REVERSE, System.Type.GetType("System.Boolean"))
            .Add(mstrCOL_STR_FIX_STYLE, System.Type.GetType("System.String"))
            .Add(mstrCOL_BLN_AUTO_RIG_DEL, System.Type.GetType("System.Boolean"))
            .Add(mstrCOL_BLN_AUTO_PUZ_DEL, System.Type.GetType("System.Boolean"))
            .Add(mstrCOL_BLN_AUTO_AUD_DEL, System.Type.GetType("System.Boolean"))
            .Add(mstrCOL_BLN_AUTO_PHO_DEL, System.Type.GetType("System.Boolean"))
            .Add(mstrCOL_INT_COLOR_TYPE, System.Type.GetType("System.Int32"))
            .Add(mstrCOL_BLN_RIGHT_TO_LEFT, System.Type.GetType("System.Boolean"))
		End With
	End Sub
	
	''' <summary>
	''' Brings a table loaded from an older file up to the current column set by adding the columns
	''' introduced at versions 30000, 30017 and 40011. Only the first of the four auto-delete
	''' columns is checked, so the four are taken to be present or absent together.
	''' </summary>
	Friend Shared Sub UpdateColumns(ByVal vdtabStys As System.Data.DataTable, ByVal vintVersion As Integer)
		If vintVersion < 30000 Then 'May be already updated!
			If Not vdtabStys.Columns.Contains(mstrCOL_BLN_AUTO_RIG_DEL) Then
                vdtabStys.Columns.Add(mstrCOL_BLN_AUTO_RIG_DEL, System.Type.GetType("System.Boolean"))
                vdtabStys.Columns.Add(mstrCOL_BLN_AUTO_PUZ_DEL, System.Type.GetType("System.Boolean"))
                vdtabStys.Columns.Add(mstrCOL_BLN_AUTO_AUD_DEL, System.Type.GetType("System.Boolean"))
                vdtabStys.Columns.Add(mstrCOL_BLN_AUTO_PHO_DEL, System.Type.GetType("System.Boolean"))
			End If
		End If
        If vintVersion < 30017 Then 'May be already updated!
            If Not vdtabStys.Columns.Contains(mstrCOL_INT_COLOR_TYPE) Then
                vdtabStys.Columns.Add(mstrCOL_INT_COLOR_TYPE, System.Type.GetType("System.Int32"))
            End If
        End If
        If vintVersion < 40011 Then 'May be already updated!
            If Not vdtabStys.Columns.Contains(mstrCOL_BLN_RIGHT_TO_LEFT) Then
                vdtabStys.Columns.Add(mstrCOL_BLN_RIGHT_TO_LEFT, System.Type.GetType("System.Boolean"))
            End If
        End If
	End Sub
	
	''' <summary>
	''' Compares field by field and returns False at the first difference. Colours are compared
	''' through clsColors.RGBIsEqual, not Color equality. Right-to-left and the fix-style flags are
	''' always compared; vblnOnlyCompareVT2Members stops there, otherwise the auto-delete flags
	''' follow, and the colour type is compared only when vblnCompareColorType is True.
	''' </summary>
	Friend Function IsEqualTo(ByVal vSource As clsSty, Optional ByVal vblnOnlyCompareVT2Members As Boolean = False, Optional ByVal vblnCompareColorType As Boolean = False) As Boolean
		Dim eintLevel As Integer
		
		If mstrStyleName <> vSource.mstrStyleName Then Return False
		If mstrShortcut <> vSource.mstrShortcut Then Return False
		If mstrName <> vSource.mstrName Then Return False
		If msngSize <> vSource.msngSize Then Return False
		If Not clsColors.RGBIsEqual(mcolColor, vSource.mcolColor) Then Return False
		If mblnBold <> vSource.mblnBold Then Return False
		If mblnItalic <> vSource.mblnItalic Then Return False
		If mblnUnderline <> vSource.mblnUnderline Then Return False
		If mblnStrikeOut <> vSource.mblnStrikeOut Then Return False
		If mblnSuperScript <> vSource.mblnSuperScript Then Return False
		If mblnSubScript <> vSource.mblnSubScript Then Return False
		If mblnHidden <> vSource.mblnHidden Then Return False
		If mblnReverse <> vSource.mblnReverse Then Return False
		If mblnRightToLeft <> vSource.mblnRightToLeft Then Return False
		For eintLevel = 0 To mintM_FIX_STYLE
			If mblnFixStyle(eintLevel) <> vSource.mblnFixStyle(eintLevel) Then Return False
		Next eintLevel 
		If vblnOnlyCompareVT2Members Then Return True
		
        If mblnAutoRigDel <> vSource.mblnAutoRigDel Then Return False
		If mblnAutoPuzDel <> vSource.mblnAutoPuzDel Then Return False
		If mblnAutoAudDel <> vSource.mblnAutoAudDel Then Return False
		If mblnAutoPhoDel <> vSource.mblnAutoPhoDel Then Return False
		If Not vblnCompareColorType Then Return True
		If meintColorType <> vSource.meintColorType Then Return False
		
		Return True
	End Function
	
	''' <summary>
	''' Markup tag for this style built from its shortcut, e.g. shortcut "f" gives "[sty f]".
	''' </summary>
	Friend ReadOnly Property Tag() As String
		Get
			Return "[sty " & mstrShortcut & "]"
		End Get
	End Property
	
	''' <summary>
	''' The same tag for a given shortcut, without needing an instance.
	''' </summary>
	Friend Shared ReadOnly Property Tag(ByVal vstrShortcut As String) As String
		Get
			Return "[sty " & vstrShortcut & "]"
		End Get
	End Property
	
	''' <summary>
	''' Equal to the tag for mstrSHORTCUT_TEXT_NORMAL, whose value is "0".
	''' </summary>
	Friend Shared ReadOnly Property TagOfStandardStyle() As String
		Get 
			Return "[sty 0]"
		End Get
	End Property
	
	''' <summary>
	''' Reads or sets one fix-style flag; the enum value is used directly as the array index, 0 to
	''' 10.
	''' </summary>
	Friend Property FixStyle(ByVal veintType As menuFixStyleType) As Boolean
		Get
			FixStyle = mblnFixStyle(veintType)
		End Get
		Set(ByVal Value As Boolean)
			mblnFixStyle(veintType) = Value
		End Set
	End Property
	
	''' <summary>
	''' Overrides on vPrinSty only the aspects whose fix-style flag is set, leaving the others as
	''' they were. Size is not copied but added to rintIScaleAdd after CInt, which rounds halves to
	''' even: 2.5 adds 2 and 3.5 adds 4. Colour goes through TextColor, so a scheme colour type is
	''' resolved against vColors.
	''' </summary>
	Friend Sub SetFixStyleProperties(ByVal vPrinSty As clsPrinSty, ByVal vColors As clsColors, ByRef rintIScaleAdd As Integer)
		If mblnFixStyle(menuFixStyleType.Name) Then vPrinSty.mstrName = mstrName
		If mblnFixStyle(menuFixStyleType.Size) Then rintIScaleAdd = rintIScaleAdd + CInt(msngSize)
		If mblnFixStyle(menuFixStyleType.Color) Then vPrinSty.mcolColor = TextColor(vColors)
		If mblnFixStyle(menuFixStyleType.Bold) Then vPrinSty.mblnBold = mblnBold
		If mblnFixStyle(menuFixStyleType.Italic) Then vPrinSty.mblnItalic = mblnItalic
		If mblnFixStyle(menuFixStyleType.Underline) Then vPrinSty.mblnUnderline = mblnUnderline
		If mblnFixStyle(menuFixStyleType.StrikeOut) Then vPrinSty.mblnStrikeOut = mblnStrikeOut
		If mblnFixStyle(menuFixStyleType.SuperScript) Then vPrinSty.mblnSuperScript = mblnSuperScript
		If mblnFixStyle(menuFixStyleType.SubScript) Then vPrinSty.mblnSubScript = mblnSubScript
		If mblnFixStyle(menuFixStyleType.Hidden) Then vPrinSty.mblnHidden = mblnHidden
		If mblnFixStyle(menuFixStyleType.Reverse) Then vPrinSty.mblnReverse = mblnReverse
	End Sub
	
	''' <summary>
	''' True only for two font names, compared in lower case.
	''' </summary>
	Friend ReadOnly Property IsBwHeb_() As Boolean
		Get
			Dim estrLCase As String
			estrLCase = LCase(mstrName)
			If estrLCase = "bwhebb" Or estrLCase = "bwhebl" Then
				IsBwHeb_ = True
			Else
				IsBwHeb_ = False
			End If
		End Get
	End Property
	
	''' <summary>
	''' True only for two font names, compared in lower case.
	''' </summary>
	Friend ReadOnly Property IsBwGrk_() As Boolean
		Get
			Dim estrLCase As String
			estrLCase = LCase(mstrName)
			If estrLCase = "bwgrkl" Or estrLCase = "bwgrki" Then
				IsBwGrk_ = True
			Else
				IsBwGrk_ = False
			End If
		End Get
	End Property
	
	''' <summary>
	''' Filters on up to five flags: UseDefault ignores a flag, True requires it to be set, False
	''' requires it to be clear. E.g. Matches(vtriBold:=TriState.True,
	''' vtriAutoRigDel:=TriState.False) accepts only bold styles whose mblnAutoRigDel is False,
	''' whatever their italic or underline setting.
	''' </summary>
	Friend Function Matches(Optional ByVal vtriBold As Microsoft.VisualBasic.TriState = Microsoft.VisualBasic.TriState.UseDefault, Optional ByVal vtriItalic As Microsoft.VisualBasic.TriState = Microsoft.VisualBasic.TriState.UseDefault, Optional ByVal vtriUnderline As Microsoft.VisualBasic.TriState = Microsoft.VisualBasic.TriState.UseDefault, Optional ByVal vtriAutoRigDel As Microsoft.VisualBasic.TriState = Microsoft.VisualBasic.TriState.UseDefault, Optional ByVal vtriAutoAudDel As Microsoft.VisualBasic.TriState = Microsoft.VisualBasic.TriState.UseDefault) As Boolean
		If Not TriMatch(vtriBold, mblnBold) Then Return False
		If Not TriMatch(vtriItalic, mblnItalic) Then Return False
		If Not TriMatch(vtriUnderline, mblnUnderline) Then Return False
		If Not TriMatch(vtriAutoRigDel, mblnAutoRigDel) Then Return False
		If Not TriMatch(vtriAutoAudDel, mblnAutoAudDel) Then Return False
		Return True
	End Function
	
	''' <summary>
	''' Turns one TriState condition into pass or fail for one flag; Matches stops at the first flag
	''' that fails.
	''' </summary>
	Private Function TriMatch(ByVal vtriCondition As Microsoft.VisualBasic.TriState, ByVal vblnState As Boolean) As Boolean
		Select Case vtriCondition
			Case Microsoft.VisualBasic.TriState.UseDefault
				Return True
			Case Microsoft.VisualBasic.TriState.True
				Return vblnState
			Case Microsoft.VisualBasic.TriState.False
				Return Not vblnState
		End Select
	End Function
	
	''' <summary>
	''' Returns the style name, passed through gUserInterface.Translate when a user interface object
	''' exists, so controls that list styles show the translated name.
	''' </summary>
	Public Overrides Function ToString() As String
        If Not gUserInterface Is Nothing Then
            Return gUserInterface.Translate(mstrStyleName, clsUserInterface.menuTranslationType.clsSty_mstrStyleName)
        Else
            Return mstrStyleName
        End If

    End Function
	
	''' <summary>
	''' False for seven font names, compared in lower case; True for any other font, including an
	''' empty name.
	''' </summary>
	Friend ReadOnly Property SupportsRoundBrackets() As Boolean
		Get
			Dim estrname As String

			estrname = LCase(mstrName)
			If estrname = "bwgrkl" Then
				SupportsRoundBrackets = False
			ElseIf estrname = "bwgrki" Then 
				SupportsRoundBrackets = False
			ElseIf estrname = "bwhebb" Then 
				SupportsRoundBrackets = False
			ElseIf estrname = "bwhebl" Then 
				SupportsRoundBrackets = False
			ElseIf estrname = "sgreek" Then 
				SupportsRoundBrackets = False
			ElseIf estrname = "shebrew" Then 
				SupportsRoundBrackets = False
			ElseIf estrname = "shalom old style" Then 
				SupportsRoundBrackets = False
			Else
				SupportsRoundBrackets = True
			End If
		End Get
	End Property
	
	''' <summary>
	''' False for four font names, all of which SupportsRoundBrackets also rejects; True for any
	''' other font.
	''' </summary>
	Friend ReadOnly Property SupportsSquareBrackets() As Boolean
		Get
			Dim estrname As String
			
			estrname = LCase(mstrName)
			If estrname = "bwgrkl" Then
				SupportsSquareBrackets = False
			ElseIf estrname = "bwgrki" Then 
				SupportsSquareBrackets = False
			ElseIf estrname = "bwhebb" Then 
				SupportsSquareBrackets = False
			ElseIf estrname = "bwhebl" Then 
				SupportsSquareBrackets = False
			Else
				SupportsSquareBrackets = True
			End If
		End Get
	End Property

End Class
