' Holds wiki export settings and stored wiki login data. clsWikiOpt keeps two word-handling flags
' and converts yes/no text to Boolean and back. clsWikiExportOpt first resets every switch to its
' default in SetPrefs(). The overload taking a clsVF then narrows the switches from the vocabulary
' file: whether phrases occur, its train file name and its chapter selection. clsWikiAccount
' writes and reads base URL, user name and password as three consecutive encrypted lines, and
' copies them to and from frmWikiRef.
Imports System.IO

Friend Class clsWikiOpt
    Friend mblnUseDefaultStyFInWrd As Boolean
    Friend mblnSeparateWrdByPar As Boolean
    Friend mblnAllowDirection1To2 As Boolean = True
    Friend mblnAllowDirection2To1 As Boolean = True
    'File Version 11.18 only: inserted
    Friend Sub New(vblnUseDefaultStyFInWrd As Boolean, vblnSeparateWrdByPar As Boolean, Optional vdicTemplate As Dictionary(Of String, String) = Nothing)
        mblnUseDefaultStyFInWrd = vblnUseDefaultStyFInWrd
        mblnSeparateWrdByPar = vblnSeparateWrdByPar
    End Sub

    'File Version 11.18 only: inserted
    Friend Shared Function BlnOfValue(vstrValue As String, vRow As clsWikiTableRow,
                                         vCol As clsWikiTableCol, vLog As clsWikiLog) As Boolean

        ' Input is trimmed and upper-cased before matching, so " ja " and "True" are accepted; for
        ' example " ja " becomes "JA" and returns True. The first two cases overlap with the later
        ' lists, and the first matching case wins.
        Select Case UCase(Trim(vstrValue))
            Case UCase("YES") : Return True
            Case UCase("NO") : Return False
            Case UCase("ja"), UCase("wahr"), UCase("yes"), UCase("true"), "1", UCase("on") : Return True
            Case UCase("nein"), UCase("falsch"), UCase("no"), UCase("false"), "0", UCase("off") : Return False
            Case Else
                ' Any other value, including an empty string, is logged as an error against the
                ' given row and column and read as False. The caller cannot tell this from a real
                ' "NO".
                vLog.AppendLineInfo(clsWikiLog.menuType.Err, vRow, vCol,
                                    Tx(Ty("Unbekannter Wert! Bitte verwenden Sie als Wert entweder '~1' oder '~2'.§07270§"),
                                               {"YES", "NO"}))
                Return False
        End Select
    End Function
    Friend Shared Function ValueOfBln(vblnBool As Boolean) As String
        ' Writes only the canonical "YES"/"NO", both of which BlnOfValue reads back to the same
        ' Boolean.
        Return IIfStr(vblnBool, "YES", "NO")
    End Function

End Class


