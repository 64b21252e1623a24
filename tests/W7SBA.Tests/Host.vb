<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Each test starts from a fresh stand-in Windows folder (made again by stubs/windows, which is on PATH),
''' a fresh HKLM\Software\W7SBA and no Run value, and ends when the batches it shelled are done.
''' </summary>
Public MustInherit Class HostTest
    Implements IDisposable

    Protected Const Key = "HKEY_LOCAL_MACHINE\Software\W7SBA"
    Protected Const RunKey = "Software\Microsoft\Windows\CurrentVersion\Run"
    Protected ReadOnly Windir As String = Environment.GetEnvironmentVariable("windir")

    Protected Sub New()
        If Directory.Exists(Windir) Then Directory.Delete(Windir, True)
        Process.Start("windows", "true").WaitForExit()
        Registry.LocalMachine.DeleteSubKeyTree("Software\W7SBA", False)
        Registry.LocalMachine.CreateSubKey(RunKey).DeleteValue("W7SBA", False)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        WaitForBatches()
        For Each form As Form In Application.OpenForms.Cast(Of Form).ToList()
            form.Close()
        Next
    End Sub

    ''' <summary>The program's default form instances, as its own forms reach each other.</summary>
    Friend ReadOnly Property Forms As Global.W7SBA.My.MyProject.MyForms
        Get
            Return Global.W7SBA.My.MyProject.Forms
        End Get
    End Property

    Protected Function Host(ByVal name As String) As String
        Return Path.Combine(Windir, name)
    End Function

    ''' <summary>Whether a shelled line runs in stubs/CMD now.</summary>
    Protected Shared Function BatchRunning() As Boolean
        Dim pgrep = Process.Start("pgrep", "-x CMD")
        pgrep.WaitForExit()
        Return pgrep.ExitCode = 0
    End Function

    ''' <summary>Waits up to ten seconds, with the forms' events handled meanwhile, until done.</summary>
    Protected Shared Sub WaitFor(ByVal done As Func(Of Boolean))
        For i = 1 To 100
            Application.DoEvents()
            If done() Then Return
            Threading.Thread.Sleep(100)
        Next
        Assert.Fail("still waiting after ten seconds")
    End Sub

    ''' <summary>Waits until the shelled lines are done.</summary>
    Protected Shared Sub WaitForBatches()
        WaitFor(Function() Not BatchRunning())
    End Sub

    ''' <summary>Raises an event as a click or a dialog would, through the member that raises it.</summary>
    Protected Shared Sub Raise(ByVal target As Object, ByVal method As String, ByVal e As EventArgs)
        target.GetType().GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(target, {e})
    End Sub

    Protected Shared Sub SaveGif(ByVal file As String, ByVal width As Integer, ByVal height As Integer)
        Using gif As New Bitmap(width, height)
            gif.Save(file, Imaging.ImageFormat.Gif)
        End Using
    End Sub

    ''' <summary>A stand-in explorer.exe (a tar archive) unpacked into a new folder.</summary>
    Protected Shared Function Unpacked(ByVal archive As String) As String
        Dim folder = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        Process.Start("tar", "-xf " & archive & " -C " & folder).WaitForExit()
        Return folder
    End Function
End Class
