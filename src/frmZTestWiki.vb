' Lets a user type a wiki page title and view that page in an embedded web browser, and shows the
' text returned by a logout call on a wiki API object in a response box. The constructor runs the
' designer setup, a Mono layout helper and early initialization, then sets the window title. The
' activation and shown events pass the form and its enum value to shared helpers.
Option Strict On
Option Explicit On

Imports System.Windows.Forms

Friend Class frmZTestWiki
    
    Private Const meintForm As genuForm = genuForm.ZTestWiki
    Private mblnInitializeDone As Boolean
    
    Private Const mstrWIKI_URL As String = "http://wiki.example/"
    Private Const mstrWIKI_INDEX_URL As String = "http://wiki.example/index.php"
    ''' <summary>
    ''' The API object is built from the base wiki address, while pages are opened through the
    ''' index.php address.
    ''' </summary>
    Private mWikiAccess As New clsWikiApi(mstrWIKI_URL)
    
    Public Sub New()
        
        ' Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()
        ' Initial mono problem solution
        clsMonoProblem.InitializeComponent2(Me)

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        
        mblnInitializeDone = EarlyInitializeDone()
        
        mblnInitializeDone = True
        
        SetFrmTitle(Me, meintForm, Me.Name)
    End Sub
    
    Friend Sub CallShow()
        gfrmFrame.ShowWithCmdGen(Me, meintForm)
    End Sub
    
    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        BTFActivated(Me, meintForm)
    End Sub
    
    Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        BTFShown(Me, meintForm)
        MousePointerDefault()
    End Sub
    
    Private Sub cmdDisplay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDisplay.Click
        
        DisplayPage(txtTitle.Text)
    End Sub
    
    ''' <summary>
    ''' Escaping turns "/" into %2F, and the Replace turns it back so subpage paths stay separate
    ''' segments, e.g. "A/B c" opens index.php/A/B%20c.
    ''' </summary>
    Private Sub DisplayPage(ByVal vstrText As String)
        
        ' The title is appended escaped after a slash, so Englisch opens index.php/Englisch.
        wbbVoki.Url = New System.Uri(mstrWIKI_INDEX_URL & "/" & System.Uri.EscapeDataString(vstrText).Replace("%2F", "/"))
    End Sub
    
    ''' <summary>
    ''' Turning CRLF into LF first means the second pass cannot produce CR CR LF, so mixed line
    ''' endings all end up as CRLF, which a multiline TextBox needs to break lines.
    ''' </summary>
    Private Function ReplaceCR(ByVal vstrText As String) As String
        
        ReplaceCR = SReplace(vstrText, vbCrLf, vbLf, False)
        ReplaceCR = SReplace(ReplaceCR, vbLf, vbCrLf, False)
    End Function
    
    Private Sub cmdSiteInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSiteInfo.Click
        
    End Sub
    
    Private Sub cmdLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLogin.Click
        
    End Sub
    
    Private Sub cmdLogout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLogout.Click
        
        txtResponse.Text = ReplaceCR(mWikiAccess.Logout())
    End Sub
    
    Private Sub cmdUserInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUserInfo.Click
        
    End Sub
    
    Private Sub cmdPageInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPageInfo.Click
        
    End Sub
    
    Private Sub wbbVoki_Navigating(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserNavigatingEventArgs) Handles wbbVoki.Navigating
        
    End Sub
End Class
