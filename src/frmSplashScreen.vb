Option Strict On
Option Explicit On
Option Infer Off

Friend NotInheritable Class frmSplashScreen
    Inherits System.Windows.Forms.Form


    Private Sub SplashScreen_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = clsColors.SplashScreenBackColor
        Me.lblTitle.ForeColor = clsColors.SplashScreenTitle

        Dim strPicPath As String

        strPicPath = PathAndPath(My.Application.Info.DirectoryPath, clsInstallInfo.FolderNameData(genuVersion.V5), clsInstallInfo.FolderNamePic(genuVersion.V5))
        ' "in mind pro" is checked before "in mind", so the pro title wins if both folders exist.
        If PathExists(strPicPath, "in mind pro") Then
            Me.lblTitle.Text = "in mind pro"
        ElseIf PathExists(strPicPath, "in mind") Then
            Me.lblTitle.Text = "in mind"
        ElseIf PathExists(strPicPath, "Portfolio Deutsch") Or PathExists(strPicPath, "Portfolio Deutsch A2") Then
            Me.lblTitle.Text = "Portfolio Deutsch Vocabulary Trainer"
        ElseIf PathExists(strPicPath, "Premium-Grundwortschatz") Then
            Me.lblTitle.Text = "Wortschatztrainer"
        ElseIf Not String.IsNullOrEmpty(My.Application.Info.Title) Then
            Me.lblTitle.Text = My.Application.Info.Title
        Else
            Me.lblTitle.Text = IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If
        Me.lblVersion.Text = "Version " & clsInstallInfo.VersionString(40050, _
                            clsInstallInfo.menuVersionFormat.VersionSubBuild, 1) & ""

        Me.lblCopyright.Text = My.Application.Info.Copyright
    End Sub

    Private Sub frmSplashScreen_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' A width of 0 means not measured yet, so only the first successful paint does the work.
        If gintEFFECTIVE_SCREEN_WIDTH = 0 Then
            Try
                gsngCUR_DPI_X = e.Graphics.DpiX
                gsngCUR_DPI_Y = e.Graphics.DpiY

                ' For example, a 1920-pixel working area at 144 DPI gives 1920 / 144 * 96 = 1280,
                ' and the factor below is 144 / 96 = 1.5.
                gintEFFECTIVE_SCREEN_WIDTH = CInt(System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width / gsngCUR_DPI_X * 96)
                gintEFFECTIVE_SCREEN_HEIGHT = CInt(System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height / gsngCUR_DPI_Y * 96)

                gsngCUR_DPI_FAC_X = gsngCUR_DPI_X / 96
                gsngCUR_DPI_FAC_Y = gsngCUR_DPI_Y / 96
            Catch ex As Exception
                ' On failure the factors fall back to 1 so later scaling leaves sizes unchanged,
                ' and the width stays 0 so the next paint tries again.
                gsngCUR_DPI_X = 0
                gsngCUR_DPI_Y = 0
                gintEFFECTIVE_SCREEN_WIDTH = 0
                gintEFFECTIVE_SCREEN_HEIGHT = 0
                gsngCUR_DPI_FAC_X = 1
                gsngCUR_DPI_FAC_Y = 1
            End Try
        End If
    End Sub

End Class
