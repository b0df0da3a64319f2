Option Strict On
Option Explicit On

''' <summary>
''' Controls are declared in the designer partial.
''' </summary>
Friend Class frmZVocToHtml
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' This dialog's entry in modForms.genuForm.
    ''' </summary>
    Private Const meintForm As modForms.genuForm = modForms.genuForm.ZVocToHtml

    Private mblnInitializeDone As Boolean   'Die Variable mblnInitializeDone dient zur Kennzeichnung der ersten Bildaufbauphase


End Class
