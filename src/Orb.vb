' Shows a small always-on-top picture form at a screen corner and, on first run, fills a working
' folder under the Windows directory with a resource tool, its script, two batch files and a
' bitmap. Unless a registry flag says it already ran, the load handler then starts the batch file
' that replaces explorer.exe with an edited copy. Other registry values choose the image size mode
' and the form's position. Clicking the picture taps the left Windows key, and the tray icon hands
' over to the settings form.
Imports System.Windows.Forms.Form
Imports Microsoft.Win32
Public Class Orb
    Public Declare Sub keybd_event Lib "user32.dll" (ByVal bVk As Byte, ByVal bScan As Byte, ByVal dwFlags As Integer, ByVal dwExtraInfo As IntPtr)
    ''' <summary>
    ''' Every path below is built on this process-level Windows directory.
    ''' </summary>
    Dim windir As String = Environment.GetEnvironmentVariable("windir", EnvironmentVariableTarget.Process)
    Private Sub Orb_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' If no custom GIF exists, the picture box keeps its designer image.
        If My.Computer.FileSystem.FileExists(windir + "\w7sba\current.gif") Then
            pbOrb.ImageLocation = windir + "\w7sba\current.gif"
        End If
        ' GetValue returns Nothing when the key is missing, and VB treats Nothing = "" as True, so
        ' setup runs on the first launch and again whenever the default value is empty.
        If My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\Software\W7SBA\", "", "") = "" Then
            ' Backups are copied only when absent, so a later setup never overwrites the untouched
            ' backup with an already edited explorer.exe.
            If Not My.Computer.FileSystem.FileExists(windir + "\explorer_backup_w7sba.exe") Then
                FileCopy(windir + "\explorer.exe", windir + "\explorer_backup_w7sba.exe")
            End If
            If Not My.Computer.FileSystem.FileExists(windir + "\explorer_edit_w7sba.exe") Then
                FileCopy(windir + "\explorer.exe", windir + "\explorer_edit_w7sba.exe")
            End If
            My.Computer.FileSystem.CreateDirectory(windir + "\w7sba\")
            My.Computer.FileSystem.WriteAllBytes(windir + "\w7sba\rh.exe", My.Resources.rh, False)
            ' The script tells rh.exe to load the edit copy, overwrite bitmap resources 6801 to
            ' 6812 with new.bmp, and save the result as explorer.exe.
            My.Computer.FileSystem.WriteAllText(windir + "\w7sba\scr", "[FILENAMES]" & vbCrLf & "Exe=" & windir & "\explorer_edit_w7sba.exe" & vbCrLf & "SaveAs=" & windir & "\explorer.exe" & vbCrLf & "[COMMANDS]" & vbCrLf & "-addoverwrite " & windir & "\w7sba\new.bmp, Bitmap, 6801," & vbCrLf & "-addoverwrite " & windir & "\w7sba\new.bmp, Bitmap, 6802," & vbCrLf & "-addoverwrite " & windir & "\w7sba\new.bmp, Bitmap, 6803," & vbCrLf & "-addoverwrite " & windir & "\w7sba\new.bmp, Bitmap, 6804," & vbCrLf & "-addoverwrite " & windir & "\w7sba\new.bmp, Bitmap, 6805," & vbCrLf & "-addoverwrite " & windir & "\w7sba\new.bmp, Bitmap, 6806," & vbCrLf & "-addoverwrite " & windir & "\w7sba\new.bmp, Bitmap, 6807," & vbCrLf & "-addoverwrite " & windir & "\w7sba\new.bmp, Bitmap, 6808," & vbCrLf & "-addoverwrite " & windir & "\w7sba\new.bmp, Bitmap, 6809," & vbCrLf & "-addoverwrite " & windir & "\w7sba\new.bmp, Bitmap, 6810," & vbCrLf & "-addoverwrite " & windir & "\w7sba\new.bmp, Bitmap, 6811," & vbCrLf & "-addoverwrite " & windir & "\w7sba\new.bmp, Bitmap, 6812,", False, System.Text.Encoding.ASCII)
            ' Substring(0, 2) switches the batch to the Windows drive, for example "C:", before
            ' cd, so rh.exe finds scr by its relative name.
            My.Computer.FileSystem.WriteAllText(windir + "\w7sba\change.bat", "taskkill /f /im explorer.exe" & vbCrLf & "takeown /f " & windir & "\explorer.exe && icacls " & windir & "\explorer.exe /grant administrators:F" & vbCrLf & "del " & windir & "\explorer.exe" & vbCrLf & windir.Substring(0, 2) & vbCrLf & "cd " & windir & "\w7sba\" & vbCrLf & "rh.exe -script scr" & vbCrLf & "start explorer.exe", False, System.Text.Encoding.ASCII)
            ' Not run here; it deletes the edited explorer.exe and copies the backup back.
            My.Computer.FileSystem.WriteAllText(windir + "\w7sba\restore.bat", "taskkill /f /im explorer.exe" & vbCrLf & "takeown /f " & windir & "\explorer.exe && icacls " & windir & "\explorer.exe /grant administrators:F" & vbCrLf & "del " & windir & "\explorer.exe" & vbCrLf & "copy " & windir & "\explorer_backup_w7sba.exe " & windir & "\explorer.exe" & vbCrLf & "start explorer.exe", False, System.Text.Encoding.ASCII)
            My.Resources.blank.Save(windir + "\w7sba\new.bmp")
            ' Writing "1" marks setup as done, so later loads skip this block.
            My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\Software\W7SBA\", "", "1")
        End If
        If Not My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\Software\W7SBA\", "o", "") = "0" Then
            ' Shell does not wait, so the flag below is written while the batch is still running.
            Shell(windir + "\w7sba\change.bat", AppWinStyle.MinimizedFocus, False)
            My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\Software\W7SBA\", "o", "0")
        End If
        ' A missing value falls back to "", Val gives 0, and case "0" picks Zoom; other numbers
        ' leave the size mode unchanged.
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
        ' As with the size mode, a missing value lands on case "0", the bottom-left corner.
        Select Case Val(My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\Software\W7SBA\", "p", ""))
            Case "0"
                Me.Location = New Point(0, Screen.PrimaryScreen.Bounds.Height - 54)
            Case "1"
                Me.Location = New Point(0, 0)
            Case "2"
                Me.Location = New Point(Screen.PrimaryScreen.Bounds.Width - 54, 0)
            Case "3"
                Me.Location = New Point(0, 0)
        End Select
    End Sub
    Private Sub pbOrb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOrb.Click
        ' Pressing and then releasing the left Windows key (&H2 is the key-up flag) opens the
        ' Start menu as if the key were tapped. Without the second call the key would
        ' stay down.
        Orb.keybd_event(Keys.LWin, 0, 0, 0)
        Orb.keybd_event(Keys.LWin, 0, &H2, 0)
    End Sub
    Private Sub TrayIcon_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrayIcon.Click
        ' Settings is opened before this form closes.
        Settings.Show()
        Me.Close()
    End Sub
    Private Sub Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer.Tick
        ' Setting TopMost on every tick puts the form back on top.
        Me.TopMost = True
    End Sub
End Class
