' Wraps a native dictionary library, declared through Declare statements, in Shared methods that
' return plain .NET strings, integers and result codes. A caller first gets a book ID from
' InitVokBookAndGetID and passes it to the book queries and to Search. The result-count, result,
' entry, navigation and audio calls take no book ID or search word, so they act on whatever state
' the native library keeps from earlier calls such as Search. Each string query passes a
' space-filled buffer, trims it to the returned size, or reallocates and calls again when that
' size is larger. Each method routes any error to UnexpectedCase and returns a neutral default.
Option Strict On
Option Explicit On 

''' <summary>
''' Every member is Shared, and the only mutable state is the byte count set in the shared
''' constructor, so callers use the class without creating an instance.
''' </summary>
Friend Class clsEDictInterface
    ''' <summary>
    ''' Success and Failed come only from Result mapping a native integer, while Exception is
    ''' returned only by the error handlers, so callers can tell a native "no" from a call that
    ''' threw.
    ''' </summary>
    Friend Enum menuResult
        Success = 0
        Failed = 1
        Exception = 2
    End Enum

    ''' <summary>
    ''' Passed unchanged as the last argument of the header and result calls, choosing the form in
    ''' which the native side writes the buffer.
    ''' </summary>
    Friend Enum menuDataTypes
        ANSI_DATA = 0
        UCS1_DATA = 1
        UCS2_DATA = 2
    End Enum

    ''' <summary>
    ''' Passed unchanged to the native Search call together with the search word.
    ''' </summary>
    Friend Enum menuCharset
        ANSI_CHARSET = 0
        RUSSIAN_CHARSET = 1
    End Enum

    ''' <summary>
    ''' No CharSet is given here, so these string arguments are marshalled as ANSI, and buffer
    ''' lengths count single bytes, one per character of the space-filled string.
    ''' </summary>
    Private Declare Function ED_GetEWInstallationPath Lib "PCBIBDB2B.dll" Alias "szGetEWInstallationPath" ( _
        ByVal vstrResultBuffer As String, _
        ByVal vintBufferLength As Integer) As Integer

    Private Declare Function ED_GetPCBibInstallationPath Lib "PCBIBDB2B.dll" Alias "szGetPCBibInstallationPath" ( _
        ByVal vstrResultBuffer As String, _
        ByVal vintBufferLength As Integer) As Integer

    Private Declare Function ED_InitVokBookAndGetID Lib "PCBIBDB2B.dll" Alias "bInitVokBookAndGetID" ( _
        ByVal vstrFilePath As String, _
        ByVal vstrFileName As String) As Integer

    Private Declare Function ED_GetBookVersionNr Lib "PCBIBDB2B.dll" Alias "nGetBookVersionNr" ( _
        ByVal vintBookID As Integer) As Integer

    Private Declare Function ED_GetBookTitle Lib "PCBIBDB2B.dll" Alias "szGetBookTitle" ( _
        ByVal vstrResultBuffer As String, _
        ByVal vintBufferLength As Integer, _
        ByVal vintBookID As Integer) As Integer

    Private Declare Function ED_GetBookName Lib "PCBIBDB2B.dll" Alias "szGetBookName" ( _
        ByVal vstrResultBuffer As String, _
        ByVal vintBufferLength As Integer, _
        ByVal vintBookID As Integer) As Integer

    ''' <summary>
    ''' The optional defaults, plain search and ANSI charset, match those of the Search wrapper, so
    ''' omitting them behaves the same at either level.
    ''' </summary>
    Private Declare Function ED_Search Lib "PCBIBDB2B.dll" Alias "bSearch" ( _
        ByVal vstrSearchWord As String, _
        ByVal vintBookID As Integer, _
        Optional ByVal vintPrefixSearch As Integer = 0, _
        Optional ByVal venuCharSet As menuCharset = menuCharset.ANSI_CHARSET) As Integer

    Private Declare Function ED_GetSearchResultCount Lib "PCBIBDB2B.dll" Alias "nGetSearchResultCount" () As Integer

    Private Declare Function ED_GetSearchResultHeaders Lib "PCBIBDB2B.dll" Alias "szGetSearchResultHeaders" ( _
        ByVal vstrResultBuffer As String, _
        ByVal vintBufferLength As Integer, _
        Optional ByVal vintMaxResultHeaders As Integer = -1, _
        Optional ByVal venuDataType As menuDataTypes = menuDataTypes.ANSI_DATA) As Integer

    ''' <summary>
    ''' Declared Unicode, so strings are marshalled as UTF-16 and the length argument and return
    ''' value are byte counts, which GetVOKSearchResult converts to characters.
    ''' </summary>
    Private Declare Unicode Function ED_GetVOKSearchResult Lib "PCBIBDB2B.dll" Alias "szGetVOKSearchResult" ( _
        ByVal vstrResultBuffer As String, _
        ByVal vintBufferLength As Integer, _
        Optional ByVal vintResultIndex As Integer = 1, _
        Optional ByVal vintFixPhoneticUnicode As Integer = 1) As Integer

    Private Declare Unicode Function ED_GetVOKEntry Lib "PCBIBDB2B.dll" Alias "szGetVOKEntry" ( _
        ByVal vstrResultBuffer As String, _
        ByVal vintBufferLength As Integer) As Integer

    Private Declare Function ED_GetSearchResult Lib "PCBIBDB2B.dll" Alias "szGetSearchResult" ( _
        ByVal vstrResultBuffer As String, _
        ByVal vintBufferLength As Integer, _
        Optional ByVal vintResultIndex As Integer = 1, _
        Optional ByVal vintExportAttributes As Integer = 1, _
        Optional ByVal vintExportPhonetic As Integer = 1, _
        Optional ByVal venuDataType As menuDataTypes = menuDataTypes.ANSI_DATA) As Integer

    Private Declare Sub ED_ClearSearch Lib "PCBIBDB2B.dll" Alias "ClearSearch" ()

    Private Declare Function ED_NavigateToPreviousEntry Lib "PCBIBDB2B.dll" Alias "bNavigateToPreviousEntry" () As Integer

    Private Declare Function ED_NavigateToNextEntry Lib "PCBIBDB2B.dll" Alias "bNavigateToNextEntry" () As Integer

    Private Declare Function ED_NavigateToFirstEntry Lib "PCBIBDB2B.dll" Alias "bNavigateToFirstEntry" () As Integer

    Private Declare Function ED_HasAudio Lib "PCBIBDB2B.dll" Alias "bHasAudio" () As Integer

    Private Declare Function ED_SaveWavFile Lib "PCBIBDB2B.dll" Alias "szSaveWavFile" ( _
        ByVal vstrPathFile As String) As Integer

    Private Declare Function ED_GetDLLVersion Lib "PCBIBDB2B.dll" Alias "nGetDLLVersion" () As Integer

    ''' <summary>
    ''' Both data-folder constants hold the same text.
    ''' </summary>
    Friend Const mstrPCBIB_FOLDER_DATA As String = "DATA"
    Friend Const mstrEW_FOLDER_DATA As String = "DATA"

    Friend Const mstrSUFFIX_LD As String = ".ld"

    ''' <summary>
    ''' Bytes per UTF-16 character, 2 for a space, used to turn Unicode buffer sizes between bytes
    ''' and characters.
    ''' </summary>
    Private Shared mintBYTES_PER_UNICODE_SPACE As Integer

    ''' <summary>
    ''' Runs before any Shared member is first used, so the divisions in the Unicode wrappers never
    ''' see a zero divisor.
    ''' </summary>
    Shared Sub New()
        mintBYTES_PER_UNICODE_SPACE = System.Text.Encoding.Unicode.GetByteCount(" ")
    End Sub

    Friend Shared Function GetPCBibInstallationPath() As String
        Dim strPath As String
        Dim intResultSize As Integer
        Dim intResult As Integer

        ' The default is set before On Error so that the function still returns an empty string if
        ' the handler is reached early.
        GetPCBibInstallationPath = ""
        On Error GoTo ErrorHandler
        ' The first call uses a 127-character buffer, and the native function returns the size it
        ' needs whether or not the text fit.
        strPath = Space(127)
        intResultSize = ED_GetPCBibInstallationPath(strPath, 127)
        ' For example, a return of 40 keeps the first 40 characters, while a return of 200
        ' allocates 200 spaces and calls again; the second call's return value is not used, and
        ' the string returned is the whole reallocated buffer.
        If intResultSize > 127 Then
            strPath = Space(intResultSize)
            intResult = ED_GetPCBibInstallationPath(strPath, intResultSize)
        Else
            ' A return of 0 gives an empty string, and a negative return makes Left throw, which
            ' sends control to the error handler.
            strPath = Left(strPath, intResultSize)
        End If
        GetPCBibInstallationPath = strPath
        Exit Function

ErrorHandler:
        ' Any runtime error, including one from the native call or from Left, is reported here and
        ' turned into an empty string.
        UnexpectedCase("")
        GetPCBibInstallationPath = ""
        Exit Function
    End Function

    Friend Shared Function GetEWInstallationPath() As String
        Dim strPath As String
        Dim intResultSize As Integer
        Dim intResult As Integer

        GetEWInstallationPath = ""
        On Error GoTo ErrorHandler
        strPath = Space(127)
        intResultSize = ED_GetEWInstallationPath(strPath, 127)
        ' Same two-pass buffer sizing as GetPCBibInstallationPath, with the same 127-character
        ' first attempt.
        If intResultSize > 127 Then
            strPath = Space(intResultSize)
            intResult = ED_GetEWInstallationPath(strPath, intResultSize)
        Else
            strPath = Left(strPath, intResultSize)
        End If
        GetEWInstallationPath = strPath
        Exit Function
ErrorHandler:
        UnexpectedCase("")
        GetEWInstallationPath = ""
        Exit Function
    End Function

    ''' <summary>
    ''' Returns the ID that the book queries and Search expect, or 0 when the call throws, so
    ''' callers cannot tell a thrown call from a native 0.
    ''' </summary>
    Friend Shared Function InitVokBookAndGetID(ByVal vstrFilePath As String, ByVal vstrFileName As String) As Integer
        On Error GoTo ErrorHandler
        InitVokBookAndGetID = ED_InitVokBookAndGetID(vstrFilePath, vstrFileName)
        Exit Function
ErrorHandler:
        UnexpectedCase("")
        InitVokBookAndGetID = 0
        Exit Function
    End Function

    ''' <summary>
    ''' Returns the native version number for the book, or 0 if the call throws.
    ''' </summary>
    Friend Shared Function GetBookVersionNr(ByVal vintBookID As Integer) As Integer
        On Error GoTo ErrorHandler
        GetBookVersionNr = ED_GetBookVersionNr(vintBookID)
        Exit Function
