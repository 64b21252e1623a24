<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Each test starts from a fresh stand-in Windows folder (made again by stubs/windows, which is on PATH)
''' and a fresh HKLM\Software\W7SBA, and closes the forms it opened.
''' </summary>
Public MustInherit Class HostTest
    Implements IDisposable

    Protected ReadOnly Windir As String = Environment.GetEnvironmentVariable("windir")
    ''' <summary>The program's default form instances, as its own forms reach each other.</summary>
    Friend ReadOnly Property Forms As Global.W7SBA.My.MyProject.MyForms
        Get
            Return Global.W7SBA.My.MyProject.Forms
        End Get
    End Property

    Protected Sub New()
        If Directory.Exists(Windir) Then Directory.Delete(Windir, True)
        Process.Start("windows", "true").WaitForExit()
        Registry.LocalMachine.DeleteSubKeyTree("Software\W7SBA", False)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each form As Form In Application.OpenForms.Cast(Of Form).ToList()
            form.Close()
        Next
    End Sub

    Protected Function Stored(ByVal name As String) As Object
        Return Registry.GetValue("HKEY_LOCAL_MACHINE\Software\W7SBA", name, Nothing)
    End Function

    Protected Function Host(ByVal name As String) As String
        Return Path.Combine(Windir, name)
    End Function

    ''' <summary>Waits for what a shelled batch does, up to tenths of a second.</summary>
    Protected Shared Function WaitFor(ByVal done As Func(Of Boolean), Optional ByVal tenths As Integer = 100) As Boolean
        For i = 1 To tenths
            Application.DoEvents()
            If done() Then Return True
            Threading.Thread.Sleep(100)
        Next
        Return done()
    End Function

    ''' <summary>A stand-in explorer.exe (a tar archive) unpacked into a new folder.</summary>
    Protected Shared Function Unpacked(ByVal archive As String) As String
        Dim folder = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        Process.Start("tar", "-xf " & archive & " -C " & folder).WaitForExit()
        Return folder
    End Function
End Class
