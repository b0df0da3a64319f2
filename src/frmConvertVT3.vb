#Region "Option Statements"

Option Strict Off
Option Explicit On 

#End Region

#Region "Namespaces"

Imports System.Collections.Generic
Imports System.Drawing
Imports System.Windows.Forms

#End Region

'Convert data and vocfolders from Vokabeltrainer 3.x to new data structure
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Friend Partial Class frmConvertVT3
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared WithEvents so that handlers with Handles clauses attach to whatever control is
    ''' assigned to the field. Assigning a different control to the field moves those handlers
    ''' to it.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblConvertDataInfo As System.Windows.Forms.Label
    Friend WithEvents cmdNoAccounts As System.Windows.Forms.Button
    Friend WithEvents cmdAllAccounts As System.Windows.Forms.Button
    Friend WithEvents lblInfoData As System.Windows.Forms.Label
    Friend WithEvents lstAccounts As System.Windows.Forms.CheckedListBox
    Friend WithEvents cboPrivateMediaAction As System.Windows.Forms.ComboBox
    Friend WithEvents chkPrivateData As System.Windows.Forms.CheckBox
    Friend WithEvents chkPrivateMedia As System.Windows.Forms.CheckBox
    Friend WithEvents cboPublicMediaAction As System.Windows.Forms.ComboBox
    Friend WithEvents lblPrivate As System.Windows.Forms.Label
    Friend WithEvents lblConvertVocInfo As System.Windows.Forms.Label
    Friend WithEvents cmdNoVFs As System.Windows.Forms.Button
    Friend WithEvents cmdAllVFs As System.Windows.Forms.Button
    Friend WithEvents lstVoc As System.Windows.Forms.CheckedListBox
    Friend WithEvents cboInstalledMediaAction As System.Windows.Forms.ComboBox
    Friend WithEvents lblAccountInfo As System.Windows.Forms.Label
    Friend WithEvents txtMainPath As System.Windows.Forms.TextBox
    Friend WithEvents txtVocPath As System.Windows.Forms.TextBox

#Region "Member constants"

    'Form and version to convert
    Private Const meintForm As genuForm = genuForm.ConvertVT3
    ''' <summary>
    ''' Being a constant, the source version is fixed to version 3 for this form and cannot
    ''' change at runtime.
    ''' </summary>
    Private Const meintVSource As genuVersion = genuVersion.V3

#End Region

#Region "Member variables"

    'Flags that form is initialzed wen it gets active
    Private mblnInitializeDone As Boolean

    'Flag that form is opened by a call from (Menu) form
    Friend mblnCall_FromMenu As Boolean

    'List of folders with data

    'List of folders with vocabulary files

    'Separation in combolistbox between Foldername and filename
    Private Const mstrVOC_FOLDER_FILE_SEP As String = ": "

    'Status of current conversion process
    Private mStatus As clsConvertStatus

    'Installation information of source
    Private mInstallInfoSource As clsInstallInfo

    'Source path in main folder
    Private mstrMainPath As String

    'Data path in main folder
    Private mstrDataPath As String

    'Source path in vocabulary files folder 
    Private mstrVocPath As String

    'Flag if convertion of data has to be cancelled
    Private mblnCancelConvertData As Boolean

    'Flag if convertion of vocabulary files has to be cancelled
    Private mblnCancelConvertVoc As Boolean

    'Flag thatconverting tab may be changed
    Private mblnChangingTab As Boolean

    'Result of this dialog
    Private meintResult As menuResult

#End Region

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is disposed even if disposing the
        ' component container throws.
        Try
            ' When disposing is False the call comes from the finalizer, and managed objects
            ' such as the container must not be touched then. The container is Nothing if the
            ' form never created one, so it is checked before use.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' This runs in every case, after the container, so the form's window handle and
            ' child controls are released.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