ErrorHandler:
        UnexpectedCase("")
        GetBookVersionNr = 0
        Exit Function
    End Function

    Friend Shared Function GetBookTitle(ByVal vintBookID As Integer) As String
        Dim strTitle As String
        Dim intResultSize As Integer
        Dim intResult As Integer

        GetBookTitle = ""
        On Error GoTo ErrorHandler
        ' Same two-pass sizing as the installation-path functions, keyed by the book ID on both
        ' calls.
        strTitle = Space(127)
        intResultSize = ED_GetBookTitle(strTitle, 127, vintBookID)
        If intResultSize > 127 Then
            strTitle = Space(intResultSize)
            intResult = ED_GetBookTitle(strTitle, intResultSize, vintBookID)
        Else
            strTitle = Left(strTitle, intResultSize)
        End If
        GetBookTitle = strTitle
        Exit Function
ErrorHandler:
        UnexpectedCase("")
        GetBookTitle = ""
        Exit Function
    End Function

    Friend Shared Function GetBookName(ByVal vintBookID As Integer) As String
        Dim strName As String
        Dim intResultSize As Integer
        Dim intResult As Integer

        GetBookName = ""
        On Error GoTo ErrorHandler
        ' The name starts with a smaller 16-character buffer; returns above 16 trigger the second
        ' call in the same way.
        strName = Space(16)
        intResultSize = ED_GetBookName(strName, 16, vintBookID)
        If intResultSize > 16 Then
            strName = Space(intResultSize)
            intResult = ED_GetBookName(strName, intResultSize, vintBookID)
        Else
            strName = Left(strName, intResultSize)
        End If
        GetBookName = strName
        Exit Function
