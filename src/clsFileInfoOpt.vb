' Holds a file's descriptive, language and permission settings as named fields and maps them onto
' the typed slot arrays of the clsOpt base, which does the storage. The constructor sizes those
' arrays, ReadFromArrays copies slots into fields and WriteToArrays copies fields back, using the
' same fixed indices in both directions, so a slot moved in one method must be moved in the other.
' String positions after the special characters are computed from the lengths of mstrSpecialChar,
' mstrMedPath and mstrTrain, so resizing any of those arrays shifts every later slot.
' FromStringVT2 wraps the base parser and clears all settings when it reports failure.
Option Strict Off
Option Explicit On 

Imports VB = Microsoft.VisualBasic

Friend Class clsFileInfoOpt
    Inherits clsOpt

    Friend mblnForDemo As Boolean
    ''' <summary>
    ''' Each array declared with (2) has three elements, indices 0 to 2, and the mapping methods
    ''' store all three.
    ''' </summary>
    Friend mblnImeSupport(2) As Boolean
    Friend mblnAlignMirror(2) As Boolean
    Friend mblnEnterAuthor As Boolean
    Friend mintDefSty(2) As Integer
    Friend mshoMainCS(2) As Short
    Friend meintDirection As frmUnit.menuDirecSel
    ''' <summary>
    ''' Private, yet still round-tripped through Short slot 8 by both mapping methods.
    ''' </summary>
    Dim mshoReqVersion_VT2 As Short

    Friend meintCurTrainType As genuTT
    Friend meintAuthorType As clsVF.menuAuthorType
    Friend meintFilterSort As clsVF.menuFilterSort

    Friend mintNVoc As Integer
    Friend mintDateCreated As Integer
    Friend mintTimeCreated As Integer
    Friend mintIndexDate As Integer
    Friend mintIndexTime As Integer
    Friend mintFileVersion As Integer
    ''' <summary>
    ''' Only indices 1 and 2 are read and written, so index 0 stays at its default value.
    ''' </summary>
    Friend meintHAPILang(2) As clsHAPI.menuLang
    Friend mintReqVersion As Integer
    Friend mstrFolder As String
    Friend mstrLang(2) As String
    Friend mstrHAPILang_VT2(2) As String
    Friend mstrAuthor As String
    Friend mstrCopyright As String
    Friend mstrContent As String
    Friend mstrComment As String
    Friend mstrAbbrev As String
    Friend mstrSpecialChar(2) As String
    Friend mstrTrainTypes As String
    Friend mstrTrainCont As String
    ''' <summary>
    ''' Eleven entries, indices 0 to 10, mapped to String slots 20 to 30.
    ''' </summary>
    Friend mstrMedPath(10) As String

    Friend mstrColsKnown As String
    Friend mstrColsJoin As String
    Friend mstrSetSort As String
    Friend mstrSetSortTut As String

    Friend mstrSetChapDir As String
    Friend mstrSetFilter As String
    Friend mstrSetChange As String
    Friend mstrSetEditVoc As String
    Friend mstrSetEditAdd As String
    Friend mstrSetEditCat As String

    Friend mstrAllowSort As String
    Friend mstrAllowSortTut As String
    Friend mstrAllowChapDir As String
    Friend mstrAllowFilter As String
    Friend mstrAllowChange As String
    Friend mstrAllowEditVoc As String
    Friend mstrAllowEditAdd As String
    Friend mstrAllowEditCat As String

    ''' <summary>
    ''' Forty-one entries, indices 0 to 40, mapped to String slots 49 to 89.
    ''' </summary>
    Friend mstrTrain(40) As String
    Friend mstrTrainFile As String


    ' count of elements in each array
    Friend Sub New()
        ' The counts after the first argument match the highest slot each mapping method uses: 8
        ' Booleans, no Bytes, 11 Shorts, 9 Integers, none of the seven other types, and 90
        ' Strings, the last being mstrTrainFile at slot 90.
        MyBase.New(1, _
        8, _
        0, _
        11, _
        9, _
        0, 0, 0, 0, 0, 0, 0, _
        90)
        '   Boolean
        '   Byte
        '   Short
        '   Integer
        '   Color, Long, Single, Double, Date, Decimal, Char
        '   String
    End Sub

    ' reads data from the arrays
    ' veintVersion is VT2, VT3 etc.
    Protected Overrides Sub ReadFromArrays(ByVal veintVersion As genuVersion)
        ' Slots start at 1 in every base array, and the same layout is read whatever version is
        ' passed.
        Dim i As Integer

        ' boolean
        mblnForDemo = mbln(1)
        For i = 0 To mblnImeSupport.Length - 1
            mblnImeSupport(i) = mbln(2 + i)
        Next
        For i = 0 To mblnAlignMirror.Length - 1
            ' Boolean slots 5 to 7 follow the three IME flags at slots 2 to 4.
            mblnAlignMirror(i) = mbln(5 + i)
        Next
        ' 2 + 3 + 3 gives Boolean slot 8, the last one allocated.
        mblnEnterAuthor = mbln(2 + mblnImeSupport.Length + mblnAlignMirror.Length)

        ' short
        For i = 0 To mintDefSty.Length - 1
            ' Short slots 1 to 3; because mintDefSty is Integer, writing a value outside the Short
            ' range back to msho would raise an overflow.
            mintDefSty(i) = msho(1 + i)
        Next
        For i = 0 To mshoMainCS.Length - 1
            mshoMainCS(i) = msho(4 + i)
        Next

        ' Enum fields are stored as plain Shorts and converted implicitly under Option Strict Off,
        ' so whatever Short value is present is taken as is.
        meintDirection = msho(7)

        mshoReqVersion_VT2 = msho(8)

        ' Unlike the other enum fields, the train type passes through ValidTrainType before being
        ' kept.
        meintCurTrainType = ValidTrainType(msho(9), True)
        meintAuthorType = msho(10)
        meintFilterSort = msho(11)


        ' integer
        mintNVoc = mint(1)
        mintDateCreated = mint(2)
        mintTimeCreated = mint(3)
        mintIndexDate = mint(4)
        mintIndexTime = mint(5)
        mintFileVersion = mint(6)
        ' If either assignment throws, both languages fall back to None, so no half-read pair is
        ' kept.
        Try
            meintHAPILang(1) = mint(7)
            meintHAPILang(2) = mint(8)
        Catch e As Exception
            meintHAPILang(1) = clsHAPI.menuLang.None
            meintHAPILang(2) = clsHAPI.menuLang.None
        End Try
        mintReqVersion = mint(9)

        ' string
        mstrFolder = mstr(1)
        ' String slots 2 to 4, then 5 to 7 for mstrHAPILang_VT2 below.
        For i = 0 To mstrLang.Length - 1
            mstrLang(i) = mstr(2 + i)
        Next
        For i = 0 To mstrHAPILang_VT2.Length - 1
            mstrHAPILang_VT2(i) = mstr(5 + i)
        Next

        mstrAuthor = mstr(8)
        mstrCopyright = mstr(9)

        mstrContent = mstr(10)

        mstrComment = mstr(11)
        mstrAbbrev = mstr(12)

        ' Special characters take String slots 15 to 17; slots 13 and 14 are not assigned by this
        ' class.
        For i = 0 To mstrSpecialChar.Length - 1
            mstrSpecialChar(i) = mstr(15 + i)
        Next

        ' 15 + 3 = 18 for the train types and 16 + 3 = 19 for the train content.
        mstrTrainTypes = mstr(15 + mstrSpecialChar.Length)
        mstrTrainCont = mstr(16 + mstrSpecialChar.Length)

        ' 17 + 3 + i gives String slots 20 to 30.
        For i = 0 To mstrMedPath.Length - 1
            mstrMedPath(i) = mstr(17 + mstrSpecialChar.Length + i)
        Next

        ' The base offset 14 + 3 + 2 + 11 = 30 is the last media path slot, so adding 1 to 18
        ' gives slots 31 to 48 for the column, Set and Allow strings.
        mstrColsKnown = mstr(14 + mstrSpecialChar.Length + 2 + mstrMedPath.Length + 1)
        mstrColsJoin = mstr(14 + mstrSpecialChar.Length + 2 + mstrMedPath.Length + 2)

        mstrSetSort = mstr(14 + mstrSpecialChar.Length + 2 + mstrMedPath.Length + 3)
        mstrSetSortTut = mstr(14 + mstrSpecialChar.Length + 2 + mstrMedPath.Length + 4)
        mstrSetChapDir = mstr(14 + mstrSpecialChar.Length + 2 + mstrMedPath.Length + 5)
        mstrSetFilter = mstr(14 + mstrSpecialChar.Length + 2 + mstrMedPath.Length + 6)
        mstrSetChange = mstr(14 + mstrSpecialChar.Length + 2 + mstrMedPath.Length + 7)
        mstrSetEditVoc = mstr(14 + mstrSpecialChar.Length + 2 + mstrMedPath.Length + 8)
        mstrSetEditAdd = mstr(14 + mstrSpecialChar.Length + 2 + mstrMedPath.Length + 9)
        mstrSetEditCat = mstr(14 + mstrSpecialChar.Length + 2 + mstrMedPath.Length + 10)

        mstrAllowSort = mstr(14 + mstrSpecialChar.Length + 2 + mstrMedPath.Length + 11)
        mstrAllowSortTut = mstr(14 + mstrSpecialChar.Length + 2 + mstrMedPath.Length + 12)
        mstrAllowChapDir = mstr(14 + mstrSpecialChar.Length + 2 + mstrMedPath.Length + 13)
        mstrAllowFilter = mstr(14 + mstrSpecialChar.Length + 2 + mstrMedPath.Length + 14)
        mstrAllowChange = mstr(14 + mstrSpecialChar.Length + 2 + mstrMedPath.Length + 15)
        mstrAllowEditVoc = mstr(14 + mstrSpecialChar.Length + 2 + mstrMedPath.Length + 16)
        mstrAllowEditAdd = mstr(14 + mstrSpecialChar.Length + 2 + mstrMedPath.Length + 17)
        mstrAllowEditCat = mstr(14 + mstrSpecialChar.Length + 2 + mstrMedPath.Length + 18)

        For i = 0 To mstrTrain.Length - 1
            ' 30 + 19 + i covers String slots 49 to 89.
            mstrTrain(i) = mstr(14 + mstrSpecialChar.Length + 2 + mstrMedPath.Length + 19 + i)
        Next
        ' 49 + 41 = 90, the final String slot sized in the constructor.
        mstrTrainFile = mstr(14 + mstrSpecialChar.Length + 2 + mstrMedPath.Length + 19 + mstrTrain.Length)

    End Sub

    ' writes data to the arrays
    Protected Overrides Sub WriteToArrays()
        ' Mirrors ReadFromArrays slot for slot; if the two fall out of step, saved values reappear
        ' in the wrong fields on the next read.
        Dim i As Integer

        ' boolean
        mbln(1) = mblnForDemo
        For i = 0 To mblnImeSupport.Length - 1
            mbln(2 + i) = mblnImeSupport(i)
        Next
        For i = 0 To mblnAlignMirror.Length - 1
            mbln(5 + i) = mblnAlignMirror(i)
        Next
        mbln(2 + mblnImeSupport.Length + mblnAlignMirror.Length) = mblnEnterAuthor
        ' short
        For i = 0 To mintDefSty.Length - 1
            msho(1 + i) = mintDefSty(i)
        Next
        For i = 0 To mshoMainCS.Length - 1
            msho(4 + i) = mshoMainCS(i)
        Next
        msho(7) = meintDirection

        msho(8) = mshoReqVersion_VT2

        ' Written back without ValidTrainType, so the field value is stored exactly as it is.
        msho(9) = meintCurTrainType
        msho(10) = meintAuthorType
        msho(11) = meintFilterSort

        ' integer
        mint(1) = mintNVoc
        mint(2) = mintDateCreated
        mint(3) = mintTimeCreated
        mint(4) = mintIndexDate
        mint(5) = mintIndexTime
        mint(6) = mintFileVersion
        ' Index 0 of meintHAPILang has no slot and is not saved.
        mint(7) = meintHAPILang(1)
        mint(8) = meintHAPILang(2)
        mint(9) = mintReqVersion
        ' string
        mstr(1) = mstrFolder
        For i = 0 To mstrLang.Length - 1
            mstr(2 + i) = mstrLang(i)
        Next
        For i = 0 To mstrHAPILang_VT2.Length - 1
            mstr(5 + i) = mstrHAPILang_VT2(i)
        Next

        mstr(8) = mstrAuthor
        mstr(9) = mstrCopyright
        mstr(10) = mstrContent
        mstr(11) = mstrComment
        mstr(12) = mstrAbbrev

        For i = 0 To mstrSpecialChar.Length - 1
            mstr(15 + i) = mstrSpecialChar(i)
        Next

        mstr(15 + mstrSpecialChar.Length) = mstrTrainTypes
        mstr(16 + mstrSpecialChar.Length) = mstrTrainCont

        For i = 0 To mstrMedPath.Length - 1
            mstr(17 + mstrSpecialChar.Length + i) = mstrMedPath(i)
        Next

        mstr(14 + mstrSpecialChar.Length + 2 + mstrMedPath.Length + 1) = mstrColsKnown
        mstr(14 + mstrSpecialChar.Length + 2 + mstrMedPath.Length + 2) = mstrColsJoin

        mstr(14 + mstrSpecialChar.Length + 2 + mstrMedPath.Length + 3) = mstrSetSort
        mstr(14 + mstrSpecialChar.Length + 2 + mstrMedPath.Length + 4) = mstrSetSortTut
        mstr(14 + mstrSpecialChar.Length + 2 + mstrMedPath.Length + 5) = mstrSetChapDir
        mstr(14 + mstrSpecialChar.Length + 2 + mstrMedPath.Length + 6) = mstrSetFilter
        mstr(14 + mstrSpecialChar.Length + 2 + mstrMedPath.Length + 7) = mstrSetChange
        mstr(14 + mstrSpecialChar.Length + 2 + mstrMedPath.Length + 8) = mstrSetEditVoc
        mstr(14 + mstrSpecialChar.Length + 2 + mstrMedPath.Length + 9) = mstrSetEditAdd
        mstr(14 + mstrSpecialChar.Length + 2 + mstrMedPath.Length + 10) = mstrSetEditCat

        mstr(14 + mstrSpecialChar.Length + 2 + mstrMedPath.Length + 11) = mstrAllowSort
        mstr(14 + mstrSpecialChar.Length + 2 + mstrMedPath.Length + 12) = mstrAllowSortTut
        mstr(14 + mstrSpecialChar.Length + 2 + mstrMedPath.Length + 13) = mstrAllowChapDir
        mstr(14 + mstrSpecialChar.Length + 2 + mstrMedPath.Length + 14) = mstrAllowFilter
        mstr(14 + mstrSpecialChar.Length + 2 + mstrMedPath.Length + 15) = mstrAllowChange
        mstr(14 + mstrSpecialChar.Length + 2 + mstrMedPath.Length + 16) = mstrAllowEditVoc
        mstr(14 + mstrSpecialChar.Length + 2 + mstrMedPath.Length + 17) = mstrAllowEditAdd
        mstr(14 + mstrSpecialChar.Length + 2 + mstrMedPath.Length + 18) = mstrAllowEditCat

        For i = 0 To mstrTrain.Length - 1
            mstr(14 + mstrSpecialChar.Length + 2 + mstrMedPath.Length + 19 + i) = mstrTrain(i)
        Next
        mstr(14 + mstrSpecialChar.Length + 2 + mstrMedPath.Length + 19 + mstrTrain.Length) = mstrTrainFile
    End Sub

    ''' <summary>
    ''' Reduces the base result to a status of 0 on success and -1 on failure; the True argument is
    ''' passed straight to the base parser.
    ''' </summary>
    Friend Overloads Function FromStringVT2(ByVal vstrGS As String) As Integer
        Dim len_iStr As Integer
        len_iStr = MyBase.FromStringVT2(vstrGS, True)

        ' error if < 0
        If len_iStr >= 0 Then
            Return 0
        Else
            ' clear everything
            Clear()
            Return -1
        End If
    End Function
End Class
