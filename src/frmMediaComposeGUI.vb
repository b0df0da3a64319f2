' Declares the form's controls as public WithEvents fields: reference-table buttons, a filter
' reset button, one check box, and filter and destination-entry labels. Because they are
' WithEvents, methods with a Handles clause can respond to their events.
Partial Friend Class frmMediaCompose
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Public, so any code holding the form can reach these controls; assigning a new control to a
    ''' WithEvents field moves its Handles bindings to that control.
    ''' </summary>
    Public WithEvents cmdRefTableAddFilenames As System.Windows.Forms.Button
    Public WithEvents cmdRefTableAddClipboard As System.Windows.Forms.Button
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents cmdRefTableDelEntry As System.Windows.Forms.Button
    Public WithEvents chkSourceMedCollFilter As System.Windows.Forms.CheckBox
    Public WithEvents lblFilterInfo As System.Windows.Forms.Label
    Public WithEvents lblFilterBookmark As System.Windows.Forms.Label
    Public WithEvents lblFilterDeleted As System.Windows.Forms.Label
    Public WithEvents lblFilterTested As System.Windows.Forms.Label
    Public WithEvents lblFilterDate As System.Windows.Forms.Label
    Public WithEvents lblFilterText As System.Windows.Forms.Label
    Public WithEvents lblDestEntrySettings As System.Windows.Forms.Label
    Public WithEvents cmdFilterReset As System.Windows.Forms.Button
    Public WithEvents lblDestEntrySetDate As System.Windows.Forms.Label
    Public WithEvents lblDestEntrySetBookmark As System.Windows.Forms.Label
    Public WithEvents lblDestEntrySetDeleted As System.Windows.Forms.Label
    Public WithEvents lblDestEntrySetTested As System.Windows.Forms.Label

End Class
