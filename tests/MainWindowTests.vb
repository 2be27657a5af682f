''' <summary>
''' The start, the main window, the tray icon and its menu, About, the log and the shortcut files.
''' </summary>
<TestFixture>
Public Class MainWindowTests

    <Test>
    Public Sub Start_SetsThePathsLoadsTheShippedFilesAndSearchesForDevices()
        RunStartup()
        Assert.That(g_strApplicationPath, [Is].EqualTo(ProgramFolder))
        Assert.That(File.Exists(g_strFormatFilePathInUse) And File.Exists(g_strMSRFormatFilePathInUse) And File.Exists(g_strImageSettingFilePath))
        ' Both timeouts read from the shipped .config are 1000 ms.
        Assert.That(g_strCheckReadingTimeout & "," & g_strMSRReadingTimeout, [Is].EqualTo("1000,1000"))

        Dim frm As New frmMain
        frm.Show()
        ' StopHandler and the disabled Timer1 keep ticks from changing the state checked below
        ' after the window is shown.
        frm.StopHandler()
        frm.Timer1.Enabled = False
        Assert.That(frm.Text, [Is].EqualTo("Magtek ImageSafe Interface - DEMO"))
        ' Loading the window selects Format.imagesafe in the predefined folder and loads it. This
        ' gives the same three fields as the format-file test.
        Assert.That(g_strFormatFilePath, [Is].EqualTo(g_strPredefinedFormatPath & "\Format.imagesafe"))
        Assert.That(g_strFinalFormat, [Is].EqualTo("<CHEQNO><9> <BSB><9> <ACCNO><13,10>"))
        Assert.That(g_arrFieldFormats.Count, [Is].EqualTo(3))
        Assert.That(g_strAccNoFormat, [Is].EqualTo("<ACCNO><13,10>"))
        Assert.That(g_strImageFileNameForDisplay, [Is].EqualTo("Cheque_[Date (ddmmyy)]"))
        Assert.That(g_objMSR.IsRemoveBIN And Not g_objMSR.IsMsgSingle)
        ' On load, only the search line is logged. The found and opened lines come with a tick, as
        ' ScannerTests shows.
        Assert.That(frm.txtStatus.Text, [Is].EqualTo("Search for Devices..." & vbCrLf))
    End Sub

    <Test>
    Public Sub ClearAndEnableStatus()
        Dim frm As frmMain = LoadMainForm()
        frm.cmdClear.PerformClick()
        Assert.That(frm.txtStatus.Text, [Is].Empty)

        frm.chkEnableStatus.Checked = False
        ' With the status box off, the text is dropped, not held back. Only "shown" remains once
        ' it is back on.
        CallPrivate(frm, "LogStatus", "hidden")
        frm.chkEnableStatus.Checked = True
        CallPrivate(frm, "LogStatus", "shown")
        Assert.That(frm.txtStatus.Text, [Is].EqualTo("shown" & vbCrLf))
    End Sub

    <Test>
    Public Sub FileAndTrayItems_OpenTheSettingsDialogAndAbout()
        Dim frm As frmMain = LoadMainForm()
        ' The File menu item and its tray twin must open the same settings window. The window is
        ' identified by the first text the answer object records.
        For Each mit As ToolStripMenuItem In {frm.mitConfig, frm.mitTrayConfig}
            Dim objAnswer As New clsModalAnswer(DialogResult.Cancel)
            mit.PerformClick()
            Assert.That(objAnswer.Texts(0), [Is].EqualTo("TelsaLio ImageSafe Configuration Settings - DEMO"))
        Next
        For Each mit As ToolStripMenuItem In {frm.mnuAbout, frm.mitTrayAbout}
            Dim objAnswer As New clsModalAnswer(DialogResult.OK)
            mit.PerformClick()
            Assert.That(objAnswer.Texts(0), [Is].EqualTo("About ImageSafeInterface"))
        Next
        Assert.That(frm.mnuAbout.ShortcutKeys, [Is].EqualTo(Keys.F1))
    End Sub

    <Test>
    Public Sub ShowApplicationFolderPath_ShowsTheProgramsFolder()
        Dim frm As frmMain = LoadMainForm()
        Dim objAnswer As New clsModalAnswer(DialogResult.OK)
        frm.mitShowAppPath.PerformClick()
        Assert.That(objAnswer.Texts, Does.Contain(ProgramFolder))
    End Sub

    <Test>
    Public Sub TrayMenu_PausesReadingAndOpenShowsTheWindow()
        Dim frm As frmMain = LoadMainForm()
        frm.WindowState = FormWindowState.Minimized
        ' Minimizing alone leaves the pause flag False. The flag is True only while the tray menu
        ' is open, as the asserts after Show and Close check.
        Pump(1000)
        Assert.That(g_blnPauseTimer, [Is].False)

        Dim lstItems As New List(Of String)
        For Each itm As ToolStripItem In frm.ctxmneSystemTrayIcon.Items
            If TypeOf itm Is ToolStripMenuItem Then lstItems.Add(itm.Text)
        Next
        ' Only menu items are collected, so separators in the tray menu do not count toward the
        ' five names.
        Assert.That(lstItems, [Is].EqualTo({"Open", "Format Configurations", "Show Application Folder Path", "About", "Exit"}))
        frm.ctxmneSystemTrayIcon.Show(New Drawing.Point(10, 10))
        Assert.That(g_blnPauseTimer, [Is].True)
        frm.ctxmneSystemTrayIcon.Close()
        Assert.That(g_blnPauseTimer, [Is].False)

        ' Open brings a minimized window back to Normal. The pump lets the state change be
        ' processed before the check.
        frm.mitTrayOpenApp.PerformClick()
        Pump(1000)
        Assert.That(frm.WindowState, [Is].EqualTo(FormWindowState.Normal))
    End Sub

    <Test>
    Public Sub WriteToLogFile_AppendsToTodaysLogInTheProgramsFolder()
        ' There is one log file per day, named by dd-MM-yy in the startup folder. Each write is
        ' appended, with the location and the message joined by a comma and a space.
        Dim strLog As String = Application.StartupPath & "/Log_" & Format(Today, "dd-MM-yy") & ".txt"
        clsGeneral.WriteToLogFile("TestLocation", "test error")
        Assert.That(File.ReadAllText(strLog), Does.Contain("TestLocation, test error"))
    End Sub

    <Test>
    Public Sub Start_WritesTheDesktopAndStartupShortcuts()
        Dim strDesktop As String = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
        ' The desktop folder may not exist on the test machine, so it is created. Both old
        ' shortcuts are deleted so that the asserts read files written by this start.
        Directory.CreateDirectory(strDesktop)
        For Each strFolder As String In {strDesktop, Environment.GetFolderPath(Environment.SpecialFolder.Startup)}
            File.Delete(strFolder + "\Telsalio ImageSafe Interface.appref-ms")
        Next
        RunStartup()
        For Each strFolder As String In {strDesktop, Environment.GetFolderPath(Environment.SpecialFolder.Startup)}
            Dim strShortcut As String = File.ReadAllText(strFolder + "\Telsalio ImageSafe Interface.appref-ms", Text.Encoding.Unicode)
            ' Each shortcut is read as UTF-16 text and must begin with the deployment manifest
            ' address followed by '#'.
            Assert.That(strShortcut, Does.StartWith("http://deploy.example/ImageSafe/NET35/Ver001/ImageSafeInterface.application#"))
        Next
    End Sub

End Class
