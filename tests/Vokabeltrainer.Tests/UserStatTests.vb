Imports System.IO
Imports System.Windows.Forms
Imports Xunit
Imports Vokabeltrainer

''' <summary>
''' Checks that saved user statistics are ranked in the hall of fame and shown in the personal
''' statistics window. The ranking test saves three new profiles with set points, then reads every
''' user folder's data file back and feeds the loaded users to a points discipline that fills a list
''' view. The other two tests fill a fresh user's fields and call the form's private ShowUser
''' through reflection, so the form is never shown.
''' </summary>
Public Class UserStatTests

    ' The hall of fame ranks the saved profiles best first, as frmHallOfFame.CallShow reads
    ' them; equal scores share a rank.
    <Fact>
    Public Sub HallOfFameRanksTheSavedProfiles()
        For Each p As KeyValuePair(Of String, Integer) In New Dictionary(Of String, Integer) From {{"hfa", 700000}, {"hfb", 900000}, {"hfc", 900000}}
            Dim usr As clsUser = ProgramFixture.LoginNewUser(p.Key)
            usr.mStatOfMode(0).mintPoints = p.Value
            SaveUser(usr)
        Next
        ' The list starts with Nothing, and the count passed to the discipline leaves that slot
        ' out.
        Dim users As New List(Of clsHallOfFameUser) From {Nothing}
        For Each strPath As String In Directory.GetDirectories(gInstallInfo.mstrPathUser)
            Dim strPF As String = PathAndFile(PathAndPath(strPath, clsInstallInfo.FolderNameData(genuVersion.V5)), clsFile.FileName(genuVersion.V5, clsFile.menuType.User))
            Dim usr As New clsUser(gInstallInfo)
            ' Folders without a data file, or whose file fails to load, are skipped.
            If File.Exists(strPF) AndAlso usr.Load(genuVersion.V5, strPF, False) = hkError.Success Then users.Add(usr.ToHallOfFameUser())
        Next
        Dim lvw As New ListView
        lvw.Columns.Add("") : lvw.Columns.Add("") : lvw.Columns.Add("")
        Dim disc As New clsHallOfFameDiscipline(clsHallOfFameDiscipline.menuType.Points, 100, users.Count - 1, users.ToArray)
        disc.ToLvw(lvw)
        ' Each row joins its rank and name columns: hfb and hfc both have 900000 and share rank 1,
        ' and hfa with 700000 gets rank 2, not 3.
        Dim rows As String = String.Join("|", From i As ListViewItem In lvw.Items.Cast(Of ListViewItem).Take(3) Select i.SubItems(0).Text & i.SubItems(1).Text)
        Assert.Equal("1.Test hfb|1.Test hfc|2.Test hfa", rows)
    End Sub

    ' The personal statistics show the user's sessions and points.
    <Fact>
    Public Sub PersonalStatisticsShowTheUsersResults()
        Dim usr As clsUser = ProgramFixture.LoginNewUser("hi")
        usr.mintSession = 7
        usr.mStatOfMode(0).mintPoints = 1234
        Dim frm As New frmInfoUser
        GetType(frmInfoUser).GetMethod("ShowUser", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm, New Object() {usr})
        Assert.Equal(CultStr(7, True), frm.lblSit.Text)
        Assert.Equal(CultStr(1234, True), frm.lblPoints.Text)
    End Sub

    ' A learning time of 1 hour, 59 minutes and 45 seconds shows as 1:59, not as 1:60.
    <Fact>
    Public Sub PersonalStatisticsShowTheLearningTimeInWholeMinutes()
        Dim usr As clsUser = ProgramFixture.LoginNewUser("hj")
        ' The time is counted in hundredths of a second: (3600 + 3540 + 45) * 100 = 718500. The 45
        ' leftover seconds must be dropped, not rounded up into a 60th minute.
        usr.mStatOfMode(0).mintTime = (3600 + 59 * 60 + 45) * 100
        Dim frm As New frmInfoUser
        GetType(frmInfoUser).GetMethod("ShowUser", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm, New Object() {usr})
        Assert.Equal(CultStr(1) & ":59", frm.lblTime.Text)
    End Sub

End Class
