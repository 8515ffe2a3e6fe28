Imports BackupRestoreScreens

''' <summary>The screen started with nobody logged in, as the README's start command does.</summary>
Public Class StartTests

    <Fact>
    Public Sub MdbPlatformShowsBackupAndRestoreTabsWithDefaultFolder()
        ' No login is made, so the screen starts as the README's start command runs it.
        SetUp(0)
        Using form As BackupRestoreForm = OpenForm()
            Assert.Equal({"TabPage1", "TabPage2"}, form.MainTab.TabPages.Cast(Of TabPage).Select(Function(page) page.Name))
            ' The default folder on this platform is dbbak under the program's folder, with a
            ' retention of 5.
            Assert.Equal(Path.Combine(AppFolder, "dbbak"), form.txtFolder.Text)
            Assert.Equal("5", form.txtHojiDate.Value)
        End Using
    End Sub

    <Fact>
    Public Sub ServerPlatformShowsRestoreTabAlone()
        SetUp(1)
        Using form As BackupRestoreForm = OpenForm()
            ' Without a login, the server platform keeps only the restore tab, and the removed
            ' backup tab cannot take focus.
            Assert.Equal({"TabPage2"}, form.MainTab.TabPages.Cast(Of TabPage).Select(Function(page) page.Name))
            Assert.True(form.TabPage2.CanFocus)
            Assert.False(form.TabPage1.CanFocus)
        End Using
    End Sub

    <Fact>
    Public Sub SwitchingTabsSetsRunButton()
        SetUp(0)
        Using form As BackupRestoreForm = OpenForm()
            form.MainTab.SelectedIndex = 1
            Assert.Equal("リストアを実行", form.btnLogin.Text)
            ' Width follows the tab: 110 for the longer restore label, 85 for the apply label.
            Assert.Equal(110, form.btnLogin.Width)
            form.MainTab.SelectedIndex = 0
            Assert.Equal("適用", form.btnLogin.Text)
            Assert.Equal(85, form.btnLogin.Width)
        End Using
    End Sub

    <Fact>
    Public Sub BackButtonClosesWindow()
        SetUp(0)
        Dim form As BackupRestoreForm = OpenForm()
        form.btnExit.PerformClick()
        ' Closing disposes the form, so no Using block is needed here.
        Assert.True(form.IsDisposed)
    End Sub

    <Fact>
    Public Sub ReferenceButtonsFillTheirBoxes()
        SetUp(0)
        Dim folder As String = NewFolder()
        Dim zip As String = Path.Combine(folder, "20261201_PC.zip")
        ' An empty file gives the open dialog an existing file to choose.
        File.WriteAllText(zip, "")
        Using form As BackupRestoreForm = OpenForm(), answerer As New DialogAnswerer With {.Choice = folder}
            form.btnReference.PerformClick()
            Assert.Equal(folder, form.txtFolder.Text)
            form.MainTab.SelectedIndex = 1
            ' The same answerer serves both dialogs: Choice is the folder first, then the zip.
            answerer.Choice = zip
            form.btnListAReference.PerformClick()
            Assert.Equal(zip, form.txtListFolder.Text)
        End Using
    End Sub

End Class
