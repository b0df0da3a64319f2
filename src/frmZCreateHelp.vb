' Holds only a fixed form identifier and an initialization flag.
Option Strict On
Option Explicit On 

''' -----------------------------------------------------------------------------
''' <summary>
''' Formular zur Erstellung der HTML-Hilfe.
''' </summary>
''' -----------------------------------------------------------------------------

Friend Class frmZCreateHelp

   Private Const meintForm As modForms.genuForm = modForms.genuForm.ZCreateHelp
   ''' <summary>
   ''' Starts False, the default value for a Boolean field.
   ''' </summary>
   Private mblnInitializeDone As Boolean

End Class
