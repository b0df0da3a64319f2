' Holds the import option flags and a dictionary of templates, plus shared helpers that convert
' between settings cell text and Boolean. BlnOfValue and ValueOfBln use the same configured true
' and false tokens, so a value written by one reads back unchanged through the other. AddTemplate
' checks a template's bracketed placeholders before storing it under its key.
Option Explicit On
Imports System.Data
Friend Class clsExcelOpt
    Friend mblnUseDefaultStyFInWrd As Boolean
    Friend mblnCurlyBracketsForStyK As Boolean
    Friend mblnSeparateWrdByPar As Boolean
    Friend mdicTemplate As Dictionary(Of String, String)
    Friend mblnAllowTranslation As Boolean
    Friend mblnAllowDictation As Boolean
    Friend mblnAllowRecognizer As Boolean
    Friend meintSpecialSettings As clsVF.menuSpecialSettings
    Friend Sub New(ByVal vblnUseDefaultStyFInWrd As Boolean, ByVal vblnCurlyBracketsForStyK As Boolean, ByVal vblnSeparateWrdByPar As Boolean, ByVal vblnAllowTranslation As Boolean, ByVal vblnAllowDictation As Boolean, ByVal vblnAllowRecognizer As Boolean, ByVal veintSpecialSettings As clsVF.menuSpecialSettings, Optional ByVal vdicTemplate As Dictionary(Of String, String) = Nothing)
        mblnUseDefaultStyFInWrd = vblnUseDefaultStyFInWrd
        mblnCurlyBracketsForStyK = vblnCurlyBracketsForStyK
        mblnSeparateWrdByPar = vblnSeparateWrdByPar
        ' A missing dictionary is replaced by an empty one, so AddTemplate can always call Add. A
        ' dictionary that is passed in is kept as the same object, so later additions are visible
        ' through the caller's reference too.
        If vdicTemplate Is Nothing Then mdicTemplate = New Dictionary(Of String, String) Else mdicTemplate = vdicTemplate
        mblnAllowTranslation = vblnAllowTranslation
        mblnAllowDictation = vblnAllowDictation
        mblnAllowRecognizer = vblnAllowRecognizer
        meintSpecialSettings = veintSpecialSettings
    End Sub
    Friend Shared Function BlnOfValue(ByVal vstrValue As String, ByVal vintIRow As Integer, ByVal vdcol As DataColumn, ByVal vLog As clsToolsLog) As Boolean
        ' The value is trimmed and upper-cased first, so " Yes " matches "YES". The configured
        ' tokens are tested before the fixed synonyms, and the first matching Case wins. Anything
        ' else, including an empty cell, logs an error at the given row and column and returns
        ' False.
        Select Case UCase(Trim(vstrValue))
            Case UCase(clsExcel.mstrINFO_VALUE_TRUE)
                Return True
            Case UCase(clsExcel.mstrINFO_VALUE_FALSE)
                Return False
            Case UCase("ja"), UCase("wahr"), UCase("yes"), UCase("true"), "1", UCase("on")
                Return True
            Case UCase("nein"), UCase("falsch"), UCase("no"), UCase("false"), "0", UCase("off")
                Return False
            Case Else
                vLog.AppendLineInfo(clsToolsLog.menuType.Err, vintIRow, vdcol, Tx(Ty("Unbekannter Wert! Bitte verwenden Sie als Wert entweder '~1' oder '~2'.§04426§"), {clsExcel.mstrINFO_VALUE_TRUE, clsExcel.mstrINFO_VALUE_FALSE}))
                Return False
        End Select
    End Function
    Friend Shared Function ValueOfBln(ByVal vblnBool As Boolean) As String
        Return IIfStr(vblnBool, clsExcel.mstrINFO_VALUE_TRUE, clsExcel.mstrINFO_VALUE_FALSE)
    End Function
    Friend Sub AddTemplate(ByVal vstrKey As String, ByVal vstrValue As String, ByVal vLog As clsToolsLog, ByVal vintIRow As Integer, ByVal vdcolInfoKey As DataColumn, ByVal vdcolInfoValue As DataColumn)
        Dim strIdxCol As String
        Dim strTmpCol() As String
        Dim intIdxCol As Integer

        ' Placeholder contents are collected from square brackets and split on "/". If none are
        ' found, an error is logged and the template is not stored.
        strTmpCol = Split(TagCont(1, vstrValue, "[", "]", False, "/"), "/")
        If strTmpCol Is Nothing OrElse strTmpCol.Length = 0 Then vLog.AppendLineInfo(clsToolsLog.menuType.Err, vintIRow, vdcolInfoValue, Tx(Ty("Jede Vorlage muss mindestens einen Platzhalter mit der Nummer eines Elements enthalten, z.B. '~1'!§06844§"), {"[" & DataStr(1) & "]"})) : Exit Sub
        For Each strIdxCol In strTmpCol
            intIdxCol = DataInt(strIdxCol, 0)
            ' An empty or non-positive placeholder such as "[0]" logs an error. The loop still
            ' continues and the template is still stored, so every bad placeholder is reported.
            If intIdxCol <= 0 OrElse String.IsNullOrEmpty(strIdxCol) Then vLog.AppendLineInfo(clsToolsLog.menuType.Err, vintIRow, vdcolInfoValue, Tx(Ty("Alle Platzhalter müssen eine positive Ganzzahl enthalten, z.B. '~1'!§06845§"), {"[" & DataStr(1) & "]"}))
        Next
        ' Dictionary.Add throws if the key is already present.
        mdicTemplate.Add(vstrKey, vstrValue)
    End Sub
End Class
