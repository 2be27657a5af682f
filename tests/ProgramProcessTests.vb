''' <summary>
''' The program run as its user runs it, in a child process: Exit ends it, and the scanner unplugged
''' or plugged in makes a new process take its place.
''' </summary>
<TestFixture>
Public Class ProgramProcessTests
    Private m_strScanner As String

    <SetUp>
    Public Sub SetUp()
        m_strScanner = NewScannerFolder(True)
        ' Only the child's main window is to be seen.
        For Each frm As Form In Application.OpenForms.Cast(Of Form).ToList()
            frm.Hide()
        Next
        Pump(500)
    End Sub

    <TearDown>
    Public Sub TearDown()
        Dim lstIds As List(Of Integer) = ProgramIds()
        For Each intId As Integer In lstIds
            Process.GetProcessById(intId).Kill()
        Next
        ' Under Mono, frmMain_Load fails on a process of its name that ends while it reads that
        ' name: the next test waits until the ended ones are gone.
        Dim dtEnd As Date = Now.AddSeconds(20)
        While lstIds.Any(Function(intId) Directory.Exists("/proc/" & intId)) And Now < dtEnd
            Threading.Thread.Sleep(100)
        End While
    End Sub

    <Test>
    Public Sub Exit_EndsTheProgram()
        Dim proc As Process = StartProgram()
        Xdotool("windowactivate --sync " & WaitForMainWindow() & " key alt+e")
        Assert.That(proc.WaitForExit(10000), [Is].True)
    End Sub

    <Test>
    Public Sub ScannerUnpluggedOrPluggedIn_ANewProcessTakesThePlace()
        Dim proc As Process = StartProgram()
        WaitForMainWindow()

        File.WriteAllText(m_strScanner & "/devices", "")
        Assert.That(proc.WaitForExit(20000), [Is].True)
        WaitForMainWindow()
        Dim intNew As Integer = ProgramIds().Single()

        File.WriteAllText(m_strScanner & "/devices", "ImageSafe.ImageSafe001" & vbLf)
        Dim dtEnd As Date = Now.AddSeconds(20)
        While ProgramIds().Contains(intNew) And Now < dtEnd
            Threading.Thread.Sleep(250)
        End While
        WaitForMainWindow()
        Assert.That(ProgramIds().Single(), [Is].Not.EqualTo(intNew))
    End Sub

    Private Function StartProgram() As Process
        Return Process.Start(New ProcessStartInfo("mono", "ImageSafeInterface.exe") With {.WorkingDirectory = ProgramFolder, .UseShellExecute = False})
    End Function

    ''' <summary>Waits until the program's main window is loaded and shown, then for its watcher to start.</summary>
    Private Shared Function WaitForMainWindow() As String
        Dim dtEnd As Date = Now.AddSeconds(40)
        While Now < dtEnd
            Dim strWindow As String = Xdotool("search --onlyvisible --name ""ImageSafe Interface - DEMO""").Trim()
            If strWindow.Length > 0 Then
                Threading.Thread.Sleep(1000)
                Return strWindow
            End If
            Threading.Thread.Sleep(250)
        End While
        Throw New TimeoutException("The program's window did not appear")
    End Function

    ''' <summary>The program's processes: seen from here, Mono names them after mono itself.</summary>
    Private Shared Function ProgramIds() As List(Of Integer)
        Return Run("pgrep", "-f ImageSafeInterface.exe").Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Select(AddressOf Integer.Parse).ToList()
    End Function

    Private Shared Function Xdotool(ByVal strArguments As String) As String
        Return Run("xdotool", strArguments)
    End Function

    Private Shared Function Run(ByVal strCommand As String, ByVal strArguments As String) As String
        Dim proc As Process = Process.Start(New ProcessStartInfo(strCommand, strArguments) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim strOutput As String = proc.StandardOutput.ReadToEnd()
        proc.WaitForExit()
        Return strOutput
    End Function
End Class
