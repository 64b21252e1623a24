''' <summary>
''' A settings form that previews an orb image and stores display choices as integer values under
''' the W7SBA registry key. It also toggles the startup Run entry and drives the Orb form's timer
''' and topmost state. On load it reads the stored style ("s") and position ("p"), the Run entry and
''' Orb's timer state into the controls, and the change handlers write edits straight back, so
''' nothing waits for Apply. Selecting a picture copies it to current.gif under the Windows folder,
''' the same file the preview loads on open.
''' </summary>
Public Class Settings
    Private Sub RegSet(ByVal value As Integer, ByVal name As String)
        My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\Software\W7SBA\", name, value)
    End Sub

    ''' <summary>
    ''' Read once when the form is created and used to build every path under the W7SBA folder.
    ''' </summary>
    Dim windir As String = Environment.GetEnvironmentVariable("windir", System.EnvironmentVariableTarget.Process)
    Private Sub Settings_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The preview stays empty if no orb has been copied in yet.
        If My.Computer.FileSystem.FileExists(windir + "\w7sba\current.gif") Then
            pbOrb.ImageLocation = windir + "\w7sba\current.gif"
        End If
        ' Val turns a missing or empty value into 0, so a fresh install gets Zoom, matching style
        ' index 0.
        Select Case Val(My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\Software\W7SBA\", "s", ""))
            Case "0"
                pbOrb.SizeMode = PictureBoxSizeMode.Zoom
            Case "1"
                pbOrb.SizeMode = PictureBoxSizeMode.Normal
            Case "2"
                pbOrb.SizeMode = PictureBoxSizeMode.CenterImage
            Case "3"
                pbOrb.SizeMode = PictureBoxSizeMode.StretchImage
        End Select
        ' Assigning the index fires cbStyle_SelectedIndexChanged, which writes the same value back
        ' under "s".
        cbStyle.SelectedIndex = Val(My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\Software\W7SBA\", "s", ""))
        cbPosition.SelectedIndex = Val(My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\Software\W7SBA\", "p", ""))
        ' Any non-empty Run value counts as startup enabled, whatever path it holds.
        If Not My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\Software\Microsoft\Windows\CurrentVersion\Run", "W7SBA", "") = "" Then cbStartup.Checked = True
        ' A stopped Orb timer is read as video mode being on, the inverse of what
        ' cbVideo_CheckedChanged sets.
        If Not Orb.Timer.Enabled Then cbVideo.Checked = True
    End Sub

    Private Sub bSelectOrb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bSelectOrb.Click
        oFile.ShowDialog()
    End Sub

    Private Sub oFile_FileOk(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles oFile.FileOk
        ' The chosen file is copied over current.gif rather than referenced in place.
        FileCopy(oFile.FileName, windir + "\w7sba\current.gif")
        ' Loads the copy, not the picked file, so the preview shows what was stored.
        pbOrb.ImageLocation = windir + "\w7sba\current.gif"
    End Sub

    Private Sub bRestoreOrb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bRestoreOrb.Click
        ' The batch file runs minimized without waiting, so "o" is set and the form closes while
        ' it may still be running.
        Shell(windir & "\W7SBA\restore.bat", AppWinStyle.MinimizedFocus, False, -1)
        My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\Software\W7SBA\", "o", "1")
        Me.Close()
    End Sub

    Private Sub cbStyle_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbStyle.SelectedIndexChanged
        ' Indexes 0 to 3 map in the same order as the Load switch, so a stored style reopens with
        ' the same size mode.
        Select Case cbStyle.SelectedIndex
            Case 0
                pbOrb.SizeMode = PictureBoxSizeMode.Zoom
                RegSet(0, "s")
            Case 1
                pbOrb.SizeMode = PictureBoxSizeMode.Normal
                RegSet(1, "s")
            Case 2
                pbOrb.SizeMode = PictureBoxSizeMode.CenterImage
                RegSet(2, "s")
            Case 3
                pbOrb.SizeMode = PictureBoxSizeMode.StretchImage
                RegSet(3, "s")
        End Select
    End Sub

    Private Sub cbPosition_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbPosition.SelectedIndexChanged
        ' Only indexes 0 to 3 are stored, and the number is written unchanged.
        Select Case cbPosition.SelectedIndex
            Case 0
                RegSet(0, "p")
            Case 1
                RegSet(1, "p")
            Case 2
                RegSet(2, "p")
            Case 3
                RegSet(3, "p")
        End Select
    End Sub

    Private Sub cbStartup_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbStartup.CheckedChanged
        If cbStartup.Checked Then
            ' Stores this executable's full path so it runs at logon.
            My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\Software\Microsoft\Windows\CurrentVersion\Run", "W7SBA", Application.ExecutablePath)
        Else
            ' Deletes the Run value through reg.exe, and /F skips the confirmation prompt.
            Shell("CMD /C REG DELETE HKEY_LOCAL_MACHINE\Software\Microsoft\Windows\CurrentVersion\Run /V W7SBA /F", AppWinStyle.MinimizedFocus)
        End If
    End Sub

    Private Sub cbVideo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbVideo.CheckedChanged
        If cbVideo.Checked Then
            ' Video mode stops Orb's timer and drops its topmost state; unchecking restores both.
            Orb.Timer.Enabled = False
            Orb.TopMost = False
        Else
            Orb.Timer.Enabled = True
            Orb.TopMost = True
        End If
    End Sub

    Private Sub lllDev_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lllDev.LinkClicked
        Process.Start("http://www.lantevan.example/")
    End Sub

    Private Sub bApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bApply.Click
        ' Apply only shows Orb and closes, since each setting was already saved when changed.
        Orb.Show()
        Me.Close()
    End Sub
End Class