ErrorHandler:
        UnexpectedCase("")
        GetBookName = ""
        Exit Function
    End Function

    ''' <summary>
    ''' Wraps the native integer in Result, so only a native 1 counts as Success; the prefix flag
    ''' and charset pass straight through.
    ''' </summary>
    Friend Shared Function Search( _
     ByVal vstrSearchWord As String, _
     ByVal vintBookID As Integer, _
     Optional ByVal vintPrefixSearch As Integer = 0, _
     Optional ByVal venuCharSet As menuCharset = menuCharset.ANSI_CHARSET) As menuResult
        On Error GoTo ErrorHandler
        Search = clsEDictInterface.Result( _
            ED_Search(vstrSearchWord, vintBookID, vintPrefixSearch, venuCharSet))
        Exit Function
ErrorHandler:
        UnexpectedCase("")
        Search = menuResult.Exception
        Exit Function
    End Function

    ''' <summary>
    ''' Takes no arguments, so the count refers to whatever search the native library last ran; it
    ''' is 0 both for no hits and after an exception.
    ''' </summary>
    Friend Shared Function GetSearchResultCount() As Integer
        On Error GoTo ErrorHandler
        GetSearchResultCount = ED_GetSearchResultCount()
        Exit Function
ErrorHandler:
        UnexpectedCase("")
        GetSearchResultCount = 0
        Exit Function
    End Function

    ''' <summary>
    ''' The default of -1 for the maximum header count is passed through unchanged to the native
    ''' call.
    ''' </summary>
    Friend Shared Function GetSearchResultHeaders( _
     Optional ByVal vintMaxResultHeaders As Integer = -1, _
     Optional ByVal venuDataType As menuDataTypes = menuDataTypes.ANSI_DATA) As String
        Dim strHeaders As String
        Dim intResultSize As Integer
        Dim intResult As Integer

        GetSearchResultHeaders = ""
        On Error GoTo ErrorHandler
        strHeaders = Space(127)
        intResultSize = ED_GetSearchResultHeaders(strHeaders, 127, vintMaxResultHeaders, venuDataType)
        If intResultSize > 127 Then
            strHeaders = Space(intResultSize)
            intResult = ED_GetSearchResultHeaders(strHeaders, intResultSize, vintMaxResultHeaders, venuDataType)
        Else
            strHeaders = Left(strHeaders, intResultSize)
        End If
        GetSearchResultHeaders = strHeaders
        Exit Function
