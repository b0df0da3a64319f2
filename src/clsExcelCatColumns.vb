' Reads the header of one supplementary Cat table from a spreadsheet file. It assigns the table's
' columns to roles by finding marker text in their captions, then checks that every role the table
' type requires is present. ImportHeader must run first: it fills mdtabCat and the column fields,
' or leaves mdtabCat as Nothing when the sheet cannot be loaded or a required column is missing.
' ImportCont then hands the whole object to a new clsCatCont, which writes the content into a
' clsVF. Dispose releases that clsCatCont, so it expects ImportCont to have run.
Option Explicit On
Imports System.Data
Friend Class clsExcelCatColumns
    ''' <summary>
    ''' Built by the constructor from the table type and name. ImportHeader reads both to pick the
    ''' sheet and to decide which columns are required.
    ''' </summary>
    Friend mCat As clsCat
    ''' <summary>
    ''' Stays Nothing until ImportCont creates it.
    ''' </summary>
    Friend mCatCont As clsCatCont
    Friend mdtabVoc As DataTable
    Friend mdcolVoc As DataColumn
    ''' <summary>
    ''' Reference column of the Voc table. When it is set, ImportHeader makes a SelRef table require
    ''' an ID column, and it drops mdcolVoc.
    ''' </summary>
    Friend mdcolVocRefID As DataColumn
    ''' <summary>
    ''' Nothing after ImportHeader means the sheet could not be loaded or failed a required-column
    ''' check.
    ''' </summary>
    Friend mdtabCat As DataTable
    Friend mdcolCatID As DataColumn
    Friend mdcolCatText As DataColumn
    Friend mdcolCatAlias As DataColumn
    Friend mdcolCatNumMin As DataColumn
    Friend mdcolCatNumMax As DataColumn
    Friend mdcolCatTextMin As DataColumn
    Friend mdcolCatTextMax As DataColumn
    Friend Sub New(ByVal vstrTableName As String, ByVal veintType As genuFT, ByVal vdtabVoc As DataTable, ByVal vdcolVoc As DataColumn, ByVal vdcolVocRef As DataColumn)
        mCat = New clsCat(veintType, vstrTableName)
        mdtabVoc = vdtabVoc
        mdcolVoc = vdcolVoc
        mdcolVocRefID = vdcolVocRef
    End Sub
    ''' <summary>
    ''' Calls mCatCont.Dispose without a null check, so this must only run after ImportCont. The
    ''' remaining lines only drop references.
    ''' </summary>
    Friend Sub Dispose()
        mCatCont.Dispose()
        mdtabVoc = Nothing
        mdcolVoc = Nothing
        mdcolVocRefID = Nothing
        mdtabCat = Nothing
        mdcolCatID = Nothing
        mdcolCatText = Nothing
        mdcolCatAlias = Nothing
        mdcolCatNumMin = Nothing
        mdcolCatNumMax = Nothing
        mdcolCatTextMin = Nothing
        mdcolCatTextMax = Nothing
    End Sub
    Friend Sub ImportHeader(ByVal vstrPathFile As String, ByVal vLog As clsToolsLog)
        Dim strInfo As String
        Dim dcol As DataColumn
        Dim strReport As String = ""
        Dim blnAutoCat As Boolean
        ' strReport is prefixed to the warning logged below when no table comes back.
        mdtabCat = DataTableOfExcelFile(vstrPathFile, mCat.mstrTableName, True, True, strReport)
        If mdtabCat Is Nothing Then
            ' Only a SelRef table with a Voc column gets the warning that the table will be built
            ' automatically. Every other case gets the warning that only the Voc column is read.
            ' Both paths leave mdtabCat as Nothing and skip all column checks.
            Select Case mCat.meintTableType
                Case genuFT.SelRef
                    blnAutoCat = mdcolVoc IsNot Nothing
                Case genuFT.SelAttr
                    blnAutoCat = False
                Case Else
                    blnAutoCat = False
            End Select
            If blnAutoCat Then vLog.AppendLineCat(clsToolsLog.menuType.Warning, mCat.mstrTableName, 0, strReport & " " & Ty("Das Programm versucht nun, die Zusatztabelle automatisch aus den Einträgen in der V+tabelle zusammenzustellen.§04427§")) : Exit Sub
            vLog.AppendLineCat(clsToolsLog.menuType.Warning, mCat.mstrTableName, 0, strReport & " " & Ty("Das Programm kann lediglich die entsprechende Spalte in der V+tabelle einlesen, nicht aber die Zusatztabelle selbst.§04428§"))
            Exit Sub
        End If
        ' Columns are matched by substring, and the ElseIf order settles overlaps: a caption that
        ' contains both the ID and text markers becomes the ID column. If two columns carry the
        ' same marker, the later one overwrites the earlier one.
        For Each dcol In mdtabCat.Columns
            strInfo = dcol.Caption
            If InStr(strInfo, clsExcel.mstrCAT_TABLE_ID) > 0 Then
                mdcolCatID = dcol
            ElseIf InStr(strInfo, clsExcel.mstrCAT_TABLE_TEXT) > 0 Then
                mdcolCatText = dcol
            ElseIf InStr(strInfo, clsExcel.mstrCAT_TABLE_ALIAS) > 0 Then
                mdcolCatAlias = dcol
            ElseIf InStr(strInfo, clsExcel.mstrCAT_TABLE_NUM_MIN) > 0 Then
                mdcolCatNumMin = dcol
            ElseIf InStr(strInfo, clsExcel.mstrCAT_TABLE_NUM_MAX) > 0 Then
                mdcolCatNumMax = dcol
            ElseIf InStr(strInfo, clsExcel.mstrCAT_TABLE_TEXT_MIN) > 0 Then
                mdcolCatTextMin = dcol
            ElseIf InStr(strInfo, clsExcel.mstrCAT_TABLE_TEXT_MAX) > 0 Then
                mdcolCatTextMax = dcol
            End If
        Next
        ' For SelRef, a reference column in the Voc table needs an ID column to resolve against;
        ' without one, the table is discarded with a warning. When a reference column is present,
        ' the plain Voc column is logged as ignored and cleared.
        If mCat.meintTableType = genuFT.SelRef Then
            If mdcolCatID Is Nothing And mdcolVocRefID IsNot Nothing Then vLog.AppendLineCat(clsToolsLog.menuType.Warning, mCat.mstrTableName, 0, Tx(Ty("Die Spalte mit der Identifikationsnummer konnte nicht identifiziert werden! Bitte kennzeichnen Sie diese Spalte mit dem Zusatz ~1 im Spaltentitel!§04429§"), {clsExcel.mstrCAT_TABLE_ID})) : mdtabCat = Nothing
            If mdcolVoc IsNot Nothing And mdcolVocRefID IsNot Nothing Then vLog.AppendLineVoc(clsToolsLog.menuType.Info, 0, mdcolVoc, Tx(Ty("Diese Spalte wird ignoriert, da durch die Spalte '~1' ein Verweis auf die Zusatztabelle '~2' vorliegt.§04430§"), {mdcolVocRefID.Caption, mCat.mstrTableName})) : mdcolVoc = Nothing
        End If
        ' The text column is required for every type. These checks do not stop at the first
        ' failure, so every problem is logged in one pass. A failed check only clears mdtabCat;
        ' the column fields already found stay set.
        If mdcolCatText Is Nothing Then vLog.AppendLineCat(clsToolsLog.menuType.Err, mCat.mstrTableName, 0, Tx(Ty("Die Spalte mit dem Text, der in der Kapitelauswahl angezeigt werden soll, konnte nicht identifiziert werden! Bitte kennzeichnen Sie diese Spalte mit dem Zusatz ~1 im Spaltentitel! Die Zusatztabelle konnte nicht eingelesen werden.§04431§"), {clsExcel.mstrCAT_TABLE_TEXT})) : mdtabCat = Nothing
        ' Each remaining role follows one pattern. If the type needs the column and it is missing,
        ' an error is logged and the table is discarded. If the column is present but unused by
        ' the type, a warning is logged and only that column is cleared. Example: a SelNum sheet
        ' with an alias column loses that column but still imports, while a SelNum sheet without a
        ' max column is discarded.
        If mdcolCatAlias Is Nothing And mCat.meintTableType = genuFT.SelAttr Then vLog.AppendLineCat(clsToolsLog.menuType.Err, mCat.mstrTableName, 0, Tx(Ty("Die Spalte mit den Alias-Zeichenfolgen, auf die in der V+tabelle verwiesen wird, konnte nicht identifiziert werden! Bitte kennzeichnen Sie diese Spalte mit dem Zusatz ~1 im Spaltentitel! Die Zusatztabelle konnte nicht eingelesen werden.§04432§"), {clsExcel.mstrCAT_TABLE_ALIAS})) : mdtabCat = Nothing
        If mdcolCatAlias IsNot Nothing And mCat.meintTableType <> genuFT.SelAttr Then vLog.AppendLineCat(clsToolsLog.menuType.Warning, mCat.mstrTableName, 0, mdcolCatAlias, Ty("Eine Spalte mit Alias-Zeichenfolgen ist bei diesem Zusatztabellen-Typ nicht erforderlich. Diese Spalte wird daher beim Einlesen ignoriert.§04433§")) : mdcolCatAlias = Nothing
        If mdcolCatNumMin Is Nothing And mCat.meintTableType = genuFT.SelNum Then vLog.AppendLineCat(clsToolsLog.menuType.Err, mCat.mstrTableName, 0, Tx(Ty("Die Spalte mit den Minimal-Zahlenwerten konnte nicht identifiziert werden! Bitte kennzeichnen Sie diese Spalte mit dem Zusatz ~1 im Spaltentitel! Die Zusatztabelle konnte nicht eingelesen werden.§04434§"), {clsExcel.mstrCAT_TABLE_NUM_MIN})) : mdtabCat = Nothing
        If mdcolCatNumMin IsNot Nothing And mCat.meintTableType <> genuFT.SelNum Then vLog.AppendLineCat(clsToolsLog.menuType.Warning, mCat.mstrTableName, 0, mdcolCatNumMin, Ty("Eine Spalte mit Minimal-Zahlenwerten ist bei diesem Zusatztabellen-Typ nicht erforderlich. Diese Spalte wird daher beim Einlesen ignoriert.§04435§")) : mdcolCatNumMin = Nothing
        If mdcolCatNumMax Is Nothing And mCat.meintTableType = genuFT.SelNum Then vLog.AppendLineCat(clsToolsLog.menuType.Err, mCat.mstrTableName, 0, Tx(Ty("Die Spalte mit den Maximal-Zahlenwerten konnte nicht identifiziert werden! Bitte kennzeichnen Sie diese Spalte mit dem Zusatz ~1 im Spaltentitel! Die Zusatztabelle konnte nicht eingelesen werden.§04436§"), {clsExcel.mstrCAT_TABLE_NUM_MAX})) : mdtabCat = Nothing
        If mdcolCatNumMax IsNot Nothing And mCat.meintTableType <> genuFT.SelNum Then vLog.AppendLineCat(clsToolsLog.menuType.Warning, mCat.mstrTableName, 0, mdcolCatNumMax, Ty("Eine Spalte mit Maximal-Zahlenwerten ist bei diesem Zusatztabellen-Typ nicht erforderlich. Diese Spalte wird daher beim Einlesen ignoriert.§04437§")) : mdcolCatNumMax = Nothing
        If mdcolCatTextMin Is Nothing And mCat.meintTableType = genuFT.SelText Then vLog.AppendLineCat(clsToolsLog.menuType.Err, mCat.mstrTableName, 0, Tx(Ty("Die Spalte mit den Minimal-Textwerten konnte nicht identifiziert werden! Bitte kennzeichnen Sie diese Spalte mit dem Zusatz ~1 im Spaltentitel! Die Zusatztabelle konnte nicht eingelesen werden.§04438§"), {clsExcel.mstrCAT_TABLE_TEXT_MIN})) : mdtabCat = Nothing
        If mdcolCatTextMin IsNot Nothing And mCat.meintTableType <> genuFT.SelText Then vLog.AppendLineCat(clsToolsLog.menuType.Warning, mCat.mstrTableName, 0, mdcolCatTextMin, Ty("Eine Spalte mit Minimal-Textwerten ist bei diesem Zusatztabellen-Typ nicht erforderlich. Diese Spalte wird daher beim Einlesen ignoriert.§04439§")) : mdcolCatTextMin = Nothing
        If mdcolCatTextMax Is Nothing And mCat.meintTableType = genuFT.SelText Then vLog.AppendLineCat(clsToolsLog.menuType.Err, mCat.mstrTableName, 0, Tx(Ty("Die Spalte mit den Maximal-Textwerten konnte nicht identifiziert werden! Bitte kennzeichnen Sie diese Spalte mit dem Zusatz ~1 im Spaltentitel! Die Zusatztabelle konnte nicht eingelesen werden.§04440§"), {clsExcel.mstrCAT_TABLE_TEXT_MAX})) : mdtabCat = Nothing
        If mdcolCatTextMax IsNot Nothing And mCat.meintTableType <> genuFT.SelText Then vLog.AppendLineCat(clsToolsLog.menuType.Warning, mCat.mstrTableName, 0, mdcolCatTextMax, Ty("Eine Spalte mit Maximal-Textwerten ist bei diesem Zusatztabellen-Typ nicht erforderlich. Diese Spalte wird daher beim Einlesen ignoriert.§04441§")) : mdcolCatTextMax = Nothing
    End Sub
    ''' <summary>
    ''' Must follow ImportHeader, because the new clsCatCont receives this object with the table and
    ''' column fields that ImportHeader set. ToVF then writes into the given clsVF.
    ''' </summary>
    Friend Sub ImportCont(ByVal vVF As clsVF, ByVal vLog As clsToolsLog)
        mCatCont = New clsCatCont(Me, vLog)
        mCatCont.ToVF(vVF)
    End Sub
End Class
