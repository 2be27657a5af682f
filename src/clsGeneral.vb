Imports System.IO
Imports Microsoft.Win32
Imports System.Configuration
Imports System.Xml

Public Class clsGeneral
    ''' <summary>
    ''' This writes a desktop .appref-ms shortcut holding the deployment reference line. Failures
    ''' are swallowed, so the caller cannot tell whether it was written.
    ''' </summary>
    Public Shared Sub CreateDesktopShortcut()
        Dim shortcutFile As String
        Dim fsShortcut As FileStream = Nothing
        Dim swShortcut As StreamWriter = Nothing
        ' Any old .lnk or .appref-ms shortcut is removed first, because the FileStream below uses
        ' FileMode.CreateNew and throws if the file is still there.
        Dim fileExists As Boolean = File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.Desktop) + "\Telsalio ImageSafe Interface.lnk")
        If fileExists = True Then
            File.Delete(Environment.GetFolderPath(Environment.SpecialFolder.Desktop) + "\Telsalio ImageSafe Interface.lnk")
        End If
        fileExists = File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.Desktop) + "\Telsalio ImageSafe Interface.appref-ms")
        If fileExists = True Then
            File.Delete(Environment.GetFolderPath(Environment.SpecialFolder.Desktop) + "\Telsalio ImageSafe Interface.appref-ms")
        End If


        Try
            shortcutFile = Environment.GetFolderPath(Environment.SpecialFolder.Desktop) + "\Telsalio ImageSafe Interface.appref-ms"
            'create file
            fsShortcut = New FileStream(shortcutFile, FileMode.CreateNew, FileAccess.ReadWrite)
            ' Encoding.Unicode writes UTF-16 little-endian with a byte-order mark.
            swShortcut = New StreamWriter(fsShortcut, System.Text.Encoding.Unicode)

            swShortcut.WriteLine("http://deploy.example/ImageSafe/NET35/Ver001/ImageSafeInterface.application#ImageSafeInterface.application, Culture=neutral, PublicKeyToken=b03243c6897eafe8, processorArchitecture=x86")
            swShortcut.Close()
            fsShortcut.Close()
        Catch e As Exception
            If fsShortcut IsNot Nothing Then
                fsShortcut.Close()
            End If
            If swShortcut IsNot Nothing Then
                swShortcut.Close()
            End If
        End Try
    End Sub


    ''' <summary>
    ''' This is the same as the desktop shortcut but placed in the Startup folder, so the tool
    ''' starts at logon.
    ''' </summary>
    Public Shared Sub CreateStartUpShortcut()
        Dim shortcutFile As String
        Dim fsShortcut As FileStream = Nothing
        Dim swShortcut As StreamWriter = Nothing
        Dim fileExists As Boolean = File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.Startup) + "\Telsalio ImageSafe Interface.lnk")
        If fileExists = True Then
            File.Delete(Environment.GetFolderPath(Environment.SpecialFolder.Startup) + "\Telsalio ImageSafe Interface.lnk")
        End If
        fileExists = File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.Startup) + "\Telsalio ImageSafe Interface.appref-ms")
        If fileExists = True Then
            File.Delete(Environment.GetFolderPath(Environment.SpecialFolder.Startup) + "\Telsalio ImageSafe Interface.appref-ms")
        End If


        Try
            shortcutFile = Environment.GetFolderPath(Environment.SpecialFolder.Startup) + "\Telsalio ImageSafe Interface.appref-ms"
            'create file
            fsShortcut = New FileStream(shortcutFile, FileMode.CreateNew, FileAccess.ReadWrite)
            swShortcut = New StreamWriter(fsShortcut, System.Text.Encoding.Unicode)

            swShortcut.WriteLine("http://deploy.example/ImageSafe/NET35/Ver001/ImageSafeInterface.application#ImageSafeInterface.application, Culture=neutral, PublicKeyToken=b03243c6897eafe8, processorArchitecture=x86")
            swShortcut.Close()
            fsShortcut.Close()
        Catch e As Exception
            If fsShortcut IsNot Nothing Then
                fsShortcut.Close()
            End If
            If swShortcut IsNot Nothing Then
                swShortcut.Close()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' This returns -1 for any text Integer.Parse rejects, including Nothing, empty text and values
    ''' outside Int32. A parsed "-1" looks the same.
    ''' </summary>
    Public Shared Function ConvertToInteger(ByVal str As String) As Integer
        Dim intNum As Integer = 0

        Try
            intNum = Integer.Parse(str)
        Catch ex As Exception
            intNum = -1
        End Try

        Return intNum
    End Function

    ''' <summary>
    ''' The settings are copied as raw strings with no parsing or range check. A missing key leaves
    ''' Nothing in clsGlobal.
    ''' </summary>
    Public Shared Sub GetDeviceTimeouts()
        clsGlobal.g_strCheckReadingTimeout = ConfigurationManager.AppSettings("CheckReadingTimeout")
        clsGlobal.g_strMSRReadingTimeout = ConfigurationManager.AppSettings("MSRReadingTimeout")
    End Sub

    ''' <summary>
    ''' There is one log file per local day in the application folder, named Log_dd-MM-yy.txt. Any
    ''' failure is swallowed, so logging never throws into the caller.
    ''' </summary>
    Public Shared Sub WriteToLogFile(ByVal location As String, ByVal err As String)
        Dim fsLogError As FileStream = Nothing
        Dim fsLogErrorNew As FileStream = Nothing
        Dim fileName As String
        Dim swLogError As StreamWriter = Nothing
        Dim swLogErrorNew As StreamWriter = Nothing

        Try
            fileName = Application.StartupPath + "\Log_" + Format(Today(), "dd-MM-yy") + ".txt"
            ' Opening with OpenOrCreate and closing at once makes sure today's file exists before
            ' the append.
            fsLogError = New FileStream(fileName, FileMode.OpenOrCreate, FileAccess.ReadWrite)
            swLogError = New StreamWriter(fsLogError)
            swLogError.Close()
            fsLogError.Close()

            fsLogErrorNew = New FileStream(fileName, FileMode.Append, FileAccess.Write)
            swLogErrorNew = New StreamWriter(fsLogErrorNew)
            swLogErrorNew.WriteLine("")
            ' The timestamp uses the current culture's date and time format.
            swLogErrorNew.WriteLine(Now())
            swLogErrorNew.WriteLine("--------------------------------------------")
            swLogErrorNew.WriteLine(location + ", " + err)
            swLogErrorNew.WriteLine("--------------------------------------------")
            swLogErrorNew.Close()
            fsLogErrorNew.Close()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' XmlResolver is Nothing, so no external DTD or entity is fetched. A missing file is rethrown
    ''' as a general Exception that wraps FileNotFoundException; other load errors pass through
    ''' unchanged.
    ''' </summary>
    Private Shared Function loadConfigDocument() As XmlDocument
        Dim doc As XmlDocument
        doc = Nothing
        Try
            doc = New XmlDocument()
            doc.XmlResolver = Nothing
            doc.Load(getConfigFilePath())
            Return doc
        Catch e As System.IO.FileNotFoundException
            Throw New Exception("No configuration file found.", e)
        End Try
    End Function

    Public Shared Function getConfigFilePath() As String
        ' The assembly file name plus ".config", so Tool.exe becomes Tool.exe.config.
        Return System.Reflection.Assembly.GetExecutingAssembly().Location & ".config"
    End Function

    ''' <summary>
    ''' This sets or adds an appSettings entry and saves the file to disk. ConfigurationManager
    ''' caches sections, so AppSettings reads in this process can keep returning the old value until
    ''' the section is refreshed.
    ''' </summary>
    Public Shared Sub WriteSetting(ByVal key As String, ByVal value As String)
        Dim xmlDoc As XmlDocument
        xmlDoc = loadConfigDocument()
        Dim xmlNode As XmlNode
        xmlNode = xmlDoc.SelectSingleNode("//appSettings")
        Dim xmlElem As XmlElement
        If xmlNode Is Nothing Then
            Throw New InvalidOperationException("appSettings section not found in config file.")
        End If
        Try
            ' The key is placed inside the XPath quotes as is. A key containing an apostrophe ends
            ' the string literal, and SelectSingleNode then throws.
            xmlElem = CType(xmlNode.SelectSingleNode(String.Format("//add[@key='{0}']", key)), XmlElement)
            If Not (xmlElem Is Nothing) Then
                xmlElem.SetAttribute("value", value)
            Else
                xmlElem = xmlDoc.CreateElement("add")
                xmlElem.SetAttribute("key", key)
                xmlElem.SetAttribute("value", value)
                xmlNode.AppendChild(xmlElem)
            End If
            xmlDoc.Save(getConfigFilePath())
        Catch e As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' A fresh clsMSR is not made here. This compares today's date with g_dtExpiredDate. When the
    ''' expiry date has no time part, the span is 0 hours on that day itself, so the tool counts as
    ''' expired from the start of that date. An expiry one day later gives -24 hours, which is not
    ''' expired.
    ''' </summary>
    Public Shared Function IsExpired() As Boolean
        Dim expired As Boolean = False
        Dim span As TimeSpan
        span = New TimeSpan()
        span = Today().Date.Subtract(clsGlobal.g_dtExpiredDate)
        If span.TotalHours >= 0 Then
            expired = True
        End If
        Return expired
    End Function


    ''' <summary>
    ''' Each line overwrites the previous one, so the last line names the MSR format file inside the
    ''' predefined folder. An empty file leaves the path unchanged. Errors are logged, not thrown.
    ''' </summary>
    Public Shared Sub GetMSRFormatFilePathInUse()
        Dim sr As StreamReader = Nothing

        Try
            sr = New StreamReader(clsGlobal.g_strMSRFormatFilePathInUse)

            While sr.Peek <> -1
                clsGlobal.g_strMSRFormatFilePath = clsGlobal.g_strPredefinedMSRFormatPath + "\" + sr.ReadLine()
            End While
            sr.Close()
        Catch ex As Exception
            If (Not sr Is Nothing) Then
                sr.Close()
                sr.Dispose()
            End If
            WriteToLogFile("GetMSRFormatFileInUse", ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Each line overwrites the previous one, so the last line names the cheque format file inside
    ''' the predefined folder. An empty file leaves the path unchanged.
    ''' </summary>
    Public Shared Sub GetFormatFilePathInUse()
        Dim sr As StreamReader = Nothing

        Try
            sr = New StreamReader(clsGlobal.g_strFormatFilePathInUse)

            While sr.Peek <> -1
                clsGlobal.g_strFormatFilePath = clsGlobal.g_strPredefinedFormatPath + "\" + sr.ReadLine()
            End While
            sr.Close()
        Catch ex As Exception
            If (Not sr Is Nothing) Then
                sr.Close()
                sr.Dispose()
            End If
            WriteToLogFile("GetFormatFileInUse", ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Every line goes through ProcessImageFileName, so the last valid line decides the image
    ''' settings.
    ''' </summary>
    Public Shared Sub LoadImageFileSetting()
        Dim sr As StreamReader = Nothing

        Try
            sr = New StreamReader(clsGlobal.g_strImageSettingFilePath)

            While sr.Peek <> -1
                ProcessImageFileName(sr.ReadLine())
            End While
            sr.Close()
        Catch ex As Exception
            If (Not sr Is Nothing) Then
                sr.Close()
                sr.Dispose()
            End If
            WriteToLogFile("LoadImageFileSetting", ex.Message)
        End Try
    End Sub


    Public Shared Sub LoadFormat(ByVal strFormatFilePath As String)
        Dim sr As StreamReader = Nothing
        Dim idx As Integer = 0
        Dim strListOfFields As String()
        strListOfFields = Nothing
        Dim fld As clsField

        Try
            sr = New StreamReader(strFormatFilePath)
            ' The list is cleared only after the file has opened. If the file cannot be opened,
            ' the fields from the previous load stay in place. If it opens, any stale field is
            ' gone even when no line is valid.
            clsGlobal.g_arrFieldFormats.Clear()

            While sr.Peek <> -1
                If idx = 0 Then

                    ImageSafeInterface.clsGlobal.g_strFinalFormat = sr.ReadLine()

                    If ImageSafeInterface.clsGlobal.g_strFinalFormat.ToLower().Contains("everything") Then
                        Exit While
                    End If


                Else
                    ' There is no quoting, so a field value cannot itself contain a comma.
                    strListOfFields = sr.ReadLine().Split(",")

                    If Not strListOfFields Is Nothing Then
                        If strListOfFields.Length = 16 Then


                            'FieldName, StartX, IsEndX, EndX, EndY, TimeOut, IsReadCardNumOnly, IsAddCR, IsRemoveLeadSen, IsRemoveEndSen, IsRemoveBIN, NoOfChar, Occurance, IsRptChar, RptCharAfterXChar, RptChar

                            fld = New clsField(strListOfFields(0), strListOfFields(1), strListOfFields(2), strListOfFields(3), strListOfFields(4), strListOfFields(5), strListOfFields(6), strListOfFields(7), strListOfFields(8), strListOfFields(9), strListOfFields(10), strListOfFields(11), strListOfFields(12), strListOfFields(13), strListOfFields(14), strListOfFields(15), False)


                            clsGlobal.g_arrFieldFormats.Add(fld)

                        End If

                    End If

                End If

                idx = idx + 1
            End While
            sr.Close()
        Catch ex As Exception
            If (Not sr Is Nothing) Then
                sr.Close()
                sr.Dispose()
            End If
            WriteToLogFile("LoadFormat", ex.Message)
        End Try
    End Sub

    Public Shared Sub LoadMSRFormat(ByVal strMSRFormatFilePath As String)
        Dim sr As StreamReader = Nothing
        Dim idx As Integer = 0
        Dim strTmpSettings As String()
        strTmpSettings = Nothing

        Try
            sr = New StreamReader(strMSRFormatFilePath)
            ' A new clsMSR is created before reading, so any flag not reached in the file keeps
            ' the constructor default.
            clsGlobal.g_objMSR = New clsMSR()

            While sr.Peek <> -1
                If idx = 0 Then
                    strTmpSettings = sr.ReadLine().Split(",")
                ElseIf idx = 1 Then
                    strTmpSettings = sr.ReadLine().Split(",")
                    clsGlobal.g_objMSR.IsTrack1 = ConvertToBool(strTmpSettings(0))
                    clsGlobal.g_objMSR.IsTrack2 = ConvertToBool(strTmpSettings(1))
                    clsGlobal.g_objMSR.IsTrack3 = ConvertToBool(strTmpSettings(2))
                ElseIf idx = 2 Then
                    strTmpSettings = sr.ReadLine().Split(",")
                ElseIf idx = 3 Then
                    strTmpSettings = sr.ReadLine().Split(",")
                    clsGlobal.g_objMSR.IsReadCardNumOnly = ConvertToBool(strTmpSettings(0))
                    clsGlobal.g_objMSR.IsAddCR = ConvertToBool(strTmpSettings(1))
                    clsGlobal.g_objMSR.IsRemoveBIN = ConvertToBool(strTmpSettings(2))
                    clsGlobal.g_objMSR.IsRemoveLeadSen = ConvertToBool(strTmpSettings(3))
                    clsGlobal.g_objMSR.IsRemoveEndSen = ConvertToBool(strTmpSettings(4))
                    clsGlobal.g_objMSR.IsAddSTX = ConvertToBool(strTmpSettings(5))
                    clsGlobal.g_objMSR.IsAddETX = ConvertToBool(strTmpSettings(6))
                    clsGlobal.g_objMSR.IsMsgSingle = ConvertToBool(strTmpSettings(7))
                End If
                idx = idx + 1
            End While
            sr.Close()
        Catch ex As Exception
            If (Not sr Is Nothing) Then
                sr.Close()
                sr.Dispose()
            End If
            WriteToLogFile("LoadFormat", ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Only "true" in any letter case gives True. Padded text such as " true" gives False, and
    ''' Nothing throws.
    ''' </summary>
    Public Shared Function ConvertToBool(ByVal str As String) As Boolean
        If str.ToLower().Equals("true") Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' The line must split into exactly four "|" parts: path, name, add-date flag and add-time
    ''' flag. Any other count leaves the image globals unchanged. The flags match only the exact
    ''' text "True". For example, "C:\Img|chq|True|False" gives the display name "chq_[Date
    ''' (ddmmyy)]".
    ''' </summary>
    Public Shared Sub ProcessImageFileName(ByVal strLine As String)
        Dim strSplit As String() = Nothing

        Try
            strSplit = strLine.Split("|")

            If Not strSplit Is Nothing Then
                If strSplit.Length = 4 Then
                    clsGlobal.g_strImagePath = strSplit(0)
                    clsGlobal.g_strImageFileName = strSplit(1)
                    clsGlobal.g_strImageFileNameForDisplay = strSplit(1)

                    If strSplit(2).Equals("True") Then
                        clsGlobal.g_strImageFileNameForDisplay = clsGlobal.g_strImageFileNameForDisplay + "_[Date (ddmmyy)]"
                    End If

                    If strSplit(3).Equals("True") Then
                        clsGlobal.g_strImageFileNameForDisplay = clsGlobal.g_strImageFileNameForDisplay + "_[Time (hhmmss)]"
                    End If
                End If
            End If
        Catch ex As Exception
            WriteToLogFile("ProcessImageFileName", ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' This splits g_strFinalFormat on spaces and stores whole tokens by field kind. When a later
    ''' token names the same field, it overrides the earlier one.
    ''' </summary>
    Public Shared Sub GetIndividualFormats()
        Dim strAllFmt As String() = Nothing
        Dim strIndividualFmt As String() = Nothing

        Try
            ' These are reset first, so a field missing from the new format string ends up empty
            ' rather than keeping an older value.
            ImageSafeInterface.clsGlobal.g_strChequeNoFormat = ""
            ImageSafeInterface.clsGlobal.g_strBSBFormat = ""
            ImageSafeInterface.clsGlobal.g_strAccNoFormat = ""

            If ImageSafeInterface.clsGlobal.g_strFinalFormat.Length > 0 Then

                strAllFmt = ImageSafeInterface.clsGlobal.g_strFinalFormat.Split(" ")

                If strAllFmt.Length > 0 Then
                    For i As Integer = 0 To (strAllFmt.Length - 1)
                        strIndividualFmt = strAllFmt(i).Split(">")

                        If Not strIndividualFmt Is Nothing Then
                            If strIndividualFmt.Length > 1 Then
                                For j As Integer = 0 To (strIndividualFmt.Length - 2)
                                    ' Each part before the last ">" loses its first character. For
                                    ' example, the token "<cheqno>" splits into "<cheqno" and "",
                                    ' so the part becomes "cheqno" and the whole token is stored.
                                    ' A token with an empty part, such as one starting with ">",
                                    ' makes Substring(1) throw. The remaining tokens are then
                                    ' skipped and the error is logged.
                                    strIndividualFmt(j) = strIndividualFmt(j).Substring(1)

                                    If strIndividualFmt(j).ToLower().Equals("cheqno") Then
                                        ImageSafeInterface.clsGlobal.g_strChequeNoFormat = strAllFmt(i)
                                    ElseIf strIndividualFmt(j).ToLower().Equals("bsb") Then
                                        ImageSafeInterface.clsGlobal.g_strBSBFormat = strAllFmt(i)
                                    ElseIf strIndividualFmt(j).ToLower().Equals("accno") Then
                                        ImageSafeInterface.clsGlobal.g_strAccNoFormat = strAllFmt(i)
                                    End If
                                Next
                            End If
                        End If

                    Next

                End If

            End If
        Catch ex As Exception
            WriteToLogFile("GetIndividualFormats", ex.Message)
        End Try

    End Sub


End Class
