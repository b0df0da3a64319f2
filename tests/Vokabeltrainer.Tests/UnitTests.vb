Imports System.IO
Imports System.Windows.Forms
Imports Xunit
Imports Vokabeltrainer

''' <summary>
''' Learning units, learning systems and the BreakOut game, through the classes the units
''' call.
''' </summary>
Public Class UnitTests

    Private Shared Function TempPathFile(ByVal vstrName As String) As String
        Dim strPath As String = Path.Combine(Path.GetTempPath(), "UnitTests-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(strPath)
        Return Path.Combine(strPath, vstrName)
    End Function

    ' A unit with the game writes the player's mission file when the game is closed,
    ' and the next unit continues it from there.
    <Fact>
    Public Sub BreakOutGame_WritesMissionFileAndLoadsItBack()
        ProgramFixture.LoginNewUser("dg")
        Dim User As New clsUser(gInstallInfo, "dg", True, True)
        Dim strMissionPF As String = TempPathFile("Traz.dt4")
        Using pnlGame As New Panel, picScreen As New PictureBox, picInfo As New PictureBox, tt As New ToolTip
            pnlGame.Controls.Add(picScreen)
            pnlGame.Controls.Add(picInfo)
            Dim Game As New BreakOut.clsGame(BreakOut.clsGame.menuClient.Training, pnlGame, picScreen, picInfo, tt, User.mstrName)
            Game.CallShow(strMissionPF, True, User.mTrazHighscore)
            Game.Dispose()
            Assert.True(File.Exists(strMissionPF))
            Assert.Equal("10000", File.ReadAllLines(strMissionPF)(0))

            Dim Game2 As New BreakOut.clsGame(BreakOut.clsGame.menuClient.Training, pnlGame, picScreen, picInfo, tt, User.mstrName)
            Game2.CallShow(strMissionPF, True, User.mTrazHighscore)
            Assert.False(Game2.mblnShowMap)
            Game2.Dispose()
        End Using
    End Sub

    ' The highscore is kept in the user's data file, best score first.
    <Fact>
    Public Sub BreakOutHighscore_IsSavedWithTheUserBestFirst()
        ProgramFixture.LoginNewUser("dh")
        Dim User As New clsUser(gInstallInfo, "dh", True, True)
        User.mTrazHighscore.Clear()
        User.mTrazHighscore.Add(New BreakOut.clsHighscoreEntry("Map", 3, "Low", 120, Now, Now))
        User.mTrazHighscore.Add(New BreakOut.clsHighscoreEntry("Map", 3, "High", 900, Now, Now))
        SaveUser(User)

        Dim Reloaded As New clsUser(gInstallInfo, "dh", True, True)
        Dim strText As String = Reloaded.mTrazHighscore(10)
        Assert.True(strText.IndexOf("High") > 0 AndAlso strText.IndexOf("High") < strText.IndexOf("Low"), strText)
    End Sub

    ' A learning system added in frmSys is saved with the others and loaded again.
    <Fact>
    Public Sub LearningSystems_AddedSystemSurvivesSaveAndLoad()
        ProgramFixture.Start()
        Dim Systems As New clsSystems(clsSystems.menuType.Learn)
        Systems.SetPrefs()
        Dim intCount As Integer = Systems.Count
        Systems.Add(Systems.DefaultSys(), "Test system")
        Dim strPF As String = TempPathFile("LearnSys.dt4")
        Systems.Save(strPF)

        Dim Loaded As New clsSystems(clsSystems.menuType.Learn)
        Assert.Equal(0, Loaded.Load(genuVersion.V5, False, strPF))
        Assert.Equal(intCount + 1, Loaded.Count)
        Assert.Equal("Test system", Loaded.ValidSys(intCount + 1).NameUntranslated)
    End Sub

    ' A tutor delay changed only in its decimals is offered for take-over when the user
    ' chooses another system, and taken over.
    <Fact>
    Public Sub TutorSystem_DelayChangedInItsDecimalsIsTakenOver()
        ProgramFixture.Start()
        Dim sngOld As Single = gTutSystems.mSys(1).msngRDelay(1)
        Dim sngTaken As Single
        Using frm As New frmSys, tmr As New Timer With {.Interval = 200}
            AddHandler tmr.Tick, Sub()
                                     For Each frmOpen As Form In Application.OpenForms.Cast(Of Form).ToArray
                                         If frmOpen.Visible AndAlso frmOpen.GetType.Name = "MessageBoxForm" Then frmOpen.DialogResult = DialogResult.Yes
                                     Next
                                     If frm.Visible AndAlso frm.Tag Is Nothing Then
                                         frm.Tag = "edited"
                                         frm.BeginInvoke(New Action(Sub()
                                                                        frm.txtDelayRight.Text = CultStr(sngOld + 0.5!)
                                                                        frm.lstSys.SelectedIndex = 1
                                                                        sngTaken = gTutSystems.mSys(1).msngRDelay(1)
                                                                        UnitMenuTests.Click(frm.cmdCancel)
                                                                    End Sub))
                                     End If
                                 End Sub
            tmr.Start()
            frm.CallShow(True, clsSystems.menuType.Tut)
        End Using
        Assert.Equal(sngOld + 0.5!, sngTaken)
    End Sub

    ' With throw-back, a wrong answer follows the wrong targets down to the lowest box,
    ' without it the card falls one box.
    <Fact>
    Public Sub LearningSystem_WrongAnswerThrowsBackAlongTheChain()
        ProgramFixture.Start()
        Dim Sys As New clsSys
        Sys.FromStringV(genuVersion.V5, gLearnSystems.DefaultSys().ToStringV())
        Dim intTop As Integer = Sys.mintNBox
        Assert.True(intTop >= 2)
        Assert.Equal(intTop - 1, Sys.WBox(intTop, False))
        Assert.Equal(1, Sys.WBox(intTop, True))
    End Sub

    ' The card-box graph of a unit draws bitmaps whose rows need padding (3 bytes a pixel, an
    ' odd width): they must load.
    <Fact>
    Public Sub Bitmap_WithPaddedRows_LoadsAsImage()
        Dim Bmp As New clsBitmap(73, 43, Drawing.Color.White, True)
        Bmp.SetPixel(72, 42, Drawing.Color.Red)
        Dim Img As Drawing.Bitmap = Bmp.ToBitmap()
        Assert.NotNull(Img)
        Assert.Equal(73, Img.Width)
        Assert.Equal(Drawing.Color.Red.ToArgb(), Img.GetPixel(72, 42).ToArgb())
    End Sub

    ' A memo card still on the desk is painted hatched, and the painting ends.
    <Fact>
    Public Sub MemoCard_HatchedCardIsPainted()
        ProgramFixture.Start()
        Dim Card As New clsMemoCard
        Card.SetFPos(0, 0, 60, 40)
        Card.meintState = clsMemoCard.menuState.Normal
        Using Bmp As New Drawing.Bitmap(60, 40), g As Drawing.Graphics = Drawing.Graphics.FromImage(Bmp)
            Dim Paint As Threading.Tasks.Task = Threading.Tasks.Task.Run(Sub() Card.Paint(g, True))
            Assert.True(Paint.Wait(10000), "the hatch loop did not end")
            Assert.Equal(gColors(clsColors.menuType.MemoCardHatch).ToArgb(), Bmp.GetPixel(30, 2).ToArgb())
        End Using
    End Sub

    ' The crossword's menus get their texts like every window's (Mono lays the
    ' control out while they are set, before the puzzle is there).
    <Fact>
    Public Sub Crossword_MenuTextsAreResolved()
        ProgramFixture.LoginNewUser("dz")
        Assert.Equal("&Abbrechen", New uctCrossword().mmuCancel.Text)
    End Sub

End Class