ErrorHandler:
        UnexpectedCase("")
        GetSearchResultHeaders = ""
        Exit Function
    End Function

    Friend Shared Function GetVOKSearchResult( _
     Optional ByVal vintResultIndex As Integer = 1, _
     Optional ByVal vintFixPhoneticUnicode As Integer = 1) As String

        Dim strEntry As String
        Dim intBufferLengthRequired As Integer
        Dim intNumOfUnicodeChars As Integer
        Dim intResult As Integer

        GetVOKSearchResult = ""
        On Error GoTo ErrorHandler

        ' The buffer holds 127 characters, but the native function is told its size in bytes, 127
        ' times the per-character byte count, so 254 bytes.
        strEntry = Space(127)
        intBufferLengthRequired = ED_GetVOKSearchResult( _
            strEntry, _
            127 * mintBYTES_PER_UNICODE_SPACE, _
            vintResultIndex, _
            vintFixPhoneticUnicode)
        ' Rounds the byte count up to whole characters, for example (300 + 1) \ 2 = 150
        ' characters, which exceeds 127 and forces a second call with 300 bytes; a return of 201
        ' gives 101 characters and is trimmed instead.
        intNumOfUnicodeChars = (intBufferLengthRequired + (mintBYTES_PER_UNICODE_SPACE - 1)) \ mintBYTES_PER_UNICODE_SPACE
        If intNumOfUnicodeChars > 127 Then
            strEntry = Space(intNumOfUnicodeChars)
            intResult = ED_GetVOKSearchResult( _
                strEntry, _
                intNumOfUnicodeChars * mintBYTES_PER_UNICODE_SPACE, _
                vintResultIndex, _
                vintFixPhoneticUnicode)
        Else
            ' An odd byte count rounds up, so the trimmed string may keep one more character than
            ' the native side filled.
            strEntry = Left(strEntry, intNumOfUnicodeChars)
        End If
        GetVOKSearchResult = strEntry
        Exit Function
