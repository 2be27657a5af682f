Imports System.Text
Imports System.IO
Partial Public Class frmSettings
    Inherits System.Windows.Forms.Form

    Private Sub frmSettings_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If IsExpired() Then
            Me.Text = "TelsaLio ImageSafe Configuration Settings - DEMO"
        Else
            Me.Text = "TelsaLio ImageSafe Configuration Settings"
        End If

        ' Check settings load before the timeout boxes. Both only read globals.
        InitializeCheckSettings()
        InitializeTimeOutSettings()

        'pause timer until settings form closes
        g_blnPauseTimer = True
        g_blnIsBusy = True

    End Sub


    Private Sub InitializeTimeOutSettings()
        txtMSRTimeOut.Text = g_strMSRReadingTimeout
        txtCheckTimeOut.Text = g_strCheckReadingTimeout
    End Sub

    Private Sub InitializeCheckSettings()
        GetPredefinedFormats()
        LoadImageFileSetting()
        LoadFormat(g_strFormatFilePath)
        GetIndividualFormats()
        InitializeFieldsInUse()
        txtOutput.Text = g_strFinalFormat

        txtImageFileName.Text = g_strImageFileName
        ' The date and time checkboxes come from "[Date" and "[Time" markers in the display name,
        ' not from saved flags. The match is case-sensitive.
        If g_strImageFileNameForDisplay.Contains("[Date") Then
            chkAddDateToFileName.Checked = True
        Else
            chkAddDateToFileName.Checked = False
        End If
        If g_strImageFileNameForDisplay.Contains("[Time") Then
            chkAddTimeToFileName.Checked = True
        Else
            chkAddTimeToFileName.Checked = False
        End If
        txtImagePath.Text = g_strImagePath

        PopulateSeparatedFormats()
        ' This is set only after every control above is filled, so it stays False while loading
        ' changes checkbox and text values.
        m_blnLoadFinished = True
    End Sub

    Private Sub GetPredefinedFormats()
        'get folder of predefined formats
        Dim dirInfo As DirectoryInfo = Nothing
        Dim aryFilesInfo() As FileInfo
        Dim oFileInfo As FileInfo
        Try
            dirInfo = New DirectoryInfo(g_strPredefinedFormatPath)
            aryFilesInfo = dirInfo.GetFiles()

            cboPredefinedFormats.Items.Add("Use my custom design")

            For Each oFileInfo In aryFilesInfo
                ' Format.imagesafe and FormatInUse.imagesafe are left out of the list.
                ' Format.imagesafe is shown as entry 0, "Use my custom design", so the remaining
                ' entries are only named predefined formats. Each name is shown without its
                ' extension, for example "ABC.imagesafe" becomes "ABC".
                If Not oFileInfo.Name.Equals("Format.imagesafe") And Not oFileInfo.Name.Equals("FormatInUse.imagesafe") Then
                    cboPredefinedFormats.Items.Add(oFileInfo.Name.Replace(".imagesafe", ""))
                End If
            Next
            ' The custom design is recognised only by this exact path. Any other path is matched
            ' by its bare file name against the list entries.
            If g_strFormatFilePath.Equals(g_strPredefinedFormatPath & "\Format.imagesafe") Then
                cboPredefinedFormats.SelectedIndex = 0
            Else
                cboPredefinedFormats.Text = Path.GetFileName(g_strFormatFilePath).Replace(".imagesafe", "")
            End If

        Catch ex As Exception
            WriteToLogFile("GetPredefinedFormats", ex.Message)
        End Try
    End Sub

    Private Sub InitializeFieldsInUse()
        ' A field counts as in use whenever its format string is not empty.
        If g_strChequeNoFormat.Length = 0 Then
            chkCheqNo.Checked = False
        Else
            chkCheqNo.Checked = True
        End If
        If g_strBSBFormat.Length = 0 Then
            chkBSB.Checked = False
        Else
            chkBSB.Checked = True
        End If
        If g_strAccNoFormat.Length = 0 Then
            chkAccNo.Checked = False
        Else
            chkAccNo.Checked = True
        End If

    End Sub


    Private Sub PopulateSeparatedFormats()
        txtChequeNoFormat.Text = g_strChequeNoFormat
        txtBSBFormat.Text = g_strBSBFormat
        txtAccountNoFormat.Text = g_strAccNoFormat
    End Sub

    'save the full path of format file in use
    Private Function SaveFormatFilePathInUse() As Boolean
        Dim blnResult As Boolean = True
        Dim oSW As StreamWriter = Nothing
        Try
            ' The old file is deleted before writing. If the write then fails, the file stays
            ' missing and False is returned.
            If File.Exists(g_strFormatFilePathInUse) Then 'check if same file name is already exist
                File.Delete(g_strFormatFilePathInUse)
            End If
            oSW = New StreamWriter(g_strFormatFilePathInUse)
            ' Only the file name is written, not its folder.
            oSW.WriteLine(Path.GetFileName(g_strFormatFilePath))
            oSW.Close()

        Catch ex As Exception
            WriteToLogFile("SaveFormatFilePathInUse", ex.Message)
            If Not (oSW Is Nothing) Then
                oSW.Close()
                oSW.Dispose()
            End If
            blnResult = False

        End Try

        Return blnResult
    End Function


    Private Function SaveImageSettingToFile() As Boolean
        Dim blnResult As Boolean = True
        Dim oSW As StreamWriter = Nothing
        Try
            If File.Exists(g_strImageSettingFilePath) Then 'check if same file name is already exist
                File.Delete(g_strImageSettingFilePath)
            End If
            oSW = New StreamWriter(g_strImageSettingFilePath)
            ' The global is updated before the write, so it keeps the new name even when the write
            ' fails.
            g_strImageFileName = txtImageFileName.Text.Trim

            ' One line with four pipe-separated values: path, image name, the date flag and the
            ' time flag. The path comes from the global, not from txtImagePath.
            oSW.WriteLine(g_strImagePath & "|" & g_strImageFileName & "|" & chkAddDateToFileName.Checked.ToString & "|" & chkAddTimeToFileName.Checked.ToString)

            oSW.Close()

        Catch ex As Exception
            WriteToLogFile("SaveImageSettingToFile", ex.Message)
            If Not (oSW Is Nothing) Then
                oSW.Close()
                oSW.Dispose()
            End If

            blnResult = False
        End Try

        Return blnResult
    End Function


    Public Function SaveFormatToFile() As Boolean
        Dim blnResult As Boolean = True
        Dim objField As clsField
        Dim oSW As StreamWriter = Nothing
        Try
            ' Same delete-then-write order. A failure part way leaves a partial or missing file,
            ' and the error goes to the log.
            If File.Exists(g_strFormatFilePath) Then
                File.Delete(g_strFormatFilePath)
            End If
            oSW = New StreamWriter(g_strFormatFilePath)
            ' The first line of the format file is the final output format, followed by one line
            ' per field.
            oSW.WriteLine(g_strFinalFormat)

            For Each objField In g_arrFieldFormats
                ' This field order is the layout of each field line in the format file, and it has
                ' sixteen comma-separated values. Booleans are written as True or False and
                ' FormatsBetweenSplits goes last.
                oSW.WriteLine(objField.Name & "," & objField.MaxLength.ToString & "," & objField.IsFill.ToString & "," & objField.FillLength.ToString & "," _
                  & objField.FillChar.ToString & "," & objField.FillDirection.ToString & "," & objField.IsRemoveDashes.ToString & "," _
                  & objField.IsRemoveSpaces.ToString & "," & objField.IsRemoveLeadingZeros.ToString & "," & objField.IsRemoveChars.ToString & "," _
                  & objField.IsReplace.ToString & "," & objField.OldChar.ToString & "," & objField.NewChar.ToString & "," & objField.IsSplit.ToString & "," _
                  & objField.SplitDelimeter.ToString & "," & objField.FormatsBetweenSplits)
            Next


            oSW.Close()
        Catch ex As Exception

            WriteToLogFile("SaveFormat", ex.Message)
            If Not (oSW Is Nothing) Then
                oSW.Close()
                oSW.Dispose()
            End If

            blnResult = False
        End Try

        Return blnResult
    End Function

    Private Function ShowFieldFormats(ByVal strFormatName As String) As Boolean
        Dim blnResult As Boolean = True
        Dim objField As clsField
        ' False is returned only when there are no fields. If no field matches the name, the
        ' result is True and the controls keep their previous values.
        If g_arrFieldFormats.Count > 0 Then
            For Each objField In g_arrFieldFormats
                If objField.Name = strFormatName Then
                    ' 999 stands for no maximum length and shows as a blank box, which is why the
                    ' max length check accepts a blank entry.
                    If objField.MaxLength <> 999 Then
                        txtMaxLength.Text = objField.MaxLength.ToString
                    Else
                        txtMaxLength.Text = ""
                    End If

                    If objField.IsRemoveDashes = True Then
                        chkRemoveDash.Checked = True
                    Else
                        chkRemoveDash.Checked = False
                    End If
                    If objField.IsRemoveSpaces = True Then
                        chkRemoveSpace.Checked = True
                    Else
                        chkRemoveSpace.Checked = False
                    End If
                    If objField.IsRemoveLeadingZeros = True Then
                        chkRemoveLeadingZero.Checked = True
                    Else
                        chkRemoveLeadingZero.Checked = False
                    End If
                    If objField.IsRemoveChars = True Then
                        chkRemoveChar.Checked = True
                    Else
                        chkRemoveChar.Checked = False
                    End If
                    If objField.IsFill = True Then
                        chkFill.Checked = True
                        txtFillLength.Text = objField.FillLength.ToString
                        txtFillChar.Text = objField.FillChar.ToString
                        ' A value outside fillDirection leaves no direction selected, which the
                        ' fill check then rejects.
                        If objField.FillDirection = fillDirection.left Then
                            radFillLeft.Checked = True
                        ElseIf objField.FillDirection = fillDirection.right Then
                            radFillRight.Checked = True
                        ElseIf objField.FillDirection = fillDirection.both Then
                            radFillBoth.Checked = True
                        Else
                            radFillLeft.Checked = False
                            radFillRight.Checked = False
                            radFillBoth.Checked = False
                        End If
                    Else
                        chkFill.Checked = False
                        txtFillLength.Text = ""
                        txtFillChar.Text = ""
                        radFillLeft.Checked = False
                        radFillRight.Checked = False
                        radFillBoth.Checked = False
                    End If

                    If objField.IsReplace = True Then
                        chkReplace.Checked = True
                        txtOldChar.Text = objField.OldChar.ToString
                        txtNewChar.Text = objField.NewChar.ToString
                    Else
                        chkReplace.Checked = False
                        txtOldChar.Text = ""
                        txtNewChar.Text = ""
                    End If

                    If objField.IsSplit = True Then
                        chkSplit.Checked = True
                        txtSplitChar.Text = objField.SplitDelimeter.ToString
                        txtFormatsBetweenSplits.Text = objField.FormatsBetweenSplits
                    Else
                        chkSplit.Checked = False
                        txtSplitChar.Text = ""
                        txtFormatsBetweenSplits.Text = ""
                    End If
                End If
            Next
        Else
            blnResult = False
        End If

        Return blnResult

    End Function

    Private Sub InitializeFormWithPredefinedFormats()
        ' Format "0000" locks field selection and field settings and shows only the final
        ' prefix/suffix choice.
        If cboPredefinedFormats.SelectedItem.ToString.Equals("0000") Then
            grpFieldSelection.Enabled = False
            grpFieldSettings.Enabled = False
            grpFinalPreSuf.Visible = True
        Else
            grpFieldSelection.Enabled = True
            grpFieldSettings.Enabled = True
            grpFinalPreSuf.Visible = False

        End If
    End Sub

    Private Sub ClearFieldFormats()
        txtMaxLength.Text = ""
        chkRemoveDash.Checked = False
        chkRemoveSpace.Checked = False
        chkRemoveLeadingZero.Checked = False
        chkRemoveChar.Checked = False
        chkFill.Checked = False
        txtFillLength.Text = ""
        txtFillChar.Text = ""
        radFillLeft.Checked = False
        radFillBoth.Checked = False
        radFillRight.Checked = False
        chkReplace.Checked = False
        txtOldChar.Text = ""
        txtNewChar.Text = ""
        chkSplit.Checked = False
        txtSplitChar.Text = ""
        txtFormatsBetweenSplits.Text = ""

    End Sub
    Private Function ValidateDelimeterInput() As Boolean
        Dim blnResult As Boolean = True
        ' Delimiters are character codes from 0 to 255 inclusive; for example, 44 is a comma.
        If ConvertToInteger(txtDelimeter.Text.Trim) < 0 Or ConvertToInteger(txtDelimeter.Text.Trim) > 255 Then
            blnResult = False
        End If
        If Not blnResult Then
            MsgBox("Delimeters must be >= 0 AND < 256. Please refer to ASCII Tables", MsgBoxStyle.Exclamation, "Invalid Input")
        End If

        Return blnResult
    End Function


    Private Function ValidateFormatSettingInput() As Boolean
        Dim blnResult As Boolean = True
        Dim sbErrMsg As New StringBuilder

        'check max length
        If txtMaxLength.Text.Length > 0 Then
            If ConvertToInteger(txtMaxLength.Text.Trim) < 1 Then
                sbErrMsg.AppendLine("Max Length must be > 0 OR blank")
                blnResult = False
            End If
        End If

        'check fill
        If chkFill.Checked Then
            If ConvertToInteger(txtFillLength.Text.Trim) < 1 Then
                sbErrMsg.AppendLine("Fill Length must be > 0")
                blnResult = False
            End If
            ' The fill character is entered as a character code, not as the character itself; for
            ' example, 48 fills with "0".
            If ConvertToInteger(txtFillChar.Text.Trim) < 0 Or ConvertToInteger(txtFillChar.Text.Trim) > 255 Then
                sbErrMsg.AppendLine("Fill Char must be >= 0 AND < 256. Please refer to ASCII Tables")
                blnResult = False
            End If
            If radFillLeft.Checked = False And radFillBoth.Checked = False And radFillRight.Checked = False Then
                sbErrMsg.AppendLine("Please select Fill Direction")
                blnResult = False
            End If
        End If

        'check replace
        If chkReplace.Checked Then
            If ConvertToInteger(txtOldChar.Text.Trim) < 0 Or ConvertToInteger(txtOldChar.Text.Trim) > 255 Then
                sbErrMsg.AppendLine("Old Char must be >= 0 AND < 256. Please refer to ASCII Tables")
                blnResult = False
            End If
            If ConvertToInteger(txtNewChar.Text.Trim) < 0 Or ConvertToInteger(txtNewChar.Text.Trim) > 255 Then
                sbErrMsg.AppendLine("New Char must be >= 0 AND < 256. Please refer to ASCII Tables")
                blnResult = False
            End If
        End If


        'check image name is valid
        If txtImageFileName.Text.Trim.Length = 0 Then
            sbErrMsg.AppendLine("Image Name can not be blank")
            blnResult = False
        Else
            ' The check uses the platform's full invalid set, which is wider than the characters
            ' listed in the message. It stops at the first hit, so the message appears once.
            Dim invalids() As Char = Path.GetInvalidFileNameChars
            For Each invalidChar As Char In invalids
                If txtImageFileName.Text.Trim.Contains(invalidChar) Then
                    sbErrMsg.AppendLine("Image Name can not contain / \ ,  : * ? < > |")
                    blnResult = False
                    Exit For
                End If
            Next
        End If

        'check split
        If chkSplit.Checked Then
            If ConvertToInteger(txtSplitChar.Text.Trim) < 0 Or ConvertToInteger(txtSplitChar.Text.Trim) > 255 Then
                sbErrMsg.AppendLine("Split Char must be >= 0 AND < 256. Please refer to ASCII Tables")
                blnResult = False
            End If

            'check formats between splits
            Dim strFormats() As String = Nothing

            ' Tokens are split on single spaces, so "<45> <47>" passes. A double space or empty
            ' text gives an empty token, which fails the pattern check. TrimStart and TrimEnd
            ' strip repeated brackets, so "<<45>>" is read as 45.
            strFormats = txtFormatsBetweenSplits.Text.Split(" "c)
            If Not (strFormats Is Nothing) Then
                For Each strFormat As String In strFormats
                    ' A token needs both "<" and ">" to be read as a code. Anything else ends the
                    ' loop with a pattern error.
                    If strFormat.Contains("<") And strFormat.Contains(">") Then
                        strFormat = strFormat.TrimEnd(">"c)
                        strFormat = strFormat.TrimStart("<"c)
                        If ConvertToInteger(strFormat) < 0 Or ConvertToInteger(strFormat) > 255 Then
                            sbErrMsg.AppendLine("Formats must be >= 0 AND < 256. Please refer to ASCII Tables")
                            blnResult = False
                            Exit For
                        End If
                    Else
                        sbErrMsg.AppendLine("Formats must follow pattern: <Format1> <Format2> ...Please refer to ASCII Tables")
                        blnResult = False
                        Exit For
                    End If
                Next
            Else
                sbErrMsg.AppendLine("Formats must follow pattern: <Format1> <Format2> ...Must be >= 0 AND < 256. Please refer to ASCII Tables")
                blnResult = False
            End If


        End If

        ' All failed checks are gathered into one message box, one line each.
        If Not blnResult Then
            MsgBox(sbErrMsg.ToString, MsgBoxStyle.Exclamation, "Invalid Input")
        End If

        Return blnResult
    End Function

End Class
