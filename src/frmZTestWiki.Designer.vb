<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmZTestWiki
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.wbbVoki = New System.Windows.Forms.WebBrowser()
        Me.cmdTestSubmit = New System.Windows.Forms.Button()
        Me.txtResponse = New System.Windows.Forms.TextBox()
        Me.txtTitle = New System.Windows.Forms.TextBox()
        Me.cmdPageInfo = New System.Windows.Forms.Button()
        Me.cmdLogin = New System.Windows.Forms.Button()
        Me.cmdPost = New System.Windows.Forms.Button()
        Me.cmdDisplay = New System.Windows.Forms.Button()
        Me.cmdUserInfo = New System.Windows.Forms.Button()
        Me.cmdSiteInfo = New System.Windows.Forms.Button()
        Me.txtUserName = New System.Windows.Forms.TextBox()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.txtText = New System.Windows.Forms.TextBox()
        Me.chkDisplayPostReponse = New System.Windows.Forms.CheckBox()
        Me.cmdLogout = New System.Windows.Forms.Button()
        Me.pnlTestWiki = New System.Windows.Forms.Panel()
        Me.pnlTestWiki.SuspendLayout()
        Me.SuspendLayout()
        '
        'wbbVoki
        '
        Me.wbbVoki.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.wbbVoki.Location = New System.Drawing.Point(8, 8)
        Me.wbbVoki.MinimumSize = New System.Drawing.Size(20, 20)
        Me.wbbVoki.Name = "wbbVoki"
        Me.wbbVoki.Size = New System.Drawing.Size(384, 516)
        Me.wbbVoki.TabIndex = 0
        Me.wbbVoki.Url = New System.Uri("http://wiki.example/", System.UriKind.Absolute)
        '
        'cmdTestSubmit
        '
        Me.cmdTestSubmit.Location = New System.Drawing.Point(304, 32)
        Me.cmdTestSubmit.Name = "cmdTestSubmit"
        Me.cmdTestSubmit.Size = New System.Drawing.Size(75, 23)
        Me.cmdTestSubmit.TabIndex = 5
        Me.cmdTestSubmit.Text = "TestSubmit"
        Me.cmdTestSubmit.UseVisualStyleBackColor = True
        Me.cmdTestSubmit.Visible = False
        '
        'txtResponse
        '
        Me.txtResponse.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtResponse.Location = New System.Drawing.Point(400, 200)
        Me.txtResponse.Multiline = True
        Me.txtResponse.Name = "txtResponse"
        Me.txtResponse.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtResponse.Size = New System.Drawing.Size(376, 324)
        Me.txtResponse.TabIndex = 12
        '
        'txtTitle
        '
        Me.txtTitle.Location = New System.Drawing.Point(8, 64)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(152, 20)
        Me.txtTitle.TabIndex = 6
        Me.txtTitle.Text = "Englisch"
        '
        'cmdPageInfo
        '
        Me.cmdPageInfo.Location = New System.Drawing.Point(232, 64)
        Me.cmdPageInfo.Name = "cmdPageInfo"
        Me.cmdPageInfo.Size = New System.Drawing.Size(75, 23)
        Me.cmdPageInfo.TabIndex = 8
        Me.cmdPageInfo.Text = "PageInfo"
        Me.cmdPageInfo.UseVisualStyleBackColor = True
        '
        'cmdLogin
        '
        Me.cmdLogin.Location = New System.Drawing.Point(168, 8)
        Me.cmdLogin.Name = "cmdLogin"
        Me.cmdLogin.Size = New System.Drawing.Size(56, 24)
        Me.cmdLogin.TabIndex = 2
        Me.cmdLogin.Text = "Login"
        Me.cmdLogin.UseVisualStyleBackColor = True
        '
        'cmdPost
        '
        Me.cmdPost.Location = New System.Drawing.Point(312, 96)
        Me.cmdPost.Name = "cmdPost"
        Me.cmdPost.Size = New System.Drawing.Size(56, 64)
        Me.cmdPost.TabIndex = 10
        Me.cmdPost.Text = "Post"
        Me.cmdPost.UseVisualStyleBackColor = True
        '
        'cmdDisplay
        '
        Me.cmdDisplay.Location = New System.Drawing.Point(168, 64)
        Me.cmdDisplay.Name = "cmdDisplay"
        Me.cmdDisplay.Size = New System.Drawing.Size(56, 23)
        Me.cmdDisplay.TabIndex = 7
        Me.cmdDisplay.Text = "Show"
        Me.cmdDisplay.UseVisualStyleBackColor = True
        '
        'cmdUserInfo
        '
        Me.cmdUserInfo.Location = New System.Drawing.Point(232, 32)
        Me.cmdUserInfo.Name = "cmdUserInfo"
        Me.cmdUserInfo.Size = New System.Drawing.Size(75, 23)
        Me.cmdUserInfo.TabIndex = 4
        Me.cmdUserInfo.Text = "CurUser"
        Me.cmdUserInfo.UseVisualStyleBackColor = True
        '
        'cmdSiteInfo
        '
        Me.cmdSiteInfo.Location = New System.Drawing.Point(232, 8)
        Me.cmdSiteInfo.Name = "cmdSiteInfo"
        Me.cmdSiteInfo.Size = New System.Drawing.Size(75, 23)
        Me.cmdSiteInfo.TabIndex = 3
        Me.cmdSiteInfo.Text = "SiteInfo"
        Me.cmdSiteInfo.UseVisualStyleBackColor = True
        '
        'txtUserName
        '
        Me.txtUserName.Location = New System.Drawing.Point(8, 8)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(152, 20)
        Me.txtUserName.TabIndex = 0
        Me.txtUserName.Text = "TestUser"
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(8, 32)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(152, 20)
        Me.txtPassword.TabIndex = 1
        Me.txtPassword.Text = "TestUserPsw"
        '
        'txtText
        '
        Me.txtText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtText.Location = New System.Drawing.Point(8, 96)
        Me.txtText.Multiline = True
        Me.txtText.Name = "txtText"
        Me.txtText.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtText.Size = New System.Drawing.Size(296, 62)
        Me.txtText.TabIndex = 9
        '
        'chkDisplayPostReponse
        '
        Me.chkDisplayPostReponse.AutoSize = True
        Me.chkDisplayPostReponse.Location = New System.Drawing.Point(8, 168)
        Me.chkDisplayPostReponse.Name = "chkDisplayPostReponse"
        Me.chkDisplayPostReponse.Size = New System.Drawing.Size(154, 17)
        Me.chkDisplayPostReponse.TabIndex = 11
        Me.chkDisplayPostReponse.Text = "POST-Rückgabe anzeigen"
        Me.chkDisplayPostReponse.UseVisualStyleBackColor = True
        '
        'cmdLogout
        '
        Me.cmdLogout.Location = New System.Drawing.Point(168, 32)
        Me.cmdLogout.Name = "cmdLogout"
        Me.cmdLogout.Size = New System.Drawing.Size(56, 24)
        Me.cmdLogout.TabIndex = 13
        Me.cmdLogout.Text = "Logout"
        Me.cmdLogout.UseVisualStyleBackColor = True
        '
        'pnlTestWiki
        '
        Me.pnlTestWiki.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlTestWiki.Controls.Add(Me.cmdLogout)
        Me.pnlTestWiki.Controls.Add(Me.chkDisplayPostReponse)
        Me.pnlTestWiki.Controls.Add(Me.txtText)
        Me.pnlTestWiki.Controls.Add(Me.txtPassword)
        Me.pnlTestWiki.Controls.Add(Me.txtUserName)
        Me.pnlTestWiki.Controls.Add(Me.cmdSiteInfo)
        Me.pnlTestWiki.Controls.Add(Me.cmdUserInfo)
        Me.pnlTestWiki.Controls.Add(Me.cmdDisplay)
        Me.pnlTestWiki.Controls.Add(Me.cmdPost)
        Me.pnlTestWiki.Controls.Add(Me.cmdLogin)
        Me.pnlTestWiki.Controls.Add(Me.cmdPageInfo)
        Me.pnlTestWiki.Controls.Add(Me.txtTitle)
        Me.pnlTestWiki.Controls.Add(Me.cmdTestSubmit)
        Me.pnlTestWiki.Location = New System.Drawing.Point(400, 8)
        Me.pnlTestWiki.Name = "pnlTestWiki"
        Me.pnlTestWiki.Size = New System.Drawing.Size(383, 189)
        Me.pnlTestWiki.TabIndex = 14
        '
        'frmZTestWiki
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(784, 530)
        Me.Controls.Add(Me.pnlTestWiki)
        Me.Controls.Add(Me.txtResponse)
        Me.Controls.Add(Me.wbbVoki)
        Me.Name = "frmZTestWiki"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.pnlTestWiki.ResumeLayout(False)
        Me.pnlTestWiki.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents wbbVoki As System.Windows.Forms.WebBrowser
    Friend WithEvents cmdTestSubmit As System.Windows.Forms.Button
    Friend WithEvents txtResponse As System.Windows.Forms.TextBox
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents cmdPageInfo As System.Windows.Forms.Button
    Friend WithEvents cmdLogin As System.Windows.Forms.Button
    Friend WithEvents cmdPost As System.Windows.Forms.Button
    Friend WithEvents cmdDisplay As System.Windows.Forms.Button
    Friend WithEvents cmdUserInfo As System.Windows.Forms.Button
    Friend WithEvents cmdSiteInfo As System.Windows.Forms.Button
    Friend WithEvents txtUserName As System.Windows.Forms.TextBox
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtText As System.Windows.Forms.TextBox
    Friend WithEvents chkDisplayPostReponse As System.Windows.Forms.CheckBox
    Friend WithEvents cmdLogout As System.Windows.Forms.Button
    Friend WithEvents pnlTestWiki As System.Windows.Forms.Panel
End Class
