''' <summary>
''' Tests of the Settings form that the tray icon opens. OpenSettings shows the orb, waits out its
''' first-run batches, clicks the tray icon and returns the default Settings instance. Each test
''' then changes one control and checks what is stored or shelled. It looks at "s", "p" and "o"
''' under the W7SBA key, the Run value, current.gif, and the state of the orb. Style, position,
''' startup and video changes take effect as soon as the control changes, while Apply and Restore
''' close Settings.
''' </summary>
Public Class SettingsTests
    Inherits HostTest

    ''' <summary>Starts the program, lets it hide the stock button, and clicks the tray icon.</summary>
    Private Function OpenSettings() As Global.W7SBA.Settings
        Forms.Orb.Show()
        ' Waiting here keeps first-run batches from overlapping a test's own batches or its checks
        ' on explorer.exe.
        WaitForBatches()
        ' A tray click raises the icon's non-public OnClick, which Raise invokes by reflection.
        Raise(Forms.Orb.TrayIcon, "OnClick", EventArgs.Empty)
        Return Forms.Settings
    End Function

    <Fact>
    Public Sub TrayIconOpensSettingsAndClosesTheOrb()
        Dim orb = Forms.Orb
        Dim settings = OpenSettings()
        Assert.True(settings.Visible)
        ' The orb is disposed once Settings opens, so a later Forms.Orb is a new instance.
        Assert.True(orb.IsDisposed)
        ' The program runs until all its forms close.
        Assert.Equal({settings}, Application.OpenForms.Cast(Of Form))
    End Sub

    <Fact>
    Public Sub SettingsShowsWhatIsStored()
        Directory.CreateDirectory(Host("w7sba"))
        SaveGif(Host("w7sba/current.gif"), 7, 5)
        Registry.SetValue(Key, "s", 2)
        Registry.SetValue(Key, "p", 3)
        ' Only the presence of the Run value is expected to check cbStartup, since its data
        ' differs from the executable path.
        Registry.SetValue("HKEY_LOCAL_MACHINE\" & RunKey, "W7SBA", "W7SBA.exe")
        ' With the orb's timer disabled before Settings opens, cbVideo is expected to start
        ' checked.
        Forms.Orb.Timer.Enabled = False
        Dim settings = OpenSettings()
        Assert.Equal(Windir & "\w7sba\current.gif", settings.pbOrb.ImageLocation)
        WaitFor(Function() settings.pbOrb.Image.Size = New Size(7, 5))
        ' The combo index equals the stored "s": 2 gives CenterImage here, 1 Normal, 3
        ' StretchImage.
        Assert.Equal(PictureBoxSizeMode.CenterImage, settings.pbOrb.SizeMode)
        Assert.Equal(2, settings.cbStyle.SelectedIndex)
        Assert.Equal(3, settings.cbPosition.SelectedIndex)
        Assert.True(settings.cbStartup.Checked)
        Assert.True(settings.cbVideo.Checked)
    End Sub

    <Fact>
    Public Sub SelectOrbSavesTheGifAndApplyShowsIt()
        Dim chosen = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName() & ".gif")
        SaveGif(chosen, 9, 4)
        Dim settings = OpenSettings()
        settings.oFile.FileName = chosen
        ' This raises the dialog's FileOk with Cancel left false, as pressing OK would.
        Raise(settings.oFile, "OnFileOk", New ComponentModel.CancelEventArgs())
        ' Copied as it is: a GIF encoder may keep only the current frame of an animation.
        Assert.Equal(File.ReadAllBytes(chosen), File.ReadAllBytes(Host("w7sba/current.gif")))
        WaitFor(Function() settings.pbOrb.Image.Size = New Size(9, 4))
        settings.bApply.PerformClick()
        ' Apply shows a new orb, which loads current.gif itself.
        WaitFor(Function() Forms.Orb.pbOrb.Image.Size = New Size(9, 4))
    End Sub

    <Fact>
    Public Sub RestoreOrbPutsTheBackupBackUntilTheNextStart()
        Dim settings = OpenSettings()
        ' Restore stores "o" as "1", closes Settings and shells the batch that copies the backup
        ' over explorer.exe.
        settings.bRestoreOrb.PerformClick()
        Assert.Equal("1", Registry.GetValue(Key, "o", Nothing))
        Assert.True(settings.IsDisposed)
        WaitForBatches()
        Dim backup = File.ReadAllBytes(Host("explorer_backup_w7sba.exe"))
        Assert.Equal(backup, File.ReadAllBytes(Host("explorer.exe")))

        ' "1" makes the next start change explorer.exe again and set "o" back to "0".
        Forms.Orb.Show()
        WaitForBatches()
        Assert.Equal("0", Registry.GetValue(Key, "o", Nothing))
        Assert.NotEqual(backup, File.ReadAllBytes(Host("explorer.exe")))
    End Sub

    <Fact>
    Public Sub ImageStyleAndTaskbarPositionAreStored()
        Dim settings = OpenSettings()
        ' Changing the index stores it at once, as a number, with no Apply.
        settings.cbStyle.SelectedIndex = 3
        settings.cbPosition.SelectedIndex = 1
        Assert.Equal(PictureBoxSizeMode.StretchImage, settings.pbOrb.SizeMode)
        Assert.Equal(3, Registry.GetValue(Key, "s", Nothing))
        Assert.Equal(1, Registry.GetValue(Key, "p", Nothing))
    End Sub

    <Fact>
    Public Sub RunOnStartupStoresAndDeletesTheRunValue()
        Dim settings = OpenSettings()
        settings.cbStartup.Checked = True
        Assert.Equal(Application.ExecutablePath, Registry.GetValue("HKEY_LOCAL_MACHINE\" & RunKey, "W7SBA", Nothing))
        ' The program's own write reaches the store first; REG DELETE then removes it there.
        Registry.LocalMachine.OpenSubKey(RunKey).Flush()
        Dim store = Path.Combine(Environment.GetEnvironmentVariable("MONO_REGISTRY_PATH"), "LocalMachine", RunKey.ToLower(), "values.xml")
        Assert.Contains("W7SBA", File.ReadAllText(store))
        ' Unchecking shells a batch, so the store is read only after it ends.
        settings.cbStartup.Checked = False
        WaitForBatches()
        Assert.DoesNotContain("W7SBA", File.ReadAllText(store))
    End Sub

    <Fact>
    Public Sub VideoModeStopsKeepingTheOrbOnTop()
        Dim settings = OpenSettings()
        ' Video mode turns off both the timer and TopMost, and unchecking it turns both back on.
        settings.cbVideo.Checked = True
        Assert.False(Forms.Orb.Timer.Enabled)
        Assert.False(Forms.Orb.TopMost)
        settings.cbVideo.Checked = False
        Assert.True(Forms.Orb.Timer.Enabled)
        Assert.True(Forms.Orb.TopMost)
    End Sub

    <Fact>
    Public Sub ApplyShowsTheOrbWithTheStoredLook()
        Dim settings = OpenSettings()
        settings.cbStyle.SelectedIndex = 1
        settings.cbPosition.SelectedIndex = 2
        ' Apply stores nothing new here; the changes were already stored, and the new orb reads
        ' them: 1 gives Normal and 2 the top right.
        settings.bApply.PerformClick()
        Assert.True(Forms.Orb.Visible)
        Assert.Equal(PictureBoxSizeMode.Normal, Forms.Orb.pbOrb.SizeMode)
        Assert.Equal(New Point(Screen.PrimaryScreen.Bounds.Width - 54, 0), Forms.Orb.Location)
        Assert.True(settings.IsDisposed)
    End Sub
End Class
