''' <summary>
''' A form for the ResourceForm entry: its constructor builds its controls, then applies tooltip
''' text and colors. Its shadowed Size and ClientSize setters pass each new size, plus a flag saying
''' whether construction has finished, to modForms before storing it.
''' </summary>
Friend Class frmResourceForm
    Inherits System.Windows.Forms.Form
    Private Const meintForm As genuForm = genuForm.ResourceForm
    Private mblnInitializeDone As Boolean
	
    Public Sub New()
        MyBase.New()

        'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()
        clsMonoProblem.InitializeComponent2(Me)

        ' Until here the flag is False, including during InitializeComponent. While tooltips and
        ' colors are applied, it takes the value of modMain.EarlyInitializeDone.
        mblnInitializeDone = modMain.EarlyInitializeDone
        'Add any initialization after the InitializeComponent() call
        modMain.Ty(Me, ToolTip1, genuForm.ResourceForm, modMain.Ty("Test§§§§"), clsUserInterface.menuResolveMode.FirstTime)
        gColors.NewColors(Me, genuForm.ResourceForm, clsColors.menuResolveMode.FirstTime)


        ' From here on, every size change reports construction as finished.
        mblnInitializeDone = True


    End Sub
	
    Public Shadows Property Size() As System.Drawing.Size
        Get
            Size = MyBase.Size
        End Get
        Set(ByVal Value As System.Drawing.Size)
            ' modForms is called before the base size changes, so it runs while the old size is
            ' still in place.
            modForms.SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, genuForm.ResourceForm, False)
            MyBase.Size = Value
        End Set
    End Property
	
    Public Shadows Property ClientSize() As System.Drawing.Size
        Get
            ClientSize = MyBase.ClientSize
        End Get
        Set(ByVal Value As System.Drawing.Size)
            modForms.SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, genuForm.ResourceForm, False)
            MyBase.ClientSize = Value
        End Set
    End Property

End Class