Friend Class clsWikiExportOpt
    Friend meintType As menuType
    ''' <summary>
    ''' The per-kind arrays are dimensioned 0 to 2, but only indexes 1 and 2 are ever set or read.
    ''' The Any* properties combine exactly those two.
    ''' </summary>
    Friend mblnWrd() As Boolean
    Friend mblnPhr() As Boolean
    Friend mblnAdd() As Boolean
    Friend mblnMed() As Boolean
    Friend mblnAddType() As Boolean
    Friend mblnMedType() As Boolean
    Friend mblnCats As Boolean 'File Version 2.58 only: inserted; False, if chapters or categories should not be scanned
    Friend mblnCatSelRefID As Boolean
    Friend mblnCatSelRefText As Boolean
    ''' <summary>
    ''' Index 0 is a placeholder; names live at 1..mintNIgnoreCat, and this count must match the
    ''' used upper bound.
    ''' </summary>
    Friend mstrIgnoreCat() As String
    Friend mintNIgnoreCat As Integer

    Friend Sub New()
        ReDim mblnWrd(2)
        ReDim mblnPhr(2)
        ReDim mblnAdd(2)
        ReDim mblnMed(2)
        ReDim mblnAddType(4)
        ReDim mblnMedType(4)
        ' The array sizes set here must exist before SetPrefs runs, since it writes by index
        ' without resizing.
        SetPrefs()
    End Sub
    Friend Sub New(vVF As clsVF)
        ReDim mblnWrd(2)
        ReDim mblnPhr(2)
        ReDim mblnAdd(2)
        ReDim mblnMed(2)
        ReDim mblnAddType(4)
        ReDim mblnMedType(4)
        SetPrefs(vVF)
    End Sub

    ''' <summary>
    ''' Resets every switch to its default: all kinds and all five type slots are enabled, with
    ''' category scanning and reference IDs on. The ignore list is emptied down to the single
    ''' placeholder slot.
    ''' </summary>
    Friend Sub SetPrefs()
        Dim intT As Integer
        Dim intA As Integer

        meintType = menuType.Normal

        For intA = 1 To 2
            mblnWrd(intA) = True
            mblnPhr(intA) = True
            mblnAdd(intA) = True
            mblnMed(intA) = True
        Next intA

        For intT = 0 To 4
            mblnAddType(intT) = True
        Next intT

        For intT = 0 To 4
            mblnMedType(intT) = True
        Next intT

        mblnCats = True
        mblnCatSelRefID = True
        mblnCatSelRefText = False

        mintNIgnoreCat = 0
        ReDim mstrIgnoreCat(0)
    End Sub
    Friend Sub SetPrefs(vVF As clsVF)
        Dim FoundPhrase As Boolean
        Dim drow As DataRow
        Dim lngU As Long
        Dim strTX1 As String() 'tab-separated chapters
        Dim strTX2 As String 'tab-separated chapters

        ' The defaults are applied first so that any value not overridden below keeps its neutral
        ' setting.
        SetPrefs()

        FoundPhrase = False
        For Each drow In vVF.mdtabVoc.Rows
            ' The scan stops at the first row whose entry, in either column, contains "[phr]". If
            ' no row matches, phrase export stays off for both indexes.
            If InStr(vVF(drow), "[phr]") > 0 Then FoundPhrase = True : Exit For
            If InStr(vVF.VEntry2(drow), "[phr]") > 0 Then FoundPhrase = True : Exit For
        Next drow

        '============================================================= Words =============================================================
        mblnWrd(1) = True
        mblnWrd(2) = True

        '============================================================= Expressions =============================================================
        mblnPhr(1) = FoundPhrase
        mblnPhr(2) = FoundPhrase

        '============================================================= Media =============================================================
        mblnMed(1) = True
        mblnMed(2) = True

        '============================================================= Add =============================================================
        mblnAdd(1) = True
        mblnAdd(2) = True

        ' Two specific train files get a fixed type and a preset ignore list. The first of them
        ' also disables add and media export. Every other file asks its styles for the type,
        ' passing Normal as the starting value.
        Select Case vVF.mstrTrainFile

            Case "Heb-Stä-20050315-120000-VR"
                meintType = menuType.ComplexUseVocCapt

                mstrIgnoreCat = {"", "Z01_AT_grob", "Z02_AT_fein", "Z03_Tora", "Z04_Genesis", "Z05_VordProph", "Z06_HintProph", "Z07_Jesaja", "Z08_Jeremia", "Z09_Hesekiel", "Z10_Dodekapr", "Z11_Schriften", "Z12_HiPsSprPred", "Z13_Psalmen", "Z14_Festrollen"}

                ' The list literal starts with an empty element so names occupy 1-based indexes.
                ' Fifteen elements therefore give a count of 14.
                mintNIgnoreCat = mstrIgnoreCat.Length - 1

                mblnAdd(1) = False
                mblnAdd(2) = False
                mblnMed(1) = False
                mblnMed(2) = False

            Case "Gri-Reh-20050315-120000-VR"

                meintType = menuType.ComplexUseVocCapt

                mstrIgnoreCat = {"", "Z01_NT_grob", "Z02_NT_fein", "Z03_Gesch", "Z04_SynoptEv", "Z05_LkApg", "Z06_Matthäus", "Z07_Markus", "Z08_Lukas", "Z09_Johannes", "Z10_Apg", "Z11_Briefe", "Z12_PaulusBr", "Z13_PlsUnumstr", "Z14_PlsUmstr", "Z15_PastBr", "Z16_HebrBr", "Z17_KathBr", "Z18_JohBr", "Z19_JohSchr", "Z20_Offb"}

                mintNIgnoreCat = mstrIgnoreCat.Length - 1

            Case Else
                meintType = vVF.StysCommon.RequiredWikiExportOptType(menuType.Normal)
        End Select

        strTX1 = Nothing
        strTX2 = TagCont(1, vVF.mstrSetChapDir, "[", "]", False, vbTab)
        If Not String.IsNullOrEmpty(strTX2) Then
            strTX1 = Split(strTX2, vbTab)
            If strTX1 IsNot Nothing Then
                If strTX1.Length > 0 Then
                    lngU = strTX1.Length
                    ' A trailing "*Group-" entry is not counted. For example, a tab-separated "A"
                    ' followed by "*Group-x" gives lngU = 1, so the category lookup for "A" runs.
                    If StrBeginsWith(strTX1(strTX1.Length - 1), "*Group-", True) Then lngU = lngU - 1
                    If lngU = 1 Then
                        Dim Cats As New clsCats
                        Cats.Calc(vVF)

                        Dim cat As clsCat = Cats.Cat(strTX1(0))
                        If cat.meintTableType = genuFT.SelRef Then
                        End If
                    End If
                End If
            End If
        End If

    End Sub

    Friend Function IgnoreCat(vstrName As String) As Boolean
        Dim intC As Integer
        IgnoreCat = False
        ' The loop starts at 1, so the empty placeholder at index 0 is never compared. The
        ' comparison is exact and case-sensitive.
        For intC = 1 To mintNIgnoreCat
            If mstrIgnoreCat(intC) = vstrName Then IgnoreCat = True : Exit For
        Next intC
    End Function
    Friend Sub AddIgnoreCat(vstrName As String)
        ' Grows the array by one and keeps existing names, so adding the same name twice stores it
        ' twice.
        mintNIgnoreCat = mintNIgnoreCat + 1
        ReDim Preserve mstrIgnoreCat(mintNIgnoreCat)
        mstrIgnoreCat(mintNIgnoreCat) = vstrName
    End Sub
    Friend ReadOnly Property AnyWrd As Boolean
        Get
            Return mblnWrd(1) Or mblnWrd(2)
        End Get
    End Property
    Friend ReadOnly Property AnyPhr As Boolean
        Get
            Return mblnPhr(1) Or mblnPhr(2)
        End Get
    End Property
    Friend ReadOnly Property AnyAdd As Boolean
        Get
            Return mblnAdd(1) Or mblnAdd(2)
        End Get
    End Property
    Friend ReadOnly Property AnyMed As Boolean
        Get
            Return mblnMed(1) Or mblnMed(2)
        End Get
    End Property
    Friend Shared Function MaxRequiredType(veintType1 As menuType, veintType2 As menuType) As menuType
        ' The comparison relies on the enum order Normal < Complex < ComplexUseVocCapt. For
        ' example, Normal and Complex give Complex; reordering the enum would change every result.
        If veintType1 > veintType2 Then Return veintType1 Else Return veintType2
    End Function

    'File Version 11.00: inserted (19-feb-2009)
    Friend Enum menuType
        Normal
        Complex
        ComplexUseVocCapt
    End Enum
End Class

Friend Class clsWikiAccount
    Friend mstrWikiBaseURL As String
    Friend mstrUserName As String
    Friend mstrPassword As String
    Friend Sub New(vstrWikiBaseURL As String, vstrUserName As String, vstrPassword As String)
        mstrWikiBaseURL = vstrWikiBaseURL
        mstrUserName = vstrUserName
        mstrPassword = vstrPassword
    End Sub
    Friend Sub New(srd As StreamReader, vintFileVersion As Integer)
        Load(srd, vintFileVersion)
    End Sub
    Friend Sub Save(swr As StreamWriter)
        ' The three fields are written in a fixed order: base URL, user name, password. Each is
        ' encrypted first and then passed through IOText. Load must read them back in the same
        ' order.
        swr.WriteLine(IOText(clsCrypt.Crypt(clsCrypt.menuType.WikiAccount, mstrWikiBaseURL)))
        swr.WriteLine(IOText(clsCrypt.Crypt(clsCrypt.menuType.WikiAccount, mstrUserName)))
        swr.WriteLine(IOText(clsCrypt.Crypt(clsCrypt.menuType.WikiAccount, mstrPassword)))
    End Sub
    Private Sub Load(srd As StreamReader, vintFileVersion As Integer)
        ' Reverses Save line by line: the line is restored with IOTextRestore first and then
        ' decrypted. Three lines are consumed whatever the file version.
        mstrWikiBaseURL = clsCrypt.DeCrypt(clsCrypt.menuType.WikiAccount, IOTextRestore(srd.ReadLine))
        mstrUserName = clsCrypt.DeCrypt(clsCrypt.menuType.WikiAccount, IOTextRestore(srd.ReadLine))
        mstrPassword = clsCrypt.DeCrypt(clsCrypt.menuType.WikiAccount, IOTextRestore(srd.ReadLine))
    End Sub
    Friend Function Matches(vstrBaseURL As String) As Boolean
        ' URL comparison is delegated to clsWikiRef.BaseURLsMatch rather than plain string
        ' equality.
        Return clsWikiRef.BaseURLsMatch(vstrBaseURL, mstrWikiBaseURL)
    End Function
    Friend Sub GetFromForm(frm As frmWikiRef)
        mstrWikiBaseURL = frm.CurBaseURL
        mstrUserName = frm.txtUserName.Text
        mstrPassword = frm.txtPassword.Text
    End Sub
    Friend Sub SetToFrm(frm As frmWikiRef)
        ' Only user name and password are pushed to the form. The base URL is read from
        ' frm.CurBaseURL in GetFromForm but never written back here.
        frm.txtUserName.Text = mstrUserName
        frm.txtPassword.Text = mstrPassword
    End Sub
    Friend Sub ClearUserNameAndPassword()
        ' The base URL stays set, so the account still matches its wiki after the credentials are
        ' cleared.
        mstrUserName = ""
        mstrPassword = ""
    End Sub
End Class
