
Imports System.Collections.ObjectModel
Imports System.Reflection
Imports Microsoft.VisualBasic.ApplicationServices

''' <summary>
''' What the tests share: the program started as My.Application starts it, its data files copied to
''' a folder of the test's own, the scanner's stand-in folder, private members called, modal dialogs
''' answered and keystrokes caught.
''' </summary>
Friend Module TestHelpers
    Public ReadOnly ProgramFolder As String = Path.GetDirectoryName(GetType(frmMain).Assembly.Location)

    ''' <summary>Raises My.Application's Startup, as the program's start does.</summary>
    Public Sub RunStartup()
        CallPrivate(New Global.ImageSafeInterface.My.MyApplication, "OnStartup", New StartupEventArgs(New ReadOnlyCollection(Of String)(New String() {})))
    End Sub

    ''' <summary>Runs Startup, then points its data paths at a fresh copy of the shipped files.</summary>
    Public Function StartWithDataCopy() As String
        RunStartup()
        Dim strDir As String = NewFolder()
        FileIO.FileSystem.CopyDirectory(ProgramFolder & "/Formats", strDir & "/Formats")
        FileIO.FileSystem.CopyDirectory(ProgramFolder & "/MSR Formats", strDir & "/MSR Formats")
        File.Copy(ProgramFolder & "/ImageSetting.imagesafe", strDir & "/ImageSetting.imagesafe")
        g_strPredefinedFormatPath = g_strPredefinedFormatPath.Replace(ProgramFolder, strDir)
        g_strFormatFilePathInUse = g_strFormatFilePathInUse.Replace(ProgramFolder, strDir)
        g_strFormatFilePath = g_strFormatFilePath.Replace(ProgramFolder, strDir)
        g_strPredefinedMSRFormatPath = g_strPredefinedMSRFormatPath.Replace(ProgramFolder, strDir)
        g_strMSRFormatFilePathInUse = g_strMSRFormatFilePathInUse.Replace(ProgramFolder, strDir)
        g_strMSRFormatFilePath = g_strMSRFormatFilePath.Replace(ProgramFolder, strDir)
        g_strImageSettingFilePath = g_strImageSettingFilePath.Replace(ProgramFolder, strDir)
        Return strDir
    End Function

    Public Function NewFolder() As String
        Dim strDir As String = Path.Combine(Path.GetTempPath(), "isi-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(strDir)
        Return strDir
    End Function

    ''' <summary>A scanner stand-in folder for this process, with the scanner attached or not.</summary>
    Public Function NewScannerFolder(ByVal blnAttached As Boolean) As String
        Dim strDir As String = NewFolder()
        Directory.CreateDirectory(strDir & "/feed")
        File.WriteAllText(strDir & "/devices", If(blnAttached, "ImageSafe.ImageSafe001" & vbLf, ""))
        Environment.SetEnvironmentVariable("SCANNER_STUB_DIR", strDir)
        Return strDir
    End Function

    ''' <summary>The main window loaded on the shipped files' copy, its USB watcher and timer stopped.</summary>
    Public Function LoadMainForm() As frmMain
        StartWithDataCopy()
        ExcellaDeviceName = ""
        Dim frm As New frmMain
        frm.Show()
        frm.StopHandler()
        frm.Timer1.Enabled = False
        Return frm
    End Function

    ''' <summary>Calls frmMain's timer tick as the timer does, then lets the typed keys arrive.</summary>
    Public Sub Tick(ByVal frm As frmMain)
        CallPrivate(frm, "Timer1_Tick", frm.Timer1, EventArgs.Empty)
        frm.Timer1.Enabled = False
        Pump(300)
    End Sub

    Public Function CallPrivate(ByVal obj As Object, ByVal strName As String, ByVal ParamArray args() As Object) As Object
        Try
            Return obj.GetType().GetMethod(strName, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(obj, args)
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
    End Function

    Public Sub Pump(ByVal intMilliseconds As Integer)
        Dim dtEnd As Date = Now.AddMilliseconds(intMilliseconds)
        While Now < dtEnd
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    ''' <summary>
    ''' Answers the next modal dialog with the given result, and keeps what it showed: its title, a
    ''' message box's text and the text of its text boxes.
    ''' </summary>
    Public Class clsModalAnswer
        Private WithEvents m_tmrWatch As New Timer With {.Interval = 100}
        Private ReadOnly m_objResult As DialogResult
        Public ReadOnly Texts As New List(Of String)
        Public Dialog As Form

        Public Sub New(ByVal objResult As DialogResult)
            m_objResult = objResult
            m_tmrWatch.Start()
        End Sub

        Private Sub m_tmrWatch_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles m_tmrWatch.Tick
            For Each frm As Form In Application.OpenForms
                If frm.Modal Then
                    m_tmrWatch.Stop()
                    Dialog = frm
                    Texts.Add(frm.Text)
                    Dim objField As FieldInfo = frm.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                    If objField IsNot Nothing Then Texts.Add(CStr(objField.GetValue(frm)))
                    AddTexts(frm)
                    frm.DialogResult = m_objResult
                    Exit For
                End If
            Next
        End Sub

        ''' <summary>Stops watching when no dialog is to come.</summary>
        Public Sub [Stop]()
            m_tmrWatch.Stop()
        End Sub

        Private Sub AddTexts(ByVal ctlParent As Control)
            For Each ctl As Control In ctlParent.Controls
                If TypeOf ctl Is TextBox Then Texts.Add(ctl.Text)
                AddTexts(ctl)
            Next
        End Sub
    End Class

    ''' <summary>
    ''' An active window of the test's own that keeps every character typed into it, read from its
    ''' keys on a US layout: under Mono a key's character arrives after all the keys that are queued,
    ''' and a character that no key types (STX, ETX, LF) comes as a key with no code, kept as "?".
    ''' </summary>
    Public Class frmKeyCapture
        Inherits Form
        Public ReadOnly Typed As New Text.StringBuilder
        Private m_blnShift As Boolean

        Public Sub New()
            Me.Text = "Key capture"
            Me.Show()
            Me.Activate()
            Pump(200)
        End Sub

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            Dim intKey As Integer = e.KeyCode
            Dim intOem As Integer = Array.IndexOf({186, 187, 188, 189, 190, 191, 192, 219, 220, 221, 222}, intKey)
            Select Case e.KeyCode
                Case Keys.ShiftKey : m_blnShift = True
                Case Keys.None : Typed.Append("?")
                Case Keys.Tab : Typed.Append(vbTab)
                Case Keys.Enter : Typed.Append(vbCr)
                Case Keys.Space : Typed.Append(" ")
                Case Keys.D0 To Keys.D9 : Typed.Append(If(m_blnShift, ")!@#$%^&*("(intKey - 48), ChrW(intKey)))
                Case Keys.A To Keys.Z : Typed.Append(If(m_blnShift, ChrW(intKey), ChrW(intKey + 32)))
                Case Else : If intOem >= 0 Then Typed.Append(If(m_blnShift, ":+<_>?~{|}""", ";=,-./`[\]'")(intOem))
            End Select
            MyBase.OnKeyDown(e)
        End Sub

        Protected Overrides Sub OnKeyUp(ByVal e As KeyEventArgs)
            If e.KeyCode = Keys.ShiftKey Then m_blnShift = False
            MyBase.OnKeyUp(e)
        End Sub

        ' Tab is kept as typed, not taken to move the focus.
        Protected Overrides Function ProcessDialogKey(ByVal keyData As Keys) As Boolean
            Return False
        End Function
    End Class

    Public Function PrivateField(ByVal obj As Object, ByVal strName As String) As Object
        Return obj.GetType().GetField(strName, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(obj)
    End Function
End Module
