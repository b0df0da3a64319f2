''' <summary>
''' Bundles what is known about a hosted user control: the form it stands for, which kind of host
''' form carries it, a menu title and an optional main menu strip. ParentForm turns the stored host
''' kind into the matching application-wide form instance.
''' </summary>
Friend Class clsUctInfo

    Private mParentUct As UserControl
    Private meintForm As modForms.genuForm
    Private mstrTitle As String
#Region "Property Title of clsUctInfo as String"
    Friend Property Title() As String
        Get
            'Titel des Menü-Items
            Return mstrTitle
        End Get
        Set(ByVal vstrValue As String)
            mstrTitle = vstrValue
        End Set
    End Property
#End Region
    Private meintParentForm As menuParentForm
    Private mmnsMain As MenuStrip
    Friend Enum menuParentForm
        Frame
        OutputFrame
        FilterForm
    End Enum

    Friend Sub New(ByVal vParentUct As UserControl,
                   ByVal veintForm As modForms.genuForm,
                   ByVal veintParentForm As menuParentForm,
                   Optional ByVal vstrTitle As String = "",
                   Optional ByVal vmnsMain As MenuStrip = Nothing)
        mParentUct = vParentUct
        meintForm = veintForm
        meintParentForm = veintParentForm
        mstrTitle = vstrTitle
        ' Left as Nothing when no strip is passed, in which case MainMenuStrip returns Nothing.
        mmnsMain = vmnsMain
    End Sub
#Region "Property ParentForm of clsUctInfo as Form"
    Friend ReadOnly Property ParentForm() As Form
        Get
            'Trägerform dieses Formulars
            Select Case meintParentForm
                Case menuParentForm.Frame : Return gfrmFrame
                Case menuParentForm.OutputFrame : Return gfrmOutputFrame
                Case menuParentForm.FilterForm : Return My.Forms.frmFilterForm
                ' A value outside the three enum members is reported through UnexpectedCase and
                ' yields Nothing, so callers get no form.
                Case Else : UnexpectedCase("") : Return Nothing
            End Select
        End Get
    End Property
#End Region
#Region "Property MainMainStrip of clsUctInfo as MenuStrip"
    Friend ReadOnly Property MainMenuStrip() As MenuStrip
        Get
            'Menü-Objekt
            Return mmnsMain
        End Get
    End Property
#End Region


End Class
