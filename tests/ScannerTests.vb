''' <summary>
''' Reading through frmMain's own timer tick and the scanner's stand-in: the scanner found and
''' opened, cheques typed and their images saved, card swipes typed, and the rules they rest on.
''' </summary>
<TestFixture>
Public Class ScannerTests
    ''' <summary>
    ''' Track 1 sample, with the % start sentinel, the B format code, ^-separated fields and the ?
    ''' end sentinel.
    ''' </summary>
    Private Const TRACK1 As String = "%B4111111111111111^DOE/JOHN   ^2512101?"
    ''' <summary>
    ''' Track 2 sample, with ; as the start sentinel and = as the separator.
    ''' </summary>
    Private Const TRACK2 As String = ";4111111111111111=2512101?"
    Private m_strScanner As String

    <TearDown>
    Public Sub TearDown()
        ' Tests that set the expiry date to tomorrow to get real values put it back to Nothing.
        ' The next test then starts with the Demo texts.
        g_dtExpiredDate = Nothing
    End Sub

    ''' <summary>The main window minimized, so that it reads, after its first tick.</summary>
    Private Function OpenedScanner() As frmMain
        ' A scanner folder with a device attached, so the first tick finds and opens it.
        m_strScanner = NewScannerFolder(True)
        Dim frm As frmMain = LoadMainForm()
        ' The window is minimized because reading happens only then. The pump lets the resize be
        ' processed before the tick.
        frm.WindowState = FormWindowState.Minimized
        Pump(500)
        Tick(frm)
        ' Each test gets an empty image folder, so the saved-image asserts see only that test's
        ' files.
        g_strImagePath = NewFolder()
        Return frm
    End Function

    Private Sub Feed(ByVal strFile As String, ByVal strText As String)
        File.WriteAllText(m_strScanner & "/feed/" & strFile, strText)
    End Sub

    ''' <summary>Ticks once with the given document fed, and returns what was typed.</summary>
    Private Function TypedByTick(ByVal frm As frmMain, ByVal strFile As String, ByVal strText As String) As String
        Feed(strFile, strText)
        ' The capture form exists before the tick, so it receives every key typed during it.
        Using frmKeys As New frmKeyCapture
            Tick(frm)
            Return frmKeys.Typed.ToString()
        End Using
    End Function

    ''' <summary>Processes the raw MICR line and types it as GetCheckData does.</summary>
    Private Function TypedCheque(ByVal frm As frmMain, ByVal strRaw As String) As String
        Using frmKeys As New frmKeyCapture
            CallPrivate(frm, "GetProcessedCheckScanData", strRaw)
            CallPrivate(frm, "SendScannedCheckDataToKeyboard", "", "", "", "")
            ' The pump lets the sent keys reach the capture form before its text is read.
            Pump(300)
            Return frmKeys.Typed.ToString()
        End Using
    End Function

    <Test>
    Public Sub FirstTick_FindsAndOpensTheScanner()
        Dim frm As frmMain = OpenedScanner()
        ' The log order is the search, the found device's name, and last the opened line.
        Assert.That(frm.txtStatus.Text, Does.StartWith("Search for Devices..." & vbCrLf & "Found ImageSafe.ImageSafe001" & vbCrLf))
        Assert.That(frm.txtStatus.Text, Does.EndWith("Device Opened Successfully" & vbCrLf))
        Assert.That(bDeviceOpened, [Is].True)
    End Sub

    <Test>
    Public Sub FirstTick_OpensNoScannerWhileNoneIsAttached()
        NewScannerFolder(False)
        Dim frm As frmMain = LoadMainForm()
        frm.WindowState = FormWindowState.Minimized
        Pump(500)
        Tick(frm)
        ' With no device attached, the tick adds nothing after the search line.
        Assert.That(frm.txtStatus.Text, [Is].EqualTo("Search for Devices..." & vbCrLf))
        Assert.That(bDeviceOpened, [Is].False)
    End Sub

    <Test>
    Public Sub Cheque_TypedInTheFormatsLayoutAndItsImagesSaved()
        Dim frm As frmMain = OpenedScanner()
        Feed("c1.front", "front image")
        Feed("c1.back", "back image")
        ' With no expiry date set, each field types its tag plus "Demo" in place of its value. <9>
        ' types Tab and the closing <13,10> types CR. The capture records other control characters
        ' as '?', hence the final '?'.
        Assert.That(TypedByTick(frm, "c1.micr", "001234u 062000t 12345678u"), [Is].EqualTo("CHEQNODemo" & vbTab & "BSBDemo" & vbTab & "ACCNODemo" & vbCr & "?"))

        ' The image name is the base name Cheque, then the cheque number, BSB and account from the
        ' MICR line, then the date as ddMMyy. The fed front and back contents are saved unchanged.
        Dim strImage As String = g_strImagePath & "/Cheque_001234_062000_12345678_" & Now.ToString("ddMMyy")
        Assert.That(File.ReadAllText(strImage & "_FRONT.jpg"), [Is].EqualTo("front image"))
        Assert.That(File.ReadAllText(strImage & "_BACK.jpg"), [Is].EqualTo("back image"))
        ' The tick consumes all three fed files: the MICR line and both images.
        Assert.That(Directory.GetFiles(m_strScanner & "/feed"), [Is].Empty)

        ' Before the trial's expiry date, the processed fields themselves.
        g_dtExpiredDate = Today.AddDays(1)
        ' With a future expiry date, the processed values replace the demo texts, split at the u
        ' and t symbols of the MICR line.
        Assert.That(TypedByTick(frm, "c2.micr", "001235u 062000t 12345678u"), [Is].EqualTo("001235" & vbTab & "062000" & vbTab & "12345678" & vbCr & "?"))
    End Sub

    <Test>
    Public Sub NothingFed_TheReadsTimeOut()
        Dim frm As frmMain = OpenedScanner()
        Dim objWatch As Stopwatch = Stopwatch.StartNew()
        ' The .txt file is no document kind, so nothing is read and nothing is typed. The 2000 ms
        ' lower bound matches the two 1000 ms timeouts from the shipped .config taken one after
        ' the other.
        Assert.That(TypedByTick(frm, "unread.txt", ""), [Is].Empty)
        Assert.That(objWatch.ElapsedMilliseconds, [Is].GreaterThanOrEqualTo(2000))
        Assert.That(Directory.GetFiles(g_strImagePath), [Is].Empty)
    End Sub

    <Test>
    Public Sub FieldRules_MaxLengthRemovesFillAndReplace()
        Dim frm As frmMain = OpenedScanner()
        g_arrFieldFormats.Clear()
        g_arrFieldFormats.Add(New clsField("<CHEQNO>", 7, True, 2, 48, fillDirection.left, True, False, True, False, True, 49, 57, False, 45, "<9>", False))
        g_arrFieldFormats.Add(New clsField("<BSB>", 999, True, 1, 42, fillDirection.right, False, True, False, True, False, 32, 32, False, 45, "<9>", False))
        g_arrFieldFormats.Add(New clsField("<ACCNO>", 999, True, 1, 35, fillDirection.both, False, False, False, True, False, 32, 32, False, 45, "<9>", False))
        ' Worked results: CHEQNO loses '-', and its '1' becomes '9' (codes 49 and 57), giving
        ' 009234. BSB loses its space and gains one '*' (42) on the right. ACCNO gets one '#' (35)
        ' on each side. The trailing NUL characters reach no field.
        CallPrivate(frm, "GetProcessedCheckScanData", "00-1234u 062 000t 12345678u" & New String(Chr(0), 5))

        Assert.That(PrivateField(frm, "m_strCheqNo"), [Is].EqualTo("009234"))
        Assert.That(PrivateField(frm, "m_strBSB"), [Is].EqualTo("062000*"))
        Assert.That(PrivateField(frm, "m_strAccNo"), [Is].EqualTo("#12345678#"))
    End Sub

    <Test>
    Public Sub SplitField_TypesThePartsWithTheCodesBetween()
        Dim frm As frmMain = OpenedScanner()
        g_arrFieldFormats.Clear()
        ' The account splits at code 45 ('-'). The between-splits codes "<9> <32>" type Tab and
        ' then a space, so 123-456 types 123, Tab, space, 456, and the format's <13> adds CR.
        g_arrFieldFormats.Add(New clsField("<ACCNO>", 999, False, 0, 32, 0, False, False, False, False, False, 32, 32, True, 45, "<9> <32>", False))
        g_strFinalFormat = "<ACCNO><13>"
        Assert.That(TypedCheque(frm, "1u 2t 123-456"), [Is].EqualTo("ACCNOSplit1Demo" & vbTab & " ACCNOSplit2Demo" & vbCr))
        g_dtExpiredDate = Today.AddDays(1)
        Assert.That(TypedCheque(frm, "1u 2t 123-456"), [Is].EqualTo("123" & vbTab & " 456" & vbCr))
    End Sub

    <Test>
    Public Sub WholeLineFormat_TypesTheRawMicrLine()
        Dim frm As frmMain = OpenedScanner()
        clsGeneral.LoadFormat(g_strPredefinedFormatPath & "\0000.imagesafe")
        ' Wrapping the whole-line tag in <9> and <13> shows that codes still apply around it. Tab
        ' comes first and CR last, and the raw MICR line is typed untouched once the demo ends.
        g_strFinalFormat = "<9>" & g_strFinalFormat & "<13>"
        Assert.That(TypedCheque(frm, "001234u 062000t 12345678u"), [Is].EqualTo(vbTab & "Everything in MICR line Demo" & vbCr))
        g_dtExpiredDate = Today.AddDays(1)
        Assert.That(TypedCheque(frm, "001234u 062000t 12345678u"), [Is].EqualTo(vbTab & "001234u 062000t 12345678u" & vbCr))
    End Sub

    <Test>
    Public Sub CardSwipe_TypedPerTrack()
        Dim frm As frmMain = OpenedScanner()
        ' One line per track, with track 3 empty. In demo mode each enabled track types its demo
        ' text and CR, even the empty one.
        Dim strCard As String = TRACK1 & vbLf & TRACK2 & vbLf & vbLf
        Assert.That(TypedByTick(frm, "k1.msr", strCard), [Is].EqualTo("Track 1 - Demo" & vbCr & "Track 2 - Demo" & vbCr & "Track 3 - Demo" & vbCr))
        Assert.That(Directory.GetFiles(m_strScanner & "/feed"), [Is].Empty)

        ' Before the trial's expiry date: BIN and sentinels removed, each track framed by STX, ETX and CR.
        g_dtExpiredDate = Today.AddDays(1)
        g_objMSR.IsTrack3 = False
        g_objMSR.IsAddSTX = True
        g_objMSR.IsAddETX = True
        ' TRACK1 loses %, B and its end '?'. The leading '?' is STX and the trailing one is ETX,
        ' as the capture records them, then CR. Track 2 loses ';' and its end '?' in the same way.
        Assert.That(TypedByTick(frm, "k2.msr", strCard), [Is].EqualTo("?4111111111111111^DOE/JOHN   ^2512101?" & vbCr & "?4111111111111111=2512101?" & vbCr))

        ' As one message, STX comes once, before the first track, and ETX and CR once, after the last.
        g_objMSR.IsMsgSingle = True
        ' End sentinels are still removed, so the two tracks run together with nothing between
        ' them.
        Assert.That(TypedByTick(frm, "k3.msr", strCard), [Is].EqualTo("?4111111111111111^DOE/JOHN   ^25121014111111111111111=2512101?" & vbCr))

        ' Without sentinel removal, BIN removal alone takes every B.
        g_objMSR.IsRemoveLeadSen = False
        g_objMSR.IsAddSTX = False
        g_objMSR.IsAddETX = False
        ' BIN removal drops B in either case and at any position, so %Bb12B= becomes %12=. The
        ' empty tracks add nothing, and single-message mode ends with one CR.
        Assert.That(TypedByTick(frm, "k4.msr", "%Bb12B=" & vbLf & vbLf & vbLf), [Is].EqualTo("%12=" & vbCr))
    End Sub

    <Test>
    Public Sub CardNumberOnly_TypesTheDigitsBeforeTheFirstSpace()
        Dim frm As frmMain = OpenedScanner()
        g_objMSR.IsReadCardNumOnly = True
        g_objMSR.IsAddSTX = True
        Dim strCard As String = TRACK1 & vbLf & TRACK2 & vbLf & vbLf
        ' The demo text comes between STX, captured as '?', and CR.
        Assert.That(TypedByTick(frm, "k1.msr", strCard), [Is].EqualTo("?Card Number - Demo" & vbCr))
        g_dtExpiredDate = Today.AddDays(1)
        ' TRACK1 has a space after JOHN, so the number comes from track 1: 4111111111111111.
        Assert.That(TypedByTick(frm, "k2.msr", strCard), [Is].EqualTo("?4111111111111111" & vbCr))
        ' With no space in track 1 the number comes from track 2; with a space in no track it is empty.
        Assert.That(TypedByTick(frm, "k3.msr", "%B5500^DOE?" & vbLf & ";5500 0055?" & vbLf & vbLf), [Is].EqualTo("?5500" & vbCr))
        Assert.That(TypedByTick(frm, "k4.msr", "%B?" & vbLf & vbLf & vbLf), [Is].EqualTo("?" & vbCr))
    End Sub
End Class