ErrorHandler:
        UnexpectedCase("")
        GetVOKSearchResult = ""
        Exit Function
    End Function

    ''' <summary>
    ''' Same byte-to-character sizing as GetVOKSearchResult, but with no result index, so it reads
    ''' the entry that the native library currently points at, which the navigation calls move.
    ''' </summary>
    Friend Shared Function GetVOKEntry( _
     ) As String

        Dim strEntry As String
        Dim intBufferLengthRequired As Integer
        Dim intNumOfUnicodeChars As Integer
        Dim intResult As Integer

        GetVOKEntry = ""
        On Error GoTo ErrorHandler

        strEntry = Space(127)
        intBufferLengthRequired = ED_GetVOKEntry( _
            strEntry, _
            127 * mintBYTES_PER_UNICODE_SPACE)
        intNumOfUnicodeChars = (intBufferLengthRequired + (mintBYTES_PER_UNICODE_SPACE - 1)) \ mintBYTES_PER_UNICODE_SPACE
        If intNumOfUnicodeChars > 127 Then
            strEntry = Space(intNumOfUnicodeChars)
            intResult = ED_GetVOKEntry( _
                strEntry, _
                intNumOfUnicodeChars * mintBYTES_PER_UNICODE_SPACE)
        Else
            strEntry = Left(strEntry, intNumOfUnicodeChars)
        End If
        GetVOKEntry = strEntry
        Exit Function
ErrorHandler:
        UnexpectedCase("")
        GetVOKEntry = ""
        Exit Function
    End Function

    ''' <summary>
    ''' The ANSI counterpart of the Unicode entry call: sizes are in characters, so no byte
    ''' conversion is done, and the index and export flags pass through to both calls.
    ''' </summary>
    Friend Shared Function GetSearchResult( _
     Optional ByVal vintResultIndex As Integer = 1, _
     Optional ByVal vintExportAttributes As Integer = 1, _
     Optional ByVal vintExportPhonetic As Integer = 1, _
     Optional ByVal venuDataType As menuDataTypes = menuDataTypes.ANSI_DATA) As String

        Dim strEntry As String
        Dim intResultSize As Integer
        Dim intResult As Integer

        GetSearchResult = ""
        On Error GoTo ErrorHandler
        strEntry = Space(127)
        intResultSize = ED_GetSearchResult(strEntry, 127, _
            vintResultIndex, _
            vintExportAttributes, _
            vintExportPhonetic, _
            venuDataType)
        If intResultSize > 127 Then
            strEntry = Space(intResultSize)
            intResult = ED_GetSearchResult(strEntry, intResultSize, _
                vintResultIndex, _
                vintExportAttributes, _
                vintExportPhonetic, _
                venuDataType)
        Else
            strEntry = Left(strEntry, intResultSize)
        End If
        GetSearchResult = strEntry
        Exit Function
