' Holds what the program knows about one language: its ISO identity, its names in several display
' languages and its input and rendering settings, and reads and writes all of this as a
' line-per-value text record. clsLangInfo owns one clsLangInfoNames slot per menuDisplayLang
' value, and each slot holds clsLangInfoName entries parsed from a "/"-separated string or read
' from a stream. Save writes fields in a fixed order and Load reads them back in the same order.
' Load skips fields that older file versions lack, so the stream stays aligned. Name lookups walk
' the slots and skip those that are Nothing, which stands for an empty list.
Option Strict On
Option Explicit On
Option Infer Off

Friend Class clsLangInfo
	
	''' <summary>
	''' Load falls back to Unknown when reading the stored type fails.
	''' </summary>
	Friend Enum menuType
		Unknown = -1
		Ancient = 0
		Constructed = 1
		Extinct = 2
		Historical = 3
		Living = 4
		Special = 5
	End Enum
	
	''' <summary>
	''' Values double as indexes into mNames, so the order matters: FirstName takes index 0 as
	''' English, and Save writes the slots in this order. Current is never taken from the
	''' constructor's name lists; only SetUserLangCurrentNames fills it.
	''' </summary>
	Friend Enum menuDisplayLang
		English
		German
		French
		Italian
		Spanish
		Native
        Other
        Current
	End Enum
    Friend Enum menuReqFontSize
        Normal
        Large
        XLarge
    End Enum
    ''' <summary>
    ''' Separates names within one list string, so "A/B" gives two names for the same display
    ''' language.
    ''' </summary>
    Friend Const mchrLANG_LIST_SEP As Char = "/"c
	
	Friend mISOLang As clsISOLang
	''' <summary>
	''' One slot per menuDisplayLang value (8 here). Load re-dimensions it to the count stored in
	''' the file.
	''' </summary>
	Friend mNames(mintN_DISPLAY_LANG - 1) As clsLangInfoNames
	Friend meintHAPILang As clsHAPI.menuLang
	Friend mshoCharSet As Short
	Private mstrSpecialChar As String
	Friend mblnIMESupport As Boolean
	Friend mblnAlignMirror As Boolean
	Friend meintType As menuType
	Friend mblnDisplayInLangCurrentCbo As Boolean
    Friend meintReqFontSize As menuReqFontSize
    Friend mstrAutoRigPuzReplace As String
    Friend mstrAutoRigPuzPrefixes As String

    Friend Const mintN_DISPLAY_LANG As Integer = 8
    Friend Sub New(ByVal veintVersion As modMain.genuVersion, ByVal srd As System.IO.StreamReader, ByVal vintFileVersion As Integer)
        Load(veintVersion, srd, vintFileVersion)
	End Sub
	
	''' <summary>
	''' Each list string is split on mchrLANG_LIST_SEP. Unlike Load, an empty string leaves an
	''' object with Count 0 rather than Nothing, and the lookups handle both. The Current slot
	''' starts empty.
	''' </summary>
	Friend Sub New(ByVal vNewISOLang As clsISOLang, ByVal vblnIMESupport As Boolean, ByVal vblnAlignMirror As Boolean, ByVal veintType As menuType, ByVal vshoCharSet As Short, ByVal vstrSpecialChar As String, ByVal vstrLangListEnglish As String, ByVal vstrLangListGerman As String, ByVal vstrLangListFrench As String, ByVal vstrLangListItalian As String, ByVal vstrLangListSpanish As String, ByVal vstrLangListNative As String, ByVal vstrLangListOther As String, Optional ByVal veintHAPILang As clsHAPI.menuLang = clsHAPI.menuLang.None, Optional ByVal veintReqFontSize As menuReqFontSize = menuReqFontSize.Normal, Optional ByVal vstrAutoRigPuzReplace As String = "", Optional ByVal vstrAutoRigPuzPrefixes As String = "")
		mISOLang = vNewISOLang
		mblnIMESupport = vblnIMESupport
		mblnAlignMirror = vblnAlignMirror
		meintType = veintType
		mshoCharSet = vshoCharSet
		meintHAPILang = veintHAPILang
		mstrSpecialChar = vstrSpecialChar
        meintReqFontSize = veintReqFontSize
        mstrAutoRigPuzReplace = vstrAutoRigPuzReplace
        mstrAutoRigPuzPrefixes = vstrAutoRigPuzPrefixes

        mNames(CInt(menuDisplayLang.English)) = New clsLangInfoNames(Me, vstrLangListEnglish)
		mNames(CInt(menuDisplayLang.German)) = New clsLangInfoNames(Me, vstrLangListGerman)
		mNames(CInt(menuDisplayLang.French)) = New clsLangInfoNames(Me, vstrLangListFrench)
		mNames(CInt(menuDisplayLang.Italian)) = New clsLangInfoNames(Me, vstrLangListItalian)
		mNames(CInt(menuDisplayLang.Spanish)) = New clsLangInfoNames(Me, vstrLangListSpanish)
		mNames(CInt(menuDisplayLang.Native)) = New clsLangInfoNames(Me, vstrLangListNative)
		mNames(CInt(menuDisplayLang.Other)) = New clsLangInfoNames(Me, vstrLangListOther)
		mNames(CInt(menuDisplayLang.Current)) = Nothing
    End Sub

    ''' <summary>
    ''' The write order here must match Load exactly. The fields are ISO code, slot count, each
    ''' slot, HAPI language, charset, special chars, IME, mirror, type, font size, then the two
    ''' auto-rig strings.
    ''' </summary>
    Friend Sub Save(ByVal swr As System.IO.StreamWriter)
        swr.WriteLine(modCommonFile.IOText(mISOLang(True)))
        swr.WriteLine(modCommonVar.DataStr(mintN_DISPLAY_LANG))
        Dim eintDisplayLang As Integer
        For eintDisplayLang = 0 To mintN_DISPLAY_LANG - 1
            If mNames(eintDisplayLang) Is Nothing Then
                ' Empty slots are still written, as a zero count, so Load reads the same number of
                ' slot blocks.
                clsLangInfoNames.SaveEmpty(swr)
            Else
                mNames(eintDisplayLang).Save(swr)
            End If
        Next eintDisplayLang
        swr.WriteLine(modCommonVar.DataStr(CInt(meintHAPILang)))
        swr.WriteLine(modCommonVar.DataStr(mshoCharSet))
        swr.WriteLine(modCommonFile.IOText(mstrSpecialChar))
        swr.WriteLine(modCommonVar.DataStr(mblnIMESupport))
        swr.WriteLine(modCommonVar.DataStr(mblnAlignMirror))
        swr.WriteLine(modCommonVar.DataStr(CInt(meintType)))
        swr.WriteLine(modCommonVar.DataStr(CInt(meintReqFontSize)))
        swr.WriteLine(modCommonFile.IOText(mstrAutoRigPuzReplace))
        swr.WriteLine(modCommonFile.IOText(mstrAutoRigPuzPrefixes))
    End Sub

    Friend Sub Load(ByVal veintVersion As modMain.genuVersion, ByVal srd As System.IO.StreamReader, ByVal vintFileVersion As Integer)
        Select Case veintVersion
            ' These old formats are not supported here and leave the object unfilled.
            Case modMain.genuVersion.V1, modMain.genuVersion.V2, modMain.genuVersion.V3
                UnexpectedCase("")
            Case Else
                ' Records older than 30904 are rejected and the object is left unfilled.
                If vintFileVersion < 30904 Then
                    UnexpectedCase("")
                    Exit Sub
                End If
                mISOLang = New clsISOLang(IOTextRestore(srd.ReadLine))
                Dim enumDisplayLang As menuDisplayLang
                ' The slot count comes from the file, not from mintN_DISPLAY_LANG, so each stored
                ' slot block is consumed.
                Dim eintN_DISPLAY_LANG As Integer = modCommonVar.DataInt(srd.ReadLine, 0)
                ReDim mNames(eintN_DISPLAY_LANG - 1)
                For enumDisplayLang = menuDisplayLang.English To CType(eintN_DISPLAY_LANG - 1, menuDisplayLang)
                    mNames(CInt(enumDisplayLang)) = New clsLangInfoNames(Me, srd)
                    ' Empty lists become Nothing so lookups and Save treat them as absent.
                    If mNames(CInt(enumDisplayLang)).Count = 0 Then mNames(CInt(enumDisplayLang)) = Nothing
                Next
                Try
                    meintHAPILang = CType(modCommonVar.DataInt(srd.ReadLine(), 0), clsHAPI.menuLang)
                Catch enumError As Exception
                    meintHAPILang = clsHAPI.menuLang.None
                End Try
                mshoCharSet = modCommonVar.DataSho(srd.ReadLine(), 0)
                mstrSpecialChar = modCommonFile.IOTextRestore(srd.ReadLine())
                mblnIMESupport = modCommonVar.DataBln(srd.ReadLine())
                mblnAlignMirror = modCommonVar.DataBln(srd.ReadLine())
                Try
                    meintType = CType(modCommonVar.DataInt(srd.ReadLine(), 0), menuType)
                Catch enumError As Exception
                    meintType = menuType.Unknown
                End Try
                ' The font-size line exists only from 40011 on. Reading it from an older file
                ' would swallow the next field's line.
                If vintFileVersion < 40011 Then
                    meintReqFontSize = menuReqFontSize.Normal
                Else
                    Try
                        meintReqFontSize = CType(modCommonVar.DataInt(srd.ReadLine(), 0), menuReqFontSize)
                    Catch enumError As Exception
                        meintReqFontSize = menuReqFontSize.Normal
                    End Try
                End If
                ' The replace string was added at 40029 and the prefixes at 40033, so each is read
                ' only when the file has it.
                If vintFileVersion < 40029 Then
                    mstrAutoRigPuzReplace = ""
                Else
                    mstrAutoRigPuzReplace = modCommonFile.IOTextRestore(srd.ReadLine())
                End If
                If vintFileVersion < 40033 Then
                    mstrAutoRigPuzPrefixes = ""
                Else
                    mstrAutoRigPuzPrefixes = modCommonFile.IOTextRestore(srd.ReadLine())
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Compares exactly against every name of every slot. For example " Deutsch " becomes "deutsch"
    ''' and matches a stored "Deutsch", since names keep a lower-cased copy. Pass True only when the
    ''' caller has already trimmed and lower-cased.
    ''' </summary>
    Friend Function Contains(ByVal vstrLangName As String, Optional ByVal vblnIsTrimAndLCase As Boolean = False) As Boolean
        Dim eintDisplayLang As Integer
        If vblnIsTrimAndLCase Then
        Else
            vstrLangName = LCase(Trim(vstrLangName))
        End If
        For eintDisplayLang = 0 To mintN_DISPLAY_LANG - 1
            If mNames(eintDisplayLang) Is Nothing Then
            ElseIf mNames(eintDisplayLang).Contains(vstrLangName) Then
                Contains = True
                Exit For
            End If
        Next eintDisplayLang
    End Function

    ''' <summary>
    ''' Substring match rather than exact match, so "deut" matches a stored "Deutsch". An empty
    ''' search string matches any non-empty slot, because InStr returns 1 for a zero-length search.
    ''' </summary>
    Friend Function ContainsJoker(ByVal vstrLangName As String, Optional ByVal vblnIsTrimAndLCase As Boolean = False) As Boolean
        Dim eintDisplayLang As Integer
        If vblnIsTrimAndLCase Then
        Else
            vstrLangName = LCase(Trim(vstrLangName))
        End If
        For eintDisplayLang = 0 To mintN_DISPLAY_LANG - 1
            If mNames(eintDisplayLang) Is Nothing Then
            ElseIf mNames(eintDisplayLang).ContainsJoker(vstrLangName) Then
                ContainsJoker = True
                Exit For
            End If
        Next eintDisplayLang
    End Function

    ''' <summary>
    ''' When Current has no names of its own and a current UI language is set, Current is mapped to
    ''' the first fixed slot that matches it. English through Spanish are compared by display
    ''' language, and Native is compared with this language's own ISO. For example, with German as
    ''' the UI language, the German slot (index 1) is chosen before Native is reached. If the result
    ''' is still empty and vblnEnglishIfEmpty is set, the English name is used.
    ''' </summary>
    Default Friend Overloads ReadOnly Property FirstName(ByVal veintDisplayLang As menuDisplayLang, ByVal vblnEnglishIfEmpty As Boolean) As String
        Get
            FirstName = ""
            Dim enumDisplayLang As menuDisplayLang
            If mNames(CInt(veintDisplayLang)) Is Nothing And veintDisplayLang = menuDisplayLang.Current And gLangInfos.mCurrentISOLang IsNot Nothing Then
                For enumDisplayLang = menuDisplayLang.English To menuDisplayLang.Current
                    Select Case enumDisplayLang
                        ' Other has no ISO of its own and Current is the slot being resolved, so
                        ' both are skipped.
                        Case menuDisplayLang.Other, menuDisplayLang.Current
                        Case menuDisplayLang.Native
                            If gLangInfos.mCurrentISOLang.IsEqual(mISOLang, True) Then veintDisplayLang = menuDisplayLang.Native : Exit For
                        Case Else
                            If gLangInfos.mCurrentISOLang.IsEqual(clsISOLang.FromDisplayLang(enumDisplayLang, Nothing), False) Then veintDisplayLang = enumDisplayLang : Exit For
                    End Select
                Next enumDisplayLang
            End If
            If mNames(CInt(veintDisplayLang)) Is Nothing Then
            Else
                FirstName = mNames(CInt(veintDisplayLang)).FirstName
            End If
            If String.IsNullOrEmpty(FirstName) And vblnEnglishIfEmpty = True Then
                If mNames(0) Is Nothing Then 'Order 0 being English
                Else
                    FirstName = mNames(0).FirstName
                End If
            End If
        End Get
    End Property

    ''' <summary>
    ''' Replaces the user-supplied Current names. A string with no usable names clears the slot and
    ''' hides the language from the current-language combo whatever the caller passed.
    ''' </summary>
    Friend Sub SetUserLangCurrentNames(ByVal vstrNames As String, Optional ByVal vblnDisplayInLangCurrentCbo As Boolean = True)
        If mNames(CInt(menuDisplayLang.Current)) Is Nothing Then
        Else
            mNames(CInt(menuDisplayLang.Current)).Dispose()
        End If
        mNames(CInt(menuDisplayLang.Current)) = New clsLangInfoNames(Me, vstrNames)
        If mNames(CInt(menuDisplayLang.Current)).Count = 0 Then
            mNames(CInt(menuDisplayLang.Current)) = Nothing
            mblnDisplayInLangCurrentCbo = False
        Else
            mblnDisplayInLangCurrentCbo = vblnDisplayInLangCurrentCbo
        End If
    End Sub


    ''' <summary>
    ''' A missing target group is treated as the undetermined ISO language.
    ''' </summary>
    Friend Function SpecialChar(ByVal vTargetGroup As clsLanguage) As String
        If vTargetGroup Is Nothing Then
            Return SpecialChar(clsISOLang.Undetermined)
        Else
            Return SpecialChar(vTargetGroup.ISOLang)
        End If
    End Function
    ''' <summary>
    ''' Only German languages get a default: a stored string always wins. With none stored, "äöüß"
    ''' is returned only when the target group is known and is not a German variant. For example,
    ''' German for an English-speaking group gives "äöüß", and German for a German group gives "".
    ''' </summary>
    Friend Function SpecialChar(ByVal vTargetGroupISOLang As clsISOLang) As String
        If mISOLang Is Nothing OrElse mISOLang.IsGerman = False Then
            Return mstrSpecialChar
        ElseIf String.IsNullOrEmpty(mstrSpecialChar) = False Then
            Return mstrSpecialChar
        ElseIf vTargetGroupISOLang Is Nothing OrElse vTargetGroupISOLang.IsGermanOrGermanFormalOrInformal Then
            Return ""
        Else
            Return "äöüß"
        End If
    End Function
