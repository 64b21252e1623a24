''' <summary>
''' Tests that showing the program's Orb form sets it up and changes the host's files and registry
''' on a first run. Each Fact takes the default Orb instance through Forms and shows it. It then
''' checks the form's size and image, the tray icon, the copies and batches written under windir,
''' the values "o", "s" and "p" under the W7SBA key, and the key taps made by a click. HostTest
''' resets windir and the key before each test, and waits for shelled batches after it. Tests that
''' unpack explorer.exe wait for the batches first, because Show returns before the shelled change
''' finishes.
''' </summary>
Public Class OrbTests
    Inherits HostTest

    <Fact>
    Public Sub StartShowsTheOrbAndTheTrayIcon()
        Dim orb = Forms.Orb
        orb.Show()
        ' 54×54 in the designer's 6×13 font units: Mono scales it to this machine's font, as Windows would.
        Dim font = orb.CurrentAutoScaleDimensions
        ' For example, with 7×15 font units this expects Round(54*7/6) = 63 wide and
        ' Round(54*15/13) = Round(62.3) = 62 high.
        Assert.Equal(New Size(Math.Round(54 * font.Width / 6), Math.Round(54 * font.Height / 13)), orb.Size)
        Assert.Equal(FormBorderStyle.None, orb.FormBorderStyle)
        Assert.True(orb.TopMost)
        ' With no current.gif, the box holds a 54×54 image set directly rather than loaded from a
        ' path, so ImageLocation stays empty.
        Assert.Equal(New Size(54, 54), orb.pbOrb.Image.Size)
        Assert.True(String.IsNullOrEmpty(orb.pbOrb.ImageLocation))
        Assert.True(orb.TrayIcon.Visible)
        Assert.NotNull(orb.TrayIcon.Icon)
    End Sub

    <Fact>
    Public Sub StartShowsCurrentGifWhereItExists()
        Directory.CreateDirectory(Host("w7sba"))
        SaveGif(Host("w7sba/current.gif"), 7, 5)
        Dim orb = Forms.Orb
        orb.Show()
        ' The path is joined with a backslash, Windows style, so the test compares the exact
        ' string.
        Assert.Equal(Windir & "\w7sba\current.gif", orb.pbOrb.ImageLocation)
        ' A load from ImageLocation completes while events are handled, which WaitFor does between
        ' its checks.
        WaitFor(Function() orb.pbOrb.Image.Size = New Size(7, 5))
    End Sub

    <Fact>
    Public Sub FirstRunWritesTheCopiesTheBatchesAndTheKey()
        ' explorer.exe is read before Show, since the first run copies it to both the backup and
        ' the edit copy.
        Dim explorer = File.ReadAllBytes(Host("explorer.exe"))
        Forms.Orb.Show()
        Assert.Equal(explorer, File.ReadAllBytes(Host("explorer_backup_w7sba.exe")))
        Assert.Equal(explorer, File.ReadAllBytes(Host("explorer_edit_w7sba.exe")))
        Assert.Equal(Global.W7SBA.My.Resources.rh, File.ReadAllBytes(Host("w7sba/rh.exe")))
        ' The trailing comma makes sure the line names resource 6812 itself, not a longer number
        ' that begins with it.
        Assert.Contains("-addoverwrite " & Windir & "\w7sba\new.bmp, Bitmap, 6812,", File.ReadAllText(Host("w7sba/scr")))
        Assert.Contains("rh.exe -script scr", File.ReadAllText(Host("w7sba/change.bat")))
        Assert.Contains("copy " & Windir & "\explorer_backup_w7sba.exe " & Windir & "\explorer.exe", File.ReadAllText(Host("w7sba/restore.bat")))
        ' blank is encoded as BMP in memory, so its bytes can be compared with new.bmp.
        Using blank = Global.W7SBA.My.Resources.blank, saved As New MemoryStream()
            blank.Save(saved, Imaging.ImageFormat.Bmp)
            Assert.Equal(saved.ToArray(), File.ReadAllBytes(Host("w7sba/new.bmp")))
        End Using
        Assert.NotNull(Registry.LocalMachine.OpenSubKey("Software\W7SBA"))
    End Sub

    <Fact>
    Public Sub FirstRunLeavesExistingCopiesAlone()
        ' Only the backup exists beforehand, so this checks that it is kept and that the missing
        ' edit copy is still made.
        File.WriteAllText(Host("explorer_backup_w7sba.exe"), "an earlier backup")
        Forms.Orb.Show()
        Assert.Equal("an earlier backup", File.ReadAllText(Host("explorer_backup_w7sba.exe")))
        Assert.True(File.Exists(Host("explorer_edit_w7sba.exe")))
    End Sub

    <Fact>
    Public Sub StartHidesTheStockStartButtonOnce()
        Dim explorer = File.ReadAllBytes(Host("explorer.exe"))
        Forms.Orb.Show()
        ' "o" is stored as the string "0", unlike "s" and "p".
        Assert.Equal("0", Registry.GetValue(Key, "o", Nothing))
        Dim newBmp = File.ReadAllBytes(Host("w7sba/new.bmp"))
        WaitForBatches()
        Dim members = Unpacked(Host("explorer.exe"))
        ' In this archive, each bitmap resource is a file named by its id under BITMAP; all twelve
        ' ids from 6801 to 6812 must hold new.bmp.
        For id = 6801 To 6812
            Assert.Equal(newBmp, File.ReadAllBytes(Path.Combine(members, "BITMAP", id.ToString())))
        Next
        Assert.Equal(explorer, File.ReadAllBytes(Host("explorer_backup_w7sba.exe")))

        ' A second start shells no batch.
        Forms.Orb.Close()
        ' Closing disposes the default instance, so Forms.Orb makes a new one and its start runs
        ' again.
        Forms.Orb.Show()
        Assert.False(BatchRunning())
    End Sub

    <Fact>
    Public Sub StartTakesTheStoredStyleAndPlace()
        ' s = 1 gives Normal and p = 2 gives the top right. On a 1920×1080 screen, that place is
        ' (1866, 0).
        Registry.SetValue(Key, "s", 1)
        Registry.SetValue(Key, "p", 2)
        Dim orb = Forms.Orb
        orb.Show()
        Assert.Equal(PictureBoxSizeMode.Normal, orb.pbOrb.SizeMode)
        Assert.Equal(New Point(Screen.PrimaryScreen.Bounds.Width - 54, 0), orb.Location)
        orb.Close()
        ' s = 7 gives Zoom and p = 0 gives the bottom left: (0, 1026) on a 1920×1080 screen.
        Registry.SetValue(Key, "s", 7)
        Registry.SetValue(Key, "p", 0)
        orb = Forms.Orb
        orb.Show()
        Assert.Equal(PictureBoxSizeMode.Zoom, orb.pbOrb.SizeMode)
        Assert.Equal(New Point(0, Screen.PrimaryScreen.Bounds.Height - 54), orb.Location)
    End Sub

    <Fact>
    Public Sub ClickingTheOrbTapsTheWindowsKey()
        ' Each keybd_event call is expected as a line in the file named by KEYBD_LOG. 5B is the
        ' virtual-key code of the left Windows key, pressed and then released.
        Dim log = Path.GetTempFileName()
        Environment.SetEnvironmentVariable("KEYBD_LOG", log)
        Try
            Dim orb = Forms.Orb
            orb.Show()
            Raise(orb.pbOrb, "OnClick", EventArgs.Empty)
            Assert.Equal({"keybd_event 5B down", "keybd_event 5B up"}, File.ReadAllLines(log))
        Finally
            ' The variable is cleared even if an assertion fails, so later tests log nothing.
            Environment.SetEnvironmentVariable("KEYBD_LOG", Nothing)
        End Try
    End Sub
End Class
