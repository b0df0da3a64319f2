Option Strict On
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms

Partial Friend Class uctFilter
    Inherits System.Windows.Forms.UserControl

    Private meintForm As modForms.genuForm

    Private mblnInitializeDone As Boolean

    Friend mUctInfo As clsUctInfo 'contains info on all instances of this uct
    Friend mblnChanging As Boolean

    Private mAct As clsAct 'act for which the filter is made
    Private mVF As clsVF

    Friend mblnCall_ShowChange As Boolean 're-evaluated as soon as ShowChange(True) is called by client
    Friend meintCall_Client As menuClient

    Private meintCall_Result As System.Windows.Forms.DialogResult 're-evaluated as soon as Finished() is called by uctFilter
    Private mstrResultCaption As String 'passed to client after a filter

    Friend meintCall_PreSelect As clsChapDirs.menuPreSelect

    ''' <summary>
    ''' Each full panel width comes with a minimum width of 400 px, which stays below both full
    ''' widths (649 and 552).
    ''' </summary>
    Private Const mintPNL_CHAP_DIR_WIDTH_PX As Integer = 649
    Private Const mintPNL_CHAP_DIR_WIDTH_MIN_PX As Integer = 400
    Private Const mintPNL_FURTHER_FILTER2_WIDTH_PX As Integer = 552
    Private Const mintPNL_FURTHER_FILTER2_WIDTH_MIN_PX As Integer = 400
    Private Const mintGRID_VSB_WIDTH_PX As Integer = 20

    'Limitbox, age and unit count:
    Friend mTxtAgeFrom As clsTxtNum
    Friend mTxtAgeTo As clsTxtNum
    Friend mTxtUnitCountFrom As clsTxtNum
    Friend mTxtUnitCountTo As clsTxtNum
    Friend mTxtValFrom As clsTxtNum
    Friend mTxtValTo As clsTxtNum

    Friend mTxtLimit As clsTxtNum

    'Other Classes
    Private mChapDirs As clsChapDirs
    Friend mChapDirCbos As clsChapDirCbos
    Private mSelection As clsSelection

    'Function Filter:
    Private mCond() As clsFilterCond
    ''' <summary>
    ''' mintMCond is separate from mintNCond, so mintNCond can drop below it when conditions are
    ''' removed.
    ''' </summary>
    Private mintNCond, mintMCond As Integer 'mintNCond ... index for current filter condition (=number of filter conditions); mintMCond ... known absolute maximum index
    Private mintLastNCond As Integer 'saves the last value of mintNCond when number of filter conditions increases or decreases
    Private mChange() As clsFilterChange
    Private mintNChange, mintMChange As Integer
    Private mRange() As clsFilterRange
    Private mintNRange, mintMRange As Integer

    Private mblnFilterMade As Boolean
    Private mblnCalcAnew As Boolean
    Private mblnShowingCrit As Boolean

    Friend mintLimitCopy As Integer 'when mintLimitCopy is changed by client 1 is added to mintLimitCopy

    'Filter as table
    Private mdtabFilter As DataTable

    ''' <summary>
    ''' These constants hold the strings "OldValue" and "NewValue" under the names VALUE and CHANGE,
    ''' so a text search needs the string values rather than the constant names.
    ''' </summary>
    Private Const mstrCOL_STR_FIELD_CAPTION As String = "FieldCaption"
    Private Const mstrCOL_STR_VALUE As String = "OldValue"
    Private Const mstrCOL_STR_RANGE As String = "Range"
    Private Const mstrCOL_STR_CHANGE As String = "NewValue"


End Class