End Class
''' <summary>
''' List of names for one language in one display language. The first entry is the one shown by
''' FirstName.
''' </summary>
Friend Class clsLangInfoNames
	
	Friend mParentLangInfo As clsLangInfo
	Friend mName() As clsLangInfoName
	Friend Sub Dispose()
		mName = Nothing
	End Sub
	
	''' <summary>
	''' Two passes: the first counts the non-blank trimmed pieces to size the array, and the second
	''' fills it. For example "A / /B" gives two names, "A" and "B". A string of only separators
	''' gives a zero-length array, so Count is 0.
	''' </summary>
	Friend Sub New(ByVal vParentLangInfo As clsLangInfo, ByVal vstrLangInfoNames As String)
		Dim eintIndex As Integer
		Dim vstrLangInfoName As String
		Dim vvarLangInfoNames() As String
		mParentLangInfo = vParentLangInfo
		If String.IsNullOrEmpty(vstrLangInfoNames) Then
			mName = Nothing
		Else
            vvarLangInfoNames = Split(vstrLangInfoNames, clsLangInfo.mchrLANG_LIST_SEP)
            eintIndex = 0
			For Each vstrLangInfoName In vvarLangInfoNames
				vstrLangInfoName = Trim(vstrLangInfoName)
				If String.IsNullOrEmpty(vstrLangInfoName) Then
				Else
					eintIndex += 1
				End If
			Next 
			ReDim mName(eintIndex - 1)
			eintIndex = 0
			For Each vstrLangInfoName In vvarLangInfoNames
				vstrLangInfoName = Trim(vstrLangInfoName)
				If String.IsNullOrEmpty(vstrLangInfoName) Then
				Else
                    mName(eintIndex) = New clsLangInfoName(Me, vstrLangInfoName)
                    eintIndex += 1
				End If
			Next 
		End If
	End Sub
	
	Friend Sub New(ByVal vParentLangInfo As clsLangInfo, ByVal vsrdNN As System.IO.StreamReader)
		mParentLangInfo = vParentLangInfo
		Load(vsrdNN)
	End Sub
	
	Friend ReadOnly Property Count() As Integer
		Get
			If mName Is Nothing Then
				Count = 0
			Else
				Count = mName.Length
			End If
		End Get
	End Property
	
	Friend ReadOnly Property FirstName() As String
		Get
			If mName Is Nothing OrElse mName.Length = 0 Then
				FirstName = ""
			Else
				FirstName = mName(0).mstrName
			End If
		End Get
	End Property
	
	''' <summary>
	''' Writes the same shape as a list with Count 0, so Load reads it back as Nothing.
	''' </summary>
	Friend Shared Sub SaveEmpty(ByVal vswrNN As System.IO.StreamWriter)
		vswrNN.WriteLine(DataStr(0))
	End Sub
	''' <summary>
	''' One count line followed by one line per name, the order Load expects.
	''' </summary>
	Friend Sub Save(ByVal vswrNN As System.IO.StreamWriter)
		Dim eintName As Integer
		vswrNN.WriteLine(DataStr(Count))
		If Count = 0 Then
		Else
			For eintName = 0 To mName.Length - 1
				mName(eintName).Save(vswrNN)
			Next 
		End If
	End Sub
	''' <summary>
	''' Reads the count line, then exactly that many name lines. A zero count leaves mName as
	''' Nothing.
	''' </summary>
	Private Sub Load(ByVal vsrdNN As System.IO.StreamReader)
        Dim eintCount As Integer
		eintCount = DataInt(vsrdNN.ReadLine, 0)
		If eintCount = 0 Then
			mName = Nothing
		Else
            ReDim mName(eintCount - 1)
            Dim eintName As Integer
            For eintName = 0 To eintCount - 1
                mName(eintName) = New clsLangInfoName(vsrdNN)
            Next eintName
        End If
	End Sub
	''' <summary>
	''' The argument must already be trimmed and lower-case, because it is compared with
	''' mstrNameLCase as is.
	''' </summary>
	Friend Function Contains(ByVal vstrLangNameLCase As String) As Boolean
		Dim eintName As Integer
		If mName Is Nothing Then
			Contains = False
		Else
			Contains = False
			For eintName = 0 To mName.Length - 1
				If mName(eintName).mstrNameLCase = vstrLangNameLCase Then
					Contains = True
					Exit Function
				End If
			Next 
		End If
	End Function
	Friend Function ContainsJoker(ByVal vstrLangNameLCase As String) As Boolean
		Dim eintName As Integer
		If mName Is Nothing Then
			ContainsJoker = False
		Else
			ContainsJoker = False
			For eintName = 0 To mName.Length - 1
				If InStr(mName(eintName).mstrNameLCase, vstrLangNameLCase) > 0 Then
					ContainsJoker = True
					Exit Function
				End If
			Next 
		End If
	End Function
End Class
''' <summary>
''' Keeps the display form of a name plus a lower-cased copy used by the Contains lookups.
''' </summary>
Friend Class clsLangInfoName
	
	Friend mParentNames As clsLangInfoNames
	Friend mstrName As String
	Friend mstrNameLCase As String
	
	Friend Sub New(ByVal vParentNames As clsLangInfoNames, ByVal vstrName As String)
		mParentNames = vParentNames
		If String.IsNullOrEmpty(vstrName) Then
			' An empty name is reported and stored as "" so the lower-case copy is never Nothing.
			UnexpectedCase("")
			mstrName = ""
			mstrNameLCase = ""
		Else
			mstrName = vstrName
			mstrNameLCase = vstrName.ToLower()
		End If
	End Sub
	
	Friend Sub New(ByVal vsrdNN As System.IO.StreamReader)
		Load(vsrdNN)
	End Sub
	
	Friend Sub Save(ByVal vswrNN As System.IO.StreamWriter)
		vswrNN.WriteLine(IOText(mstrName))
	End Sub
	Private Sub Load(ByVal vsrdNN As System.IO.StreamReader)
		mstrName = IOTextRestore(vsrdNN.ReadLine())
		' The lower-case copy is not stored in the file; it is rebuilt on each load.
		mstrNameLCase = mstrName.ToLower()
	End Sub
End Class
