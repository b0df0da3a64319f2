''' <summary>
''' Holds only designer controls; this file adds nothing beyond InitializeComponent.
''' </summary>
Friend Class frmZReadVocVT3
	
	Public Sub New()
		
		' Dieser Aufruf ist für den Windows Form-Designer erforderlich.
		InitializeComponent()
		
		' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
		
	End Sub
	
End Class
