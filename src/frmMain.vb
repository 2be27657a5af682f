Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices
Imports System.Timers
Imports System.Configuration
Imports System.Management
Imports System.IO
Friend Class frmMain

    Inherits System.Windows.Forms.Form

    Dim m_type As Type ' Excella
    Private strDeviceType As String
    Private bUsbInserted As Boolean = True ' Excella

    'Excella Parameters
    Private m_strRawData As String = ""
    Private m_strCheqNo As String = ""
    Private m_strBSB As String = ""
    Private m_strAccNo As String = ""
    Private m_strTrack1 As String = ""
    Private m_strTrack2 As String = ""
    Private m_strTrack3 As String = ""
    Private m_strPanCardNum As String = ""
    Private m_blnEnableStatus As Boolean = True

    Private m_frmSettings As Form
    Private m_frmAbout As Form

    Private m_objUSBWatcher As ManagementEventWatcher

    Private Sub frmMain_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' This keeps Timer1_Tick idle until setup completes and the window is minimized.
        clsGlobal.g_blnIsBusy = True

        Try

            If clsGeneral.IsExpired() = True Then
                Me.Text = "Magtek ImageSafe Interface - DEMO"
            Else
                Me.Text = "Magtek ImageSafe Interface"
            End If


            ' Other processes with the same name are ended, so only this instance drives the
            ' device and types keystrokes. The newest instance always wins.
            For Each proc As Process In System.Diagnostics.Process.GetProcessesByName(Process.GetCurrentProcess.ProcessName)
                If proc.ProcessName = Process.GetCurrentProcess.ProcessName Then
                    If proc.Id <> Process.GetCurrentProcess.Id Then
                        proc.Kill()
                    End If
                End If
            Next

            AddUSBHandler()

            ' The path this call stores in g_strFormatFilePath is passed to LoadFormat below, so
            ' it must run first.
            clsGeneral.GetFormatFilePathInUse()
            clsGeneral.LoadImageFileSetting()
            clsGeneral.LoadFormat(clsGlobal.g_strFormatFilePath)
            clsGeneral.GetIndividualFormats()

            ' Excella
            bDeviceOpened = False

            Timer1.Enabled = True
            ' Minimizing fires OnResize, and that is what clears the g_blnIsBusy flag set at the
            ' top of Load. Until this line runs, Timer1_Tick reads nothing.
            Me.WindowState = FormWindowState.Minimized

            NotifyIcon1.ContextMenuStrip = ctxmneSystemTrayIcon

            'MSR
            clsGeneral.GetMSRFormatFilePathInUse()
            ' The MSR format path is resolved just above for the same reason.
            clsGeneral.LoadMSRFormat(clsGlobal.g_strMSRFormatFilePath)

            LogStatus("Search for Devices...")

        Catch ex As Exception
            clsGeneral.WriteToLogFile("MainFormLoads", ex.Message)
            clsGeneral.WriteToLogFile("Details: ", ex.StackTrace)
            MsgBox("Unexpected error has occured. Please contact support", MsgBoxStyle.Critical, "Error")

            ' Any setup failure ends the process after it is logged.
            Process.GetCurrentProcess.Kill()

        End Try

    End Sub

    Protected Overrides Sub OnResize(ByVal e As System.EventArgs)
        ' MyBase.OnResize raises the Resize event, so frmMain_Resize runs first and sets
        ' g_blnIsBusy to True whenever the window is not Normal. The lines below run after it and
        ' clear the flag again. If this call moved below them, polling would stay blocked after
        ' the window is minimized.
        MyBase.OnResize(e)

        If Me.WindowState = FormWindowState.Minimized Then
            NotifyIcon1.Visible = True
            Me.ShowInTaskbar = False

        End If

        If Me.WindowState = FormWindowState.Normal Then
            clsGlobal.g_blnPauseTimer = True
        Else
            clsGlobal.g_blnPauseTimer = False
            clsGlobal.g_blnIsBusy = False
        End If
    End Sub

    ' Excella
    Public Sub PopulateDeviceNames()

        'MICR Device
        Dim ExcellaRV As Integer
        ' Device numbers start at 1 because the counter is incremented before the first call.
        Dim ExcellaDevice As Integer = 0    ' the TWAIN Device Number
        Do
            ExcellaDevice += 1

            ' This is a 200-space buffer for the returned name. Trim removes the unused padding.
            Dim DeviceNameBuffer As String = Space(200)

            ExcellaRV = ExcellaFunctions.MTMICRGetDevice(ExcellaDevice, DeviceNameBuffer)

            If ExcellaRV = 0 Then

                ExcellaDeviceName = Trim(DeviceNameBuffer)
                If ExcellaDeviceName.ToLower.Contains("imagesafe.imagesafe001") Then
                    ' The last character is dropped for the log line only. The stored name keeps
                    ' it.
                    LogStatus("Found " & Strings.Left(ExcellaDeviceName, Len(ExcellaDeviceName) - 1))
                    Exit Do

                End If
            End If
        Loop While ExcellaRV = 0    ' loop as long as there are more TWAIN devices

    End Sub

    ' log Status 
    Private Sub LogStatus(ByVal InfoToLog As String)

        ' Messages logged while status is disabled are dropped, not kept for later.
        If m_blnEnableStatus = True Then

            txtStatus.Text = txtStatus.Text & InfoToLog & vbCrLf

        End If

    End Sub

    ' Braces every character that SendKeys reads as a key code so the text is typed literally
    Private Shared Function EscapeSendKeysText(ByVal strText As String) As String
        If String.IsNullOrEmpty(strText) Then Return strText
        Dim sb As New System.Text.StringBuilder(strText.Length)
        For Each c As Char In strText
            Select Case c
                Case "+"c, "^"c, "%"c, "~"c, "("c, ")"c, "{"c, "}"c, "["c, "]"c
                    sb.Append("{"c).Append(c).Append("}"c)
                Case Else
                    sb.Append(c)
            End Select
        Next
        Return sb.ToString()
    End Function

    Private Sub cmdClear_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClear.Click

        txtStatus.Text = ""
    End Sub

    Private Sub cmdExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExit.Click

        ' Kill ends the process without normal cleanup, so the watcher is stopped first.
        StopHandler()

        Process.GetCurrentProcess.Kill()

    End Sub

    ' Excella
    Private Sub OpenDevice()
        Dim ExcellaRV As Integer

        ' The name stays empty until a device has been enumerated.
        If ExcellaDeviceName Is Nothing Then
            Exit Sub
        End If

        If ExcellaDeviceName.ToLower.Contains("imagesafe.imagesafe001") Then
            LogStatus("Opening Device Named: " & ExcellaDeviceName & " ...")

            ExcellaRV = ExcellaFunctions.MTMICROpenDevice(ExcellaDeviceName)

            If ExcellaRV = 0 Then
                LogStatus("...")
                LogStatus("Device Opened Successfully")
                bDeviceOpened = True
            Else
                bDeviceOpened = False
                LogStatus("...")
                LogStatus("Device Failed to Open")
            End If
            ' Unchecking raises CheckedChanged, which turns off LogStatus after the first open
            ' attempt. Later messages appear only if the user checks the box again.
            chkEnableStatus.Checked = False
        End If

    End Sub

    ''' <summary>
    ''' Polls the device. The first tick comes after the designer interval of 10 seconds, and later
    ''' ticks every 100 ms.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        ' The timer is off while working, so the next interval starts only after this read
        ' finishes. A read can block for the whole feed timeout.
        Timer1.Enabled = False
        Timer1.Interval = 100

        'Excella
        If bUsbInserted Then
            PopulateDeviceNames()
            bUsbInserted = False
            bDeviceOpened = False
        End If

        ' Nothing is read while the window is open, a menu or dialog is open, or setup is still
        ' running.
        If clsGlobal.g_blnPauseTimer = False And clsGlobal.g_blnIsBusy = False Then

            If bDeviceOpened = True Then

                ' The card reader is tried first. The cheque read runs only when no card was read.
                If GetMSRData() = False Then

                    GetCheckData()
                End If

            Else
                OpenDevice()
            End If
        End If

        Timer1.Enabled = True


    End Sub

    ''' <summary>
    ''' This runs on the watcher's thread, not the UI thread. Any error is ignored. When the device
    ''' arrives or leaves, the program restarts so the new process begins with fresh device state.
    ''' </summary>
    Public Sub USBEvent(ByVal sender As Object, ByVal e As System.Management.EventArrivedEventArgs)

        Dim strDeviceName As String = ""

        Try
            If e.NewEvent.ClassPath.ClassName = "__InstanceCreationEvent" Then

                Dim DevicePath As String = ""
                DevicePath = DevicePath & e.NewEvent.Properties("TargetInstance").Value.Properties("Antecedent").Value.ToString & vbCrLf
                DevicePath = DevicePath & e.NewEvent.Properties("TargetInstance").Value.Properties("Dependent").Value.ToString & vbCrLf

                ' The name is the text after the last backslash, which comes from the Dependent
                ' line. That text still ends with vbCrLf, so only Contains is used to match it.
                strDeviceName = DevicePath.Substring(DevicePath.LastIndexOf("\") + 1)

                If strDeviceName.ToLower.Contains("imagesafe001") Then
                    ExcellaFunctions.MTMICRCloseDevice(ExcellaDeviceName)
                    bUsbInserted = True
                    bDeviceOpened = False ' Excella
                    Application.Restart()
                End If

            ElseIf e.NewEvent.ClassPath.ClassName = "__InstanceDeletionEvent" Then


                Dim DevicePath As String = ""
                DevicePath = DevicePath & e.NewEvent.Properties("TargetInstance").Value.Properties("Antecedent").Value.ToString & vbCrLf
                DevicePath = DevicePath & e.NewEvent.Properties("TargetInstance").Value.Properties("Dependent").Value.ToString & vbCrLf

                strDeviceName = DevicePath.Substring(DevicePath.LastIndexOf("\") + 1)

                If strDeviceName.ToLower.Contains("imagesafe001") Then
                    bDeviceOpened = False
                    bUsbInserted = False
                    ExcellaFunctions.MTMICRCloseDevice(ExcellaDeviceName)
                    ExcellaDeviceName = ""
                    m_blnEnableStatus = True
                    LogStatus("Device Disconnected")
                    m_blnEnableStatus = False
                    Application.Restart()
                End If

            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Types the card data as keystrokes, framed by optional STX, ETX and CR characters. It reads
    ''' the m_ fields set by GetProcessedMSRScanData.
    ''' </summary>
    Private Sub SendScannedMSRDataToKeyboard(ByVal strTrack1 As String, ByVal strTrack2 As String, ByVal strTrack3 As String)

        If clsGlobal.g_objMSR.IsReadCardNumOnly Then
            ' After the expiry date, fixed demo text is typed instead of the card number. The STX,
            ' ETX and CR framing still applies.
            If Today.Date >= clsGlobal.g_dtExpiredDate Then

                If clsGlobal.g_objMSR.IsAddSTX Then
                    SendKeys.Send(Chr(2))
                End If

                SendKeys.Send("Card Number - Demo")

            Else

                ' Escaping must come before the Replace calls. The "+" in "+6" is the SendKeys
                ' Shift modifier and would itself be braced if escaping ran afterwards. "+6" sends
                ' Shift+6, which types a caret on a US keyboard layout.
                m_strPanCardNum = EscapeSendKeysText(m_strPanCardNum)
                m_strPanCardNum = m_strPanCardNum.Replace("{^}", "+6")
                m_strPanCardNum = m_strPanCardNum.Replace("{%}", "+" & Chr(5))

                If clsGlobal.g_objMSR.IsAddSTX Then
                    SendKeys.Send(Chr(2))
                End If

                SendKeys.Send(m_strPanCardNum)
            End If

            If clsGlobal.g_objMSR.IsAddETX Then
                SendKeys.Send(Chr(3))
            End If
            If clsGlobal.g_objMSR.IsAddCR Then
                SendKeys.Send(Chr(13))
            End If
        Else
            If clsGlobal.g_objMSR.IsTrack1 Then

                If Today.Date >= clsGlobal.g_dtExpiredDate Then

                    If clsGlobal.g_objMSR.IsAddSTX Then
                        SendKeys.Send(Chr(2))
                    End If
                    SendKeys.Send("Track 1 - Demo")

                Else

                    ' Same order as for the card number: escape first, then turn the braced caret
                    ' and percent into Shift+digit keystrokes.
                    m_strTrack1 = EscapeSendKeysText(m_strTrack1)
                    m_strTrack1 = m_strTrack1.Replace("{^}", "+6")
                    m_strTrack1 = m_strTrack1.Replace("{%}", "+5")

                    If clsGlobal.g_objMSR.IsAddSTX Then
                        SendKeys.Send(Chr(2))
                    End If
                    SendKeys.Send(m_strTrack1)
                End If

                ' Without single-message mode, each enabled track gets its own ETX and CR. With
                ' it, they are sent once, after all tracks.
                If clsGlobal.g_objMSR.IsMsgSingle = False Then
                    If clsGlobal.g_objMSR.IsAddETX Then
                        SendKeys.Send(Chr(3))
                    End If
                    If clsGlobal.g_objMSR.IsAddCR Then
                        SendKeys.Send(Chr(13))
                    End If
                End If

            End If


            If clsGlobal.g_objMSR.IsTrack2 Then

                If Today.Date >= clsGlobal.g_dtExpiredDate Then

                    ' In single-message mode, this track gets no STX of its own.
                    If clsGlobal.g_objMSR.IsAddSTX And clsGlobal.g_objMSR.IsMsgSingle = False Then
                        SendKeys.Send(Chr(2))
                    End If
                    SendKeys.Send("Track 2 - Demo")
                Else

                    m_strTrack2 = EscapeSendKeysText(m_strTrack2)
                    m_strTrack2 = m_strTrack2.Replace("{^}", "+6")
                    m_strTrack2 = m_strTrack2.Replace("{%}", "+5")

                    If clsGlobal.g_objMSR.IsAddSTX And clsGlobal.g_objMSR.IsMsgSingle = False Then
                        SendKeys.Send(Chr(2))
                    End If

                    SendKeys.Send(m_strTrack2)
                End If

                If clsGlobal.g_objMSR.IsMsgSingle = False Then
                    If clsGlobal.g_objMSR.IsAddETX Then
                        SendKeys.Send(Chr(3))
                    End If
                    If clsGlobal.g_objMSR.IsAddCR Then
                        SendKeys.Send(Chr(13))
                    End If
                End If

            End If


            If clsGlobal.g_objMSR.IsTrack3 Then

                If Today.Date >= clsGlobal.g_dtExpiredDate Then

                    If clsGlobal.g_objMSR.IsAddSTX And clsGlobal.g_objMSR.IsMsgSingle = False Then
                        SendKeys.Send(Chr(2))
                    End If
                    SendKeys.Send("Track 3 - Demo")
                Else

                    m_strTrack3 = EscapeSendKeysText(m_strTrack3)
                    m_strTrack3 = m_strTrack3.Replace("{^}", "+6")
                    m_strTrack3 = m_strTrack3.Replace("{%}", "+5")

                    If clsGlobal.g_objMSR.IsAddSTX And clsGlobal.g_objMSR.IsMsgSingle = False Then
                        SendKeys.Send(Chr(2))
                    End If

                    SendKeys.Send(m_strTrack3)
                End If

                If clsGlobal.g_objMSR.IsMsgSingle = False Then
                    If clsGlobal.g_objMSR.IsAddETX Then
                        SendKeys.Send(Chr(3))
                    End If
                    If clsGlobal.g_objMSR.IsAddCR Then
                        SendKeys.Send(Chr(13))
                    End If
                End If

            End If


            ' Closes the single message after the last enabled track.
            If clsGlobal.g_objMSR.IsMsgSingle Then
                If clsGlobal.g_objMSR.IsAddETX Then
                    SendKeys.Send(Chr(3))
                End If
                If clsGlobal.g_objMSR.IsAddCR Then
                    SendKeys.Send(Chr(13))
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Types the cheque fields into the active window, following the token layout in
    ''' g_strFinalFormat. Any exception stops the output and is logged. Keystrokes already queued
    ''' are still delivered.
    ''' </summary>
    Private Sub SendScannedCheckDataToKeyboard(ByVal strChqNo As String, ByVal strBsb1 As String, ByVal strBsb2 As String, ByVal strAccNo As String)
        Dim arrFormats() As String

        Dim objItem As clsField
        Dim arrSplits() As String
        Dim arrFormatSplits() As String

        Dim strFormatsBetweenSplits As String

        Try
            ' When there are no field configs, only "everything" and numeric character-code tokens
            ' are understood. Any other token fails CInt, gets logged, and ends the output.
            If clsGlobal.g_arrFieldFormats.Count = 0 Then

                If clsGlobal.g_strFinalFormat.Length > 0 Then

                    ' Splitting "<everything><13,10>" on ">" gives "<everything", "<13,10" and a
                    ' trailing empty element. The loop stops at Length - 2 to skip that element,
                    ' and Substring(1) drops each leading "<".
                    arrFormatSplits = clsGlobal.g_strFinalFormat.Split(">"c)

                    If arrFormatSplits IsNot Nothing Then

                        If arrFormatSplits.Length > 1 Then

                            For intSplitsLoop As Integer = 0 To arrFormatSplits.Length - 2

                                arrFormatSplits(intSplitsLoop) = arrFormatSplits(intSplitsLoop).Substring(1)

                                If arrFormatSplits(intSplitsLoop).ToLower.Contains("everything") Then

                                    If Today.Date >= clsGlobal.g_dtExpiredDate Then

                                        SendKeys.Send("Everything in MICR line Demo")
                                    Else
                                        SendKeys.Send(EscapeSendKeysText(m_strRawData))
                                    End If

                                ElseIf arrFormatSplits(intSplitsLoop).Equals("13,10") Then
                                    ' The "13,10" token is sent as two separate keystrokes, CR and
                                    ' then LF.
                                    SendKeys.Send(Chr(13))
                                    SendKeys.Send(Chr(10))

                                Else
                                    SendKeys.Send(Chr(CInt(arrFormatSplits(intSplitsLoop))))

                                End If

                            Next

                        End If

                    End If

                End If

                Exit Sub
            Else

                If clsGlobal.g_strFinalFormat.Length > 0 Then

                    ' Spaces only separate token groups and are never typed themselves. A typed
                    ' space needs its own character-code token, such as "<32>".
                    arrFormats = clsGlobal.g_strFinalFormat.Split(" "c)

                    If arrFormats.Length > 0 Then

                        For intLoop As Integer = 0 To arrFormats.Length - 1

                            arrFormatSplits = arrFormats(intLoop).Split(">"c)

                            If arrFormatSplits IsNot Nothing Then

                                If arrFormatSplits.Length > 1 Then

                                    For intSplitsLoop As Integer = 0 To arrFormatSplits.Length - 2

                                        arrFormatSplits(intSplitsLoop) = arrFormatSplits(intSplitsLoop).Substring(1)

                                        If arrFormatSplits(intSplitsLoop).ToLower.Equals("cheqno") Then

                                            ' Every field config is scanned. A field is typed once
                                            ' per config entry with the matching name, and not at
                                            ' all if no entry matches.
                                            For Each item As Object In clsGlobal.g_arrFieldFormats

                                                objItem = CType(item, clsField)


                                                If objItem.Name.ToLower.Equals("<cheqno>") Then
                                                    If objItem.IsSplit = True Then
                                                        ' The field is split on the delimiter's character
                                                        ' code. For example, "123-456" with SplitDelimeter
                                                        ' 45 and FormatsBetweenSplits "<9>" types "123",
                                                        ' then a tab, then "456".
                                                        arrSplits = m_strCheqNo.Split(Chr(objItem.SplitDelimeter).ToString)

                                                        If arrSplits IsNot Nothing Then
                                                            If arrSplits.Length > 0 Then

                                                                ' Spaces are removed so the between-split codes
                                                                ' split cleanly on ">" below.
                                                                strFormatsBetweenSplits = objItem.FormatsBetweenSplits.Replace(" ", "")

                                                                For intSplitLoop As Integer = 0 To arrSplits.Length - 1

                                                                    ' After the expiry date, numbered placeholder text
                                                                    ' is typed in place of each part. The layout,
                                                                    ' including the between-split codes, keeps its
                                                                    ' shape.
                                                                    If Today.Date >= clsGlobal.g_dtExpiredDate Then

                                                                        SendKeys.Send("CHEQNOSplit" + (intSplitLoop + 1).ToString + "Demo")

                                                                    Else
                                                                        SendKeys.Send(EscapeSendKeysText(arrSplits(intSplitLoop)))
                                                                    End If

                                                                    ' Between-split codes go only between parts, never
                                                                    ' after the last part.
                                                                    If intSplitLoop <> arrSplits.Length - 1 Then

                                                                        Dim arrSplitsDelim() As String

                                                                        arrSplitsDelim = strFormatsBetweenSplits.Split(">"c)

                                                                        If arrSplitsDelim.Length > 1 Then
                                                                            For delimsCount As Integer = 0 To arrSplitsDelim.Length - 2

                                                                                ' Option Strict Off lets the code text convert to a
                                                                                ' number for Chr.
                                                                                SendKeys.Send(Chr(arrSplitsDelim(delimsCount).Substring(1)))
                                                                            Next
                                                                        End If

                                                                    End If


                                                                Next

                                                            End If

                                                        End If

                                                    Else
                                                        If Today.Date >= clsGlobal.g_dtExpiredDate Then

                                                            SendKeys.Send("CHEQNODemo")

                                                        Else
                                                            SendKeys.Send(EscapeSendKeysText(m_strCheqNo))

                                                        End If

                                                    End If
                                                End If

                                            Next


                                        ElseIf arrFormatSplits(intSplitsLoop).ToLower.Equals("bsb") Then

                                            For Each item As Object In clsGlobal.g_arrFieldFormats

                                                objItem = CType(item, clsField)

                                                If objItem.Name.ToLower.Equals("<bsb>") Then
                                                    If objItem.IsSplit = True Then
                                                        arrSplits = m_strBSB.Split(Chr(objItem.SplitDelimeter).ToString)

                                                        If arrSplits IsNot Nothing Then
                                                            If arrSplits.Length > 0 Then

                                                                strFormatsBetweenSplits = objItem.FormatsBetweenSplits.Replace(" ", "")

                                                                For intSplitLoop As Integer = 0 To arrSplits.Length - 1

                                                                    If Today.Date >= clsGlobal.g_dtExpiredDate Then

                                                                        SendKeys.Send("BSBSplit" + (intSplitLoop + 1).ToString + "Demo")

                                                                    Else
                                                                        SendKeys.Send(EscapeSendKeysText(arrSplits(intSplitLoop)))
                                                                    End If

                                                                    If intSplitLoop <> arrSplits.Length - 1 Then

                                                                        Dim arrSplitsDelim() As String

                                                                        arrSplitsDelim = strFormatsBetweenSplits.Split(">"c)

                                                                        If arrSplitsDelim.Length > 1 Then
                                                                            For delimsCount As Integer = 0 To arrSplitsDelim.Length - 2

                                                                                SendKeys.Send(Chr(arrSplitsDelim(delimsCount).Substring(1)))
                                                                            Next
                                                                        End If

                                                                    End If


                                                                Next

                                                            End If

                                                        End If
                                                    Else
                                                        If Today.Date >= clsGlobal.g_dtExpiredDate Then

                                                            SendKeys.Send("BSBDemo")

                                                        Else
                                                            SendKeys.Send(EscapeSendKeysText(m_strBSB))

                                                        End If

                                                    End If
                                                End If

                                            Next


                                        ElseIf arrFormatSplits(intSplitsLoop).ToLower.Equals("accno") Then

                                            For Each item As Object In clsGlobal.g_arrFieldFormats

                                                objItem = CType(item, clsField)

                                                If objItem.Name.ToLower.Equals("<accno>") Then
                                                    If objItem.IsSplit = True Then
                                                        arrSplits = m_strAccNo.Split(Chr(objItem.SplitDelimeter).ToString)

                                                        If arrSplits IsNot Nothing Then
                                                            If arrSplits.Length > 0 Then

                                                                strFormatsBetweenSplits = objItem.FormatsBetweenSplits.Replace(" ", "")

                                                                For intSplitLoop As Integer = 0 To arrSplits.Length - 1

                                                                    If Today.Date >= clsGlobal.g_dtExpiredDate Then

                                                                        SendKeys.Send("ACCNOSplit" + (intSplitLoop + 1).ToString + "Demo")

                                                                    Else
                                                                        SendKeys.Send(EscapeSendKeysText(arrSplits(intSplitLoop)))
                                                                    End If

                                                                    If intSplitLoop <> arrSplits.Length - 1 Then

                                                                        Dim arrSplitsDelim() As String

                                                                        arrSplitsDelim = strFormatsBetweenSplits.Split(">"c)

                                                                        If arrSplitsDelim.Length > 1 Then
                                                                            For delimsCount As Integer = 0 To arrSplitsDelim.Length - 2

                                                                                SendKeys.Send(Chr(arrSplitsDelim(delimsCount).Substring(1)))
                                                                            Next
                                                                        End If

                                                                    End If

                                                                Next

                                                            End If

                                                        End If
                                                    Else
                                                        If Today.Date >= clsGlobal.g_dtExpiredDate Then

                                                            SendKeys.Send("ACCNODemo")

                                                        Else
                                                            SendKeys.Send(EscapeSendKeysText(m_strAccNo))
                                                        End If

                                                    End If
                                                End If

                                            Next


                                        ElseIf arrFormatSplits(intSplitsLoop).Equals("13,10") Then
                                            SendKeys.Send(Chr(13))
                                            SendKeys.Send(Chr(10))

                                        Else
                                            ' Any other token is read as a decimal character code,
                                            ' so "<9>" types a tab. A token that is not a number
                                            ' throws and ends the output through the Catch.
                                            SendKeys.Send(Chr(CInt(arrFormatSplits(intSplitsLoop))))

                                        End If


                                    Next

                                End If


                            End If
                        Next

                    End If

                End If

            End If

        Catch ex As Exception
            clsGeneral.WriteToLogFile("SendScannedDataToKeyboard", ex.Message)
        End Try

    End Sub

    'Excella
    Private Function GetMSRData() As Boolean

        Dim bRet As Boolean = False

        Dim InfoLen As Integer
        Dim InfoString As String
        Dim SettingString As String
        Dim SettingLen As Integer
        Dim ReturnString As String = ""
        Dim ReturnLen As Integer
        Dim ExcellaRV As Integer

        Dim strTrack1 As String = ""
        Dim strTrack2 As String = ""
        Dim strTrack3 As String = ""

        Try

            'MICR Device

            'Buffer for the returned values
            ReturnString = New String(CChar(vbNullChar), 2 ^ 12)

            'Create the setting parameters to send as an XML string
            SettingLen = 2 ^ 12
            SettingString = New String(CChar(vbNullChar), SettingLen)

            ' Each SetValue adds one setting to the XML held in SettingString. SettingLen is the
            ' 4096-character size of that buffer.
            ExcellaRV = ExcellaFunctions.MTMICRSetValue(SettingString, "Application", "Transfer", "HTTP", SettingLen)
            ExcellaRV = ExcellaFunctions.MTMICRSetValue(SettingString, "Application", "DocUnits", "ENGLISH", SettingLen)
            ' The process call below blocks until a card is swiped or this timeout ends, and the
            ' tick waits for that whole time.
            ExcellaRV = ExcellaFunctions.MTMICRSetValue(SettingString, "ProcessOptions", "DocFeedTimeout", clsGlobal.g_strMSRReadingTimeout, SettingLen)
            ExcellaRV = ExcellaFunctions.MTMICRSetValue(SettingString, "ProcessOptions", "DocFeed", "MSR", SettingLen)

            'Ready for a RESULT
            InfoLen = 2 ^ 12
            InfoString = New String(CChar(vbNullChar), InfoLen)

            ExcellaRV = ExcellaFunctions.MTMICRProcessCheck(ExcellaDeviceName, SettingString, InfoString, InfoLen)

            If ExcellaRV = 0 Then

                ReturnLen = 2 ^ 12

                ExcellaRV = ExcellaFunctions.MTMICRGetValue(InfoString, "CommandStatus", "ReturnCode", ReturnString, ReturnLen)

                If Val(ReturnString) = 0 Then

                    bRet = True

                    ' The buffer is refilled with nulls before each track so a shorter track does
                    ' not keep the tail of the previous one. The padding is stripped during
                    ' processing.
                    ReturnString = New String(CChar(vbNullChar), 2 ^ 12)

                    ExcellaRV = ExcellaFunctions.MTMICRGetValue(InfoString, "MSRInfo", "TrackData1", ReturnString, ReturnLen)

                    strTrack1 = ReturnString

                    ReturnString = New String(CChar(vbNullChar), 2 ^ 12)

                    ExcellaRV = ExcellaFunctions.MTMICRGetValue(InfoString, "MSRInfo", "TrackData2", ReturnString, ReturnLen)

                    strTrack2 = ReturnString

                    ReturnString = New String(CChar(vbNullChar), 2 ^ 12)

                    ExcellaRV = ExcellaFunctions.MTMICRGetValue(InfoString, "MSRInfo", "TrackData3", ReturnString, ReturnLen)

                    strTrack3 = ReturnString

                    If GetProcessedMSRScanData(strTrack1, strTrack2, strTrack3) = True Then

                        SendScannedMSRDataToKeyboard(m_strTrack1, m_strTrack2, m_strTrack3)

                    End If

                End If
            End If


        Catch ex As Exception
            clsGeneral.WriteToLogFile("GetMSRData", ex.Message)
            clsGeneral.WriteToLogFile("GetMSRData", ex.StackTrace)
        End Try

        Return bRet


    End Function

    ''' <summary>
    ''' Reads one cheque: first the MICR line, which is typed out, then the front and back images,
    ''' which are saved as files. It returns True only when the MICR line was parsed.
    ''' </summary>
    Private Function GetCheckData() As Boolean

        Dim bRet As Boolean = False

        Dim InfoString As String
        Dim SettingString As String
        Dim SettingLen As Integer
        Dim ReturnString As String = ""
        Dim ReturnLen As Integer
        Dim ExcellaRV As Integer

        Dim ImageData As String

        Dim ImageSize As Integer

        Dim strImageFileName As String = ""

        Dim fileno As Integer

        Try

            'MICR Device

            'Buffer for the returned values
            ReturnString = New String(CChar(vbNullChar), 2 ^ 12)

            'Create the setting parameters to send as an XML string
            SettingLen = 2 ^ 12
            SettingString = New String(CChar(vbNullChar), SettingLen)

            ExcellaRV = ExcellaFunctions.MTMICRSetValue(SettingString, "Application", "Transfer", "HTTP", SettingLen)
            ExcellaRV = ExcellaFunctions.MTMICRSetValue(SettingString, "Application", "DocUnits", "ENGLISH", SettingLen)
            ExcellaRV = ExcellaFunctions.MTMICRSetValue(SettingString, "ProcessOptions", "DocFeedTimeout", clsGlobal.g_strCheckReadingTimeout, SettingLen)
            ExcellaRV = ExcellaFunctions.MTMICRSetValue(SettingString, "ProcessOptions", "DocFeed", "MANUAL", SettingLen)

            ' Two images are requested. Index 1 is the front and index 2 is the back, as the
            ' ImageSide settings define.
            ExcellaRV = ExcellaFunctions.MTMICRSetValue(SettingString, "ImageOptions", "Number", "2", SettingLen)
            ExcellaRV = ExcellaFunctions.MTMICRSetIndexValue(SettingString, "ImageOptions", "ImageSide", 1, "FRONT", SettingLen)
            ExcellaRV = ExcellaFunctions.MTMICRSetIndexValue(SettingString, "ImageOptions", "ImageColor", 1, "GRAY8", SettingLen)
            ExcellaRV = ExcellaFunctions.MTMICRSetIndexValue(SettingString, "ImageOptions", "Resolution", 2, "100x100", SettingLen)
            ExcellaRV = ExcellaFunctions.MTMICRSetIndexValue(SettingString, "ImageOptions", "Compression", 2, "JPEG", SettingLen)
            ExcellaRV = ExcellaFunctions.MTMICRSetIndexValue(SettingString, "ImageOptions", "FileType", 2, "JPG", SettingLen)

            ExcellaRV = ExcellaFunctions.MTMICRSetIndexValue(SettingString, "ImageOptions", "ImageSide", 2, "BACK", SettingLen)
            ExcellaRV = ExcellaFunctions.MTMICRSetIndexValue(SettingString, "ImageOptions", "ImageColor", 2, "GRAY8", SettingLen)
            ExcellaRV = ExcellaFunctions.MTMICRSetIndexValue(SettingString, "ImageOptions", "Resolution", 1, "100x100", SettingLen)
            ExcellaRV = ExcellaFunctions.MTMICRSetIndexValue(SettingString, "ImageOptions", "Compression", 1, "JPEG", SettingLen)
            ExcellaRV = ExcellaFunctions.MTMICRSetIndexValue(SettingString, "ImageOptions", "FileType", 1, "JPG", SettingLen)

            ExcellaRV = ExcellaFunctions.MTMICRSetValue(SettingString, "ProcessOptions", "ReadMICR", "ALL", SettingLen)


            'Ready for a RESULT
            Dim InfoLen As Integer = 2 ^ 12
            InfoString = New String(CChar(vbNullChar), InfoLen)

            ExcellaRV = ExcellaFunctions.MTMICRProcessCheck(ExcellaDeviceName, SettingString, InfoString, InfoLen)

            If ExcellaRV = 0 Then

                ReturnLen = 2 ^ 12

                ExcellaRV = ExcellaFunctions.MTMICRGetValue(InfoString, "CommandStatus", "ReturnCode", ReturnString, ReturnLen)

                If Val(ReturnString) = 0 Then

                    ReturnString = New String(CChar(vbNullChar), ReturnLen)


                    ExcellaRV = ExcellaFunctions.MTMICRGetValue(InfoString, "DocInfo", "MICRRaw", ReturnString, ReturnLen)

                    If GetProcessedCheckScanData(ReturnString) = True Then
                        bRet = True
                        SendScannedCheckDataToKeyboard(m_strCheqNo.TrimEnd(), m_strBSB.TrimEnd(), m_strBSB.TrimEnd(), m_strAccNo.TrimEnd)

                        ' Flush processes pending messages so the typed data reaches the target
                        ' window before the slower image retrieval below.
                        SendKeys.Flush()

                    End If

                    ReturnLen = 2 ^ 12
                    ReturnString = New String(CChar(vbNullChar), ReturnLen)

                    ExcellaRV = ExcellaFunctions.MTMICRGetIndexValue(InfoString, "ImageInfo", "ImageSize", 1, ReturnString, ReturnLen)

                    If ExcellaRV = 0 Then

                        If ReturnString Then

                            ImageSize = Val(ReturnString)

                            ' The buffer is sized to the reported image size before MTMICRGetImage
                            ' fills it.
                            ImageData = New String(CChar(vbNullChar), ImageSize)

                            ReturnLen = 2 ^ 12
                            ExcellaRV = ExcellaFunctions.MTMICRGetIndexValue(InfoString, "ImageInfo", "ImageURL", 1, ReturnString, ReturnLen)

                            ExcellaRV = ExcellaFunctions.MTMICRGetImage(ExcellaDeviceName, ReturnString, ImageData, ImageSize)

                            If ExcellaRV = 0 Then

                                ' The file name is built from the field values after formatting,
                                ' not from the raw MICR line.
                                strImageFileName = clsGlobal.g_strImageFileName & "_" & m_strCheqNo & "_" & m_strBSB & "_" & m_strAccNo

                                Dim chars As Char() = Path.GetInvalidFileNameChars()

                                ' Invalid file-name characters become spaces before the folder is
                                ' prepended, so the backslash separator is left intact.
                                For Each c As Char In chars
                                    If strImageFileName.Contains(c) Then
                                        strImageFileName = strImageFileName.Replace(c, " ")
                                    End If
                                Next

                                strImageFileName = clsGlobal.g_strImagePath & "\" & strImageFileName

                                ' Date and time are appended only when the display template
                                ' contains the matching token. The date uses ddMMyy.
                                If clsGlobal.g_strImageFileNameForDisplay.Contains("[Date") Then ' strFileDate
                                    strImageFileName = strImageFileName & "_" + Now.ToString("ddMMyy")
                                End If

                                If clsGlobal.g_strImageFileNameForDisplay.Contains("[Time") Then ' strFileTime
                                    strImageFileName = strImageFileName & "_" + Now.ToString("hhmmss")
                                End If


                                strImageFileName = strImageFileName & "_FRONT.jpg"


                                ' FreeFile returns a file number that is not currently in use.
                                fileno = FreeFile()

                                FileOpen(fileno, strImageFileName, OpenMode.Binary)

                                FilePut(fileno, ImageData)
                                FileClose(fileno)

                                ' The logged path has its spaces removed, so it can differ from
                                ' the name on disk when characters were replaced above.
                                LogStatus("Saved Image Successfully: " & strImageFileName.Replace(" ", ""))

                            End If

                        End If

                    End If


                    ExcellaRV = ExcellaFunctions.MTMICRGetIndexValue(InfoString, "ImageInfo", "ImageSize", 2, ReturnString, ReturnLen)

                    If ExcellaRV = 0 Then

                        ImageSize = Val(ReturnString)

                        ImageData = New String(CChar(vbNullChar), ImageSize)

                        ReturnLen = 2 ^ 12
                        ExcellaRV = ExcellaFunctions.MTMICRGetIndexValue(InfoString, "ImageInfo", "ImageURL", 2, ReturnString, ReturnLen)

                        ExcellaRV = ExcellaFunctions.MTMICRGetImage(ExcellaDeviceName, ReturnString, ImageData, ImageSize)

                        If ExcellaRV = 0 Then

                            strImageFileName = clsGlobal.g_strImageFileName & "_" & m_strCheqNo & "_" & m_strBSB & "_" & m_strAccNo

                            Dim chars As Char() = Path.GetInvalidFileNameChars()

                            For Each c As Char In chars
                                If strImageFileName.Contains(c) Then
                                    strImageFileName = strImageFileName.Replace(c, " ")
                                End If
                            Next

                            strImageFileName = clsGlobal.g_strImagePath & "\" & strImageFileName

                            If clsGlobal.g_strImageFileNameForDisplay.Contains("[Date") Then ' strFileDate
                                strImageFileName = strImageFileName & "_" + Now.ToString("ddMMyy")
                            End If

                            If clsGlobal.g_strImageFileNameForDisplay.Contains("[Time") Then ' strFileTime
                                strImageFileName = strImageFileName & "_" + Now.ToString("hhmmss")
                            End If

                            strImageFileName = strImageFileName & "_BACK.jpg"


                            fileno = FreeFile()

                            FileOpen(fileno, strImageFileName, OpenMode.Binary)

                            FilePut(fileno, ImageData)

                            FileClose(fileno)

                            LogStatus("Saved Image Successfully: " & strImageFileName.Replace(" ", ""))

                        End If

                    End If

                Else
                    ReturnLen = 2 ^ 10
                    ExcellaRV = ExcellaFunctions.MTMICRGetValue(InfoString, "CommandStatus", "ReturnCode", ReturnString, ReturnLen)

                End If
            End If

        Catch ex As Exception
            clsGeneral.WriteToLogFile("GetScanData", ex.Message)
            clsGeneral.WriteToLogFile("GetScanData", ex.StackTrace)
        End Try

        Return bRet

    End Function

    Private Function GetProcessedCheckScanData(ByVal strRawData As String) As Boolean

        Dim objItem As clsField

        Dim strRawDataLower As String = ""
        Dim intCheqNoEnd As Integer = 0
        Dim intBSBEnd As Integer = 0
        Dim intTextLength As Integer = 0
        Dim bRet As Boolean = False

        Try

            ' The result buffer was filled with null characters before the call, so the unused
            ' tail is stripped here. m_strRawData keeps the whole line for the "everything" format
            ' token.
            strRawData = strRawData.Replace(Chr(0), "")

            m_strRawData = strRawData

            strRawDataLower = strRawData.ToLower

            ' The cheque number ends at the first "u" after position 0, and a space just before it
            ' is kept. For "001234u 062000t 12345678u" the "u" is at index 6, so the cheque number
            ' is "001234u". The field steps below, such as IsRemoveChars, are what strip such
            ' marker letters.
            For i As Integer = 0 To strRawDataLower.Length - 1

                If strRawDataLower(i) = "u"c Then

                    If i > 0 Then

                        If strRawDataLower(i - 1) = " "c Then

                            intCheqNoEnd = i - 1

                        Else
                            intCheqNoEnd = i

                        End If

                        Exit For


                    End If

                End If

            Next

            m_strCheqNo = strRawData.Substring(0, intCheqNoEnd + 1)

            ' The "t" search starts at the cheque number's end, so a "t" inside the cheque number
            ' part is never taken as the BSB end.
            For i As Integer = intCheqNoEnd To strRawDataLower.Length - 1

                If strRawDataLower(i) = "t"c Then

                    If i > 0 Then

                        If strRawDataLower(i - 1) = " "c Then

                            intBSBEnd = i - 1

                        Else
                            intBSBEnd = i

                        End If

                        Exit For

                    End If

                End If

            Next

            ' One separating space after each part is skipped. For the example above, the BSB is
            ' "062000t" and the account number is "12345678u".
            If strRawDataLower(intCheqNoEnd + 1) = " "c Then
                m_strBSB = strRawData.Substring(intCheqNoEnd + 2, intBSBEnd - intCheqNoEnd - 1)
            Else
                m_strBSB = strRawData.Substring(intCheqNoEnd + 1, intBSBEnd - intCheqNoEnd)
            End If


            If strRawDataLower(intBSBEnd + 1) = " "c Then
                m_strAccNo = strRawData.Substring(intBSBEnd + 2)
            Else
                m_strAccNo = strRawData.Substring(intBSBEnd + 1)
            End If


            ' Each config entry whose name matches is applied in turn. Two "<cheqno>" entries
            ' would transform the cheque number twice.
            For Each item As Object In clsGlobal.g_arrFieldFormats

                objItem = CType(item, clsField)

                If objItem.Name.ToLower.Equals("<cheqno>") Then

                    ' An empty field skips every step, including fill, so it stays empty.
                    If m_strCheqNo.Length > 0 Then

                        ' A MaxLength of 999 means no limit. Truncation happens before dashes,
                        ' spaces and letters are removed, so those still count toward the limit.
                        ' For example, "001234u" with MaxLength 6 gives "001234".
                        If objItem.MaxLength <> 999 Then

                            If m_strCheqNo.Length > objItem.MaxLength Then
                                m_strCheqNo = m_strCheqNo.Substring(0, objItem.MaxLength)
                            End If

                        End If

                        If objItem.IsRemoveDashes Then

                            m_strCheqNo = m_strCheqNo.Replace("-", "")
                        End If

                        If objItem.IsRemoveSpaces Then

                            m_strCheqNo = m_strCheqNo.Replace(" ", "")
                        End If

                        If objItem.IsRemoveChars Then
                            intTextLength = 0

                            ' For Each walks the original string while Remove works on the new,
                            ' shorter copy. After each removal the index steps back so it stays on
                            ' the same character. For "12A3", the "A" is removed at index 2, the
                            ' index stays 2, and "3" is then checked at index 2.
                            For Each Character As Char In m_strCheqNo

                                If Char.IsLetter(Character) Then

                                    m_strCheqNo = m_strCheqNo.Remove(intTextLength, 1)

                                    intTextLength = intTextLength - 1

                                End If

                                intTextLength = intTextLength + 1

                            Next

                        End If

                        ' This runs after letters and spaces are gone, so zeros that sat behind a
                        ' removed marker are trimmed too.
                        If objItem.IsRemoveLeadingZeros Then
                            m_strCheqNo = m_strCheqNo.TrimStart("0"c)
                        End If

                        If objItem.IsFill Then

                            Dim strFiller As String = ""

                            ' FillLength copies of FillChar are always added, whatever the current
                            ' length. This is not padding to a width. With FillChar 48, FillLength
                            ' 3 and direction left, "1234" becomes "0001234". With direction both,
                            ' three are added on each side.
                            For fillcount As Integer = 0 To objItem.FillLength - 1
                                strFiller = strFiller & Chr(objItem.FillChar)
                            Next

                            If objItem.FillDirection = fillDirection.left Then
                                m_strCheqNo = strFiller & m_strCheqNo

                            ElseIf objItem.FillDirection = fillDirection.right Then
                                m_strCheqNo = m_strCheqNo & strFiller

                            ElseIf objItem.FillDirection = fillDirection.both Then
                                m_strCheqNo = strFiller & m_strCheqNo & strFiller

                            End If

                        End If

                        ' Replace runs last, so it also changes characters that were added by the
                        ' fill.
                        If objItem.IsReplace Then
                            m_strCheqNo = m_strCheqNo.Replace(Chr(objItem.OldChar), Chr(objItem.NewChar))
                        End If

                    End If

                ElseIf objItem.Name.ToLower.Equals("<bsb>") Then

                    If m_strBSB.Length > 0 Then

                        If objItem.MaxLength <> 999 Then

                            If m_strBSB.Length > objItem.MaxLength Then
                                m_strBSB = m_strBSB.Substring(0, objItem.MaxLength)
                            End If

                        End If

                        If objItem.IsRemoveDashes Then

                            m_strBSB = m_strBSB.Replace("-", "")
                        End If

                        If objItem.IsRemoveSpaces Then

                            m_strBSB = m_strBSB.Replace(" ", "")
                        End If

                        If objItem.IsRemoveChars Then
                            intTextLength = 0

                            For Each Character As Char In m_strBSB

                                If Char.IsLetter(Character) Then

                                    m_strBSB = m_strBSB.Remove(intTextLength, 1)

                                    intTextLength = intTextLength - 1

                                End If

                                intTextLength = intTextLength + 1

                            Next

                        End If

                        If objItem.IsRemoveLeadingZeros Then
                            m_strBSB = m_strBSB.TrimStart("0"c)
                        End If

                        If objItem.IsFill Then

                            Dim strFiller As String = ""

                            For fillcount As Integer = 0 To objItem.FillLength - 1
                                strFiller = strFiller & Chr(objItem.FillChar)
                            Next

                            If objItem.FillDirection = fillDirection.left Then
                                m_strBSB = strFiller & m_strBSB

                            ElseIf objItem.FillDirection = fillDirection.right Then
                                m_strBSB = m_strBSB & strFiller

                            ElseIf objItem.FillDirection = fillDirection.both Then
                                m_strBSB = strFiller & m_strBSB & strFiller

                            End If

                        End If

                        If objItem.IsReplace Then
                            m_strBSB = m_strBSB.Replace(Chr(objItem.OldChar), Chr(objItem.NewChar))
                        End If

                    End If

                ElseIf objItem.Name.ToLower.Equals("<accno>") Then

                    If m_strAccNo.Length > 0 Then

                        If objItem.MaxLength <> 999 Then

                            If m_strAccNo.Length > objItem.MaxLength Then
                                m_strAccNo = m_strAccNo.Substring(0, objItem.MaxLength)
                            End If

                        End If

                        If objItem.IsRemoveDashes Then

                            m_strAccNo = m_strAccNo.Replace("-", "")
                        End If

                        If objItem.IsRemoveSpaces Then

                            m_strAccNo = m_strAccNo.Replace(" ", "")
                        End If

                        If objItem.IsRemoveChars Then
                            intTextLength = 0

                            For Each Character As Char In m_strAccNo

                                If Char.IsLetter(Character) Then

                                    m_strAccNo = m_strAccNo.Remove(intTextLength, 1)

                                    intTextLength = intTextLength - 1

                                End If

                                intTextLength = intTextLength + 1

                            Next

                        End If

                        If objItem.IsRemoveLeadingZeros Then
                            m_strAccNo = m_strAccNo.TrimStart("0"c)
                        End If

                        If objItem.IsFill Then

                            Dim strFiller As String = ""

                            For fillcount As Integer = 0 To objItem.FillLength - 1
                                strFiller = strFiller & Chr(objItem.FillChar)
                            Next

                            If objItem.FillDirection = fillDirection.left Then
                                m_strAccNo = strFiller & m_strAccNo

                            ElseIf objItem.FillDirection = fillDirection.right Then
                                m_strAccNo = m_strAccNo & strFiller

                            ElseIf objItem.FillDirection = fillDirection.both Then
                                m_strAccNo = strFiller & m_strAccNo & strFiller

                            End If

                        End If

                        If objItem.IsReplace Then
                            m_strAccNo = m_strAccNo.Replace(Chr(objItem.OldChar), Chr(objItem.NewChar))
                        End If

                    End If

                End If

            Next

            bRet = True

        Catch ex As Exception
            bRet = False
            clsGeneral.WriteToLogFile("GetProcessScanData", ex.Message)
        End Try

        Return bRet
    End Function

    Private Function GetProcessedMSRScanData(ByVal strTrack1 As String, strTrack2 As String, strTrack3 As String) As Boolean

        Dim bRet As Boolean = False
        Dim intIndex As Integer = -1
        Dim intTextLength As Integer = 0

        Try

            strTrack1 = strTrack1.Replace(Chr(0), "")
            strTrack2 = strTrack2.Replace(Chr(0), "")
            strTrack3 = strTrack3.Replace(Chr(0), "")

            ' In card-number mode, the number is the text before the first space of track 1, else
            ' of track 2 or 3, with only the digits kept. With no space in any, it is empty.
            If clsGlobal.g_objMSR.IsReadCardNumOnly Then

                m_strPanCardNum = ""
                intIndex = strTrack1.IndexOf(" "c)

                    If intIndex > -1 Then
                        strTrack1 = strTrack1.Substring(0, intIndex)

                        For Each Character As Char In strTrack1

                            If Not Char.IsDigit(Character) Then

                                strTrack1 = strTrack1.Remove(intTextLength, 1)

                                intTextLength = intTextLength - 1

                            End If

                            intTextLength = intTextLength + 1

                        Next

                        m_strPanCardNum = strTrack1
                    Else
                        'No readings for track 1

                        intIndex = strTrack2.IndexOf(" "c)

                        If intIndex > -1 Then

                            strTrack2 = strTrack2.Substring(0, intIndex)

                            For Each Character As Char In strTrack2

                                If Not Char.IsDigit(Character) Then

                                    strTrack2 = strTrack2.Remove(intTextLength, 1)

                                    intTextLength = intTextLength - 1

                                End If

                                intTextLength = intTextLength + 1

                            Next

                            m_strPanCardNum = strTrack2


                        Else
                            'No readings for track 2

                            intIndex = strTrack3.IndexOf(" "c)

                            If intIndex > -1 Then

                                strTrack3 = strTrack3.Substring(0, intIndex)

                                For Each Character As Char In strTrack3

                                    If Not Char.IsDigit(Character) Then

                                        strTrack3 = strTrack3.Remove(intTextLength, 1)

                                        intTextLength = intTextLength - 1

                                    End If

                                    intTextLength = intTextLength + 1

                                Next

                                m_strPanCardNum = strTrack3


                            End If

                        End If
                    End If


            Else

                ' These are cleared so a track that is not read does not carry over values from
                ' the previous card.
                m_strPanCardNum = ""

                m_strTrack1 = ""

                m_strTrack2 = ""

                m_strTrack3 = ""

                If clsGlobal.g_objMSR.IsRemoveBIN Then

                    ' Every "B" and "b" anywhere in each track is removed, not only a leading one.
                    strTrack1 = strTrack1.Replace("B", "") ' In case Track 3 only starts with B
                    strTrack2 = strTrack2.Replace("B", "")
                    strTrack3 = strTrack3.Replace("B", "")
                    strTrack1 = strTrack1.Replace("b", "") ' In case Track 3 only starts with B
                    strTrack2 = strTrack2.Replace("b", "")
                    strTrack3 = strTrack3.Replace("b", "")

                End If

                If clsGlobal.g_objMSR.IsRemoveLeadSen Then

                    intTextLength = 0

                    ' Non-digits are stripped from the start of the track until the first digit.
                    ' "B" and "b" are spared unless IsRemoveBIN is set. For example,
                    ' "%B1234^NAME^99?" with both options set becomes "1234^NAME^99", and the end
                    ' step below then has nothing left to strip.
                    For Each Character As Char In strTrack1

                        If Not Char.IsDigit(Character) Then
                            'String "b" has been given BIN value
                            If Character = "B"c Or Character = "b"c Then

                                'removeBIN is checked too
                                If clsGlobal.g_objMSR.IsRemoveBIN Then
                                    strTrack1 = strTrack1.Remove(intTextLength, 1)

                                    intTextLength = intTextLength - 1

                                End If
                            Else
                                strTrack1 = strTrack1.Remove(intTextLength, 1)

                                intTextLength = intTextLength - 1

                            End If

                        Else
                            Exit For
                        End If

                        intTextLength = intTextLength + 1

                    Next

                    intTextLength = 0
                    For Each Character As Char In strTrack2

                        If Not Char.IsDigit(Character) Then
                            'String "b" has been given BIN value
                            If Character = "B"c Or Character = "b"c Then

                                'removeBIN is checked too
                                If clsGlobal.g_objMSR.IsRemoveBIN Then
                                    strTrack2 = strTrack2.Remove(intTextLength, 1)

                                    intTextLength = intTextLength - 1

                                End If
                            Else
                                strTrack2 = strTrack2.Remove(intTextLength, 1)

                                intTextLength = intTextLength - 1

                            End If

                        Else
                            Exit For
                        End If

                        intTextLength = intTextLength + 1

                    Next

                    intTextLength = 0
                    For Each Character As Char In strTrack3

                        If Not Char.IsDigit(Character) Then
                            'String "b" has been given BIN value
                            If Character = "B"c Or Character = "b"c Then

                                'removeBIN is checked too
                                If clsGlobal.g_objMSR.IsRemoveBIN Then
                                    strTrack3 = strTrack3.Remove(intTextLength, 1)

                                    intTextLength = intTextLength - 1

                                End If
                            Else
                                strTrack3 = strTrack3.Remove(intTextLength, 1)

                                intTextLength = intTextLength - 1

                            End If

                        Else
                            Exit For
                        End If

                        intTextLength = intTextLength + 1

                    Next

                    ' Because this is nested inside IsRemoveLeadSen, end sentinels are stripped
                    ' only when lead sentinels are stripped too.
                    If clsGlobal.g_objMSR.IsRemoveEndSen Then

                        ' The walk goes backward from the end, so removing the current character
                        ' does not shift the ones still to be checked.
                        For intTextLength = strTrack1.Length - 1 To 0 Step -1

                            If Not Char.IsDigit(strTrack1(intTextLength)) Then
                                strTrack1 = strTrack1.Remove(intTextLength, 1)

                            Else
                                Exit For
                            End If

                        Next

                        For intTextLength = strTrack2.Length - 1 To 0 Step -1

                            If Not Char.IsDigit(strTrack2(intTextLength)) Then
                                strTrack2 = strTrack2.Remove(intTextLength, 1)

                            Else
                                Exit For
                            End If

                        Next

                        For intTextLength = strTrack3.Length - 1 To 0 Step -1

                            If Not Char.IsDigit(strTrack3(intTextLength)) Then
                                strTrack3 = strTrack3.Remove(intTextLength, 1)

                            Else
                                Exit For
                            End If
                        Next

                    End If

                End If

            End If

            ' The processed tracks are stored in both modes. In card-number mode, the track that
            ' gave the card number holds it, digits only.
            m_strTrack1 = strTrack1
            m_strTrack2 = strTrack2
            m_strTrack3 = strTrack3

            bRet = True

        Catch ex As Exception
            bRet = False
            clsGeneral.WriteToLogFile("GetProcessedMSRScanData", ex.Message)
        End Try

        Return bRet

    End Function

    Private Sub frmMain_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Closing the window ends the process instead of hiding it to the tray.
        Process.GetCurrentProcess.Kill()
    End Sub

    Public Sub mnuAbout_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAbout.Click
        If m_frmAbout IsNot Nothing Then
            m_frmAbout.Close()
            m_frmAbout = Nothing
        End If

        m_frmAbout = New frmAbout
        m_frmAbout.ShowDialog()

        ' ShowDialog blocks until the dialog closes. The pause is then restored to match the
        ' window state.
        If Me.WindowState = FormWindowState.Normal Then
            clsGlobal.g_blnPauseTimer = True
        Else
            clsGlobal.g_blnPauseTimer = False

        End If

    End Sub


    Public Sub mnuExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuExit.Click, mitTrayExit.Click

        clsGlobal.g_blnPauseTimer = True
        clsGlobal.g_blnIsBusy = True

        StopHandler()

        Process.GetCurrentProcess.Kill()

        clsGlobal.g_blnPauseTimer = False
        clsGlobal.g_blnIsBusy = False

    End Sub

    Private Sub NotifyIcon1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseDoubleClick
        ' Restoring to Normal raises the resize events, which pause reading while the window is
        ' shown.
        NotifyIcon1.Visible = False
        Me.WindowState = FormWindowState.Normal
        Me.ShowInTaskbar = True

    End Sub

    Public Sub AddUSBHandler()
        Dim scope As ManagementScope = New ManagementScope("root\CIMV2")
        scope.Options.EnablePrivileges = True

        Try
            Dim query As WqlEventQuery = New WqlEventQuery()
            ' __InstanceOperationEvent covers creation, deletion and modification events. USBEvent
            ' acts only on creation and deletion.
            query.EventClassName = "__InstanceOperationEvent"
            ' The one-second WITHIN interval means the system checks once per second, so events
            ' can arrive up to about a second late.
            query.WithinInterval = New System.TimeSpan(0, 0, 1)
            query.Condition = "TargetInstance ISA 'Win32_USBControllerdevice'"

            m_objUSBWatcher = New ManagementEventWatcher(scope, query)
            AddHandler m_objUSBWatcher.EventArrived, AddressOf Me.USBEvent
            m_objUSBWatcher.Start()
        Catch ex As Exception
            ' If setup fails, the message is shown and the program runs without hot-plug handling.
            MessageBox.Show(ex.Message)
            If m_objUSBWatcher IsNot Nothing Then
                m_objUSBWatcher.Stop()

            End If

        End Try
    End Sub

    Public Sub StopHandler()
        If m_objUSBWatcher IsNot Nothing Then
            m_objUSBWatcher.Stop()

        End If
    End Sub


    Private Sub frmMain_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        clsGlobal.g_blnIsBusy = False
        ' Application.Restart closes the forms before it starts the new process, so it is not ended here.
        If e.CloseReason = CloseReason.ApplicationExitCall Then Exit Sub

        ' Kill ends the process here, so closing the window always exits the program.
        Process.GetCurrentProcess.Kill()

        Me.Close()
    End Sub

    Private Sub mitConfig_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mitConfig.Click

        If m_frmSettings IsNot Nothing Then
            m_frmSettings.Close()
            m_frmSettings = Nothing
        End If

        m_frmSettings = New frmSettings
        m_frmSettings.ShowDialog()

        If Me.WindowState = FormWindowState.Normal Then
            clsGlobal.g_blnPauseTimer = True
        Else
            clsGlobal.g_blnPauseTimer = False

        End If

    End Sub

    Private Sub chkEnableStatus_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkEnableStatus.CheckedChanged

        If chkEnableStatus.Checked = True Then

            ' This flag mirrors the checkbox. It starts as True to match the checked state set in
            ' the designer.
            m_blnEnableStatus = True

        Else

            m_blnEnableStatus = False

        End If

    End Sub

    Private Sub mitShowAppPath_Click(sender As Object, e As System.EventArgs) Handles mitShowAppPath.Click, mitTrayAppPath.Click

        clsGlobal.g_blnPauseTimer = True
        clsGlobal.g_blnIsBusy = True

        ' InputBox displays the path so it can be selected and copied. The returned text is
        ' discarded.
        InputBox("Application Folder Path", "Show Application Path", clsGlobal.g_strApplicationPath)

        If Me.WindowState = FormWindowState.Normal Then
            clsGlobal.g_blnPauseTimer = True
        Else
            clsGlobal.g_blnPauseTimer = False
            clsGlobal.g_blnIsBusy = False

        End If

    End Sub

    Private Sub mitTrayOpenApp_Click(sender As Object, e As System.EventArgs) Handles mitTrayOpenApp.Click
        Me.StartPosition = Windows.Forms.FormStartPosition.CenterScreen
        ' Setting Normal here likewise pauses reading through the resize handlers.
        Me.WindowState = FormWindowState.Normal
    End Sub

    Private Sub mitTrayAbout_Click(sender As Object, e As System.EventArgs) Handles mitTrayAbout.Click

        If m_frmAbout IsNot Nothing Then
            m_frmAbout.Close()
            m_frmAbout = Nothing
        End If

        m_frmAbout = New frmAbout
        m_frmAbout.StartPosition = Windows.Forms.FormStartPosition.CenterScreen
        m_frmAbout.ShowDialog()

        If Me.WindowState = FormWindowState.Normal Then
            clsGlobal.g_blnPauseTimer = True
        Else
            clsGlobal.g_blnPauseTimer = False

        End If

    End Sub

    Private Sub mitTrayConfig_Click(sender As Object, e As System.EventArgs) Handles mitTrayConfig.Click

        If m_frmSettings IsNot Nothing Then
            m_frmSettings.Close()
            m_frmSettings = Nothing
        End If

        m_frmSettings = New frmSettings
        m_frmSettings.StartPosition = Windows.Forms.FormStartPosition.CenterScreen
        m_frmSettings.ShowDialog()

        If Me.WindowState = FormWindowState.Normal Then
            clsGlobal.g_blnPauseTimer = True
        Else
            clsGlobal.g_blnPauseTimer = False

        End If

    End Sub

    Private Sub SystemWideHotkeyComponent1_HotkeyPressed(sender As System.Object, e As System.EventArgs)

        MsgBox("Hello")

    End Sub

    Private Sub ctxmneSystemTrayIcon_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ctxmneSystemTrayIcon.Opening

        ' Reading is paused while the tray menu is open, so no keystrokes are typed into it.
        ' Closing the menu resumes reading.
        clsGlobal.g_blnPauseTimer = True

    End Sub

    Private Sub ctxmneSystemTrayIcon_Opened(sender As Object, e As System.EventArgs) Handles ctxmneSystemTrayIcon.Opened

        clsGlobal.g_blnPauseTimer = True
    End Sub

    Private Sub frmMain_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize

        ' A Normal window pauses reading, and any other state resumes it. The OnResize override
        ' then clears the busy flag that is set here.
        If Me.WindowState = FormWindowState.Normal Then
            clsGlobal.g_blnPauseTimer = True
        Else
            clsGlobal.g_blnPauseTimer = False
            clsGlobal.g_blnIsBusy = True

        End If

    End Sub

    Private Sub ctxmneSystemTrayIcon_Click(sender As Object, e As System.EventArgs) Handles ctxmneSystemTrayIcon.Click

        clsGlobal.g_blnPauseTimer = True

    End Sub


    Private Sub ctxmneSystemTrayIcon_Closing(sender As Object, e As System.Windows.Forms.ToolStripDropDownClosingEventArgs) Handles ctxmneSystemTrayIcon.Closing

        clsGlobal.g_blnPauseTimer = False

    End Sub

    Private Sub ctxmneSystemTrayIcon_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles ctxmneSystemTrayIcon.MouseDown

        clsGlobal.g_blnPauseTimer = True

    End Sub

    Private Sub ctxmneSystemTrayIcon_MouseHover(sender As Object, e As System.EventArgs) Handles ctxmneSystemTrayIcon.MouseHover

        clsGlobal.g_blnPauseTimer = True

    End Sub

    Private Sub ctxmneSystemTrayIcon_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles ctxmneSystemTrayIcon.MouseClick

        clsGlobal.g_blnPauseTimer = True

    End Sub

End Class