ErrorHandler:
        UnexpectedCase("")
        GetSearchResult = ""
        Exit Function
    End Function

    ''' <summary>
    ''' Has no return value, so a thrown call is only reported through UnexpectedCase.
    ''' </summary>
    Friend Shared Sub ClearSearch()
        On Error GoTo ErrorHandler
        ED_ClearSearch()
        Exit Sub
ErrorHandler:
        UnexpectedCase("")
        Exit Sub
    End Sub

    ''' <summary>
    ''' The three navigation wrappers share one shape: only a native 1 is Success, any other value
    ''' is Failed, and an error is Exception.
    ''' </summary>
    Friend Shared Function NavigateToPreviousEntry() As menuResult
        On Error GoTo ErrorHandler
        NavigateToPreviousEntry = clsEDictInterface.Result(ED_NavigateToPreviousEntry())
        Exit Function
ErrorHandler:
        UnexpectedCase("")
        NavigateToPreviousEntry = menuResult.Exception
        Exit Function
    End Function

    Friend Shared Function NavigateToNextEntry() As menuResult
        On Error GoTo ErrorHandler
        NavigateToNextEntry = clsEDictInterface.Result(ED_NavigateToNextEntry())
        Exit Function
ErrorHandler:
        UnexpectedCase("")
        NavigateToNextEntry = menuResult.Exception
        Exit Function
    End Function

    Friend Shared Function NavigateToFirstEntry() As menuResult
        On Error GoTo ErrorHandler
        NavigateToFirstEntry = clsEDictInterface.Result(ED_NavigateToFirstEntry())
        Exit Function
ErrorHandler:
        UnexpectedCase("")
        NavigateToFirstEntry = menuResult.Exception
        Exit Function
    End Function

    ''' <summary>
    ''' Only a native 1 means audio is present; 0, any other value or an exception give False.
    ''' </summary>
    Friend Shared Function HasAudio() As Boolean
        On Error GoTo ErrorHandler
        HasAudio = (ED_HasAudio() = 1)
        Exit Function
ErrorHandler:
        UnexpectedCase("")
        HasAudio = False
        Exit Function
    End Function

    ''' <summary>
    ''' The path is passed as given, and only a native 1 maps to Success.
    ''' </summary>
    Friend Shared Function SaveWavFile(ByVal vstrPathFile As String) As menuResult
        On Error GoTo ErrorHandler
        SaveWavFile = clsEDictInterface.Result(ED_SaveWavFile(vstrPathFile))
        Exit Function
ErrorHandler:
        UnexpectedCase("")
        SaveWavFile = menuResult.Exception
        Exit Function
    End Function

    ''' <summary>
    ''' Returns 0 if the call throws, so a version of 0 can also mean the call failed.
    ''' </summary>
    Friend Shared Function GetDLLVersion() As Integer
        On Error GoTo ErrorHandler
        GetDLLVersion = ED_GetDLLVersion()
        Exit Function
ErrorHandler:
        UnexpectedCase("")
        GetDLLVersion = 0
        Exit Function
    End Function

    ''' <summary>
    ''' Any value other than 1, including 0, negative values and 2, maps to Failed; for example, a
    ''' native 2 gives Failed, not Exception.
    ''' </summary>
    Private Shared Function Result(ByVal vintValue As Integer) As menuResult
        If (vintValue = 1) Then
            Return menuResult.Success
        Else
            Return menuResult.Failed
        End If
    End Function

End Class
