Partial Public Class frmSettings
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds a CR LF marker before or after the selected format, on the side chosen by that field's
    ''' prefix radio button.
    ''' </summary>
    Private Sub btnAddCRLF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddCRLF.Click
        Dim strPrevText As String = ""
        If grpFinalPreSuf.Visible Then
            If radPrefixFinal.Checked Then
                ' In whole-line mode only g_strFinalFormat changes; the three field formats and
                ' their boxes are left as they are.
                g_strFinalFormat = "<13,10>" + g_strFinalFormat
            Else
                g_strFinalFormat = g_strFinalFormat + "<13,10>"
            End If
            txtOutput.Text = g_strFinalFormat
            lblResult.Text = ""
        Else
            ' Only the first checked field is edited, tested in the order cheque number, BSB,
            ' account number. With none checked, the click only refreshes the output box.
            If chkChequeNoEdit.Checked Then
                strPrevText = g_strChequeNoFormat
                If radPrefixChqNo.Checked Then
                    g_strChequeNoFormat = "<13,10>" + g_strChequeNoFormat
                Else
                    g_strChequeNoFormat = g_strChequeNoFormat + "<13,10>"
                End If
                txtChequeNoFormat.Text = g_strChequeNoFormat
                ' Replace rewrites every occurrence of the old cheque-number text in the
                ' whole-line format, so the field format must appear there exactly as stored. The
                ' old text must not be empty, because String.Replace raises ArgumentException for
                ' an empty search string.
                g_strFinalFormat = g_strFinalFormat.Replace(strPrevText, g_strChequeNoFormat)
            ElseIf chkBSBEdit.Checked Then
                strPrevText = g_strBSBFormat
                If radPrefixBSB.Checked Then
                    g_strBSBFormat = "<13,10>" + g_strBSBFormat
                Else
                    g_strBSBFormat = g_strBSBFormat + "<13,10>"
                End If
                txtBSBFormat.Text = g_strBSBFormat
                g_strFinalFormat = g_strFinalFormat.Replace(strPrevText, g_strBSBFormat)
            ElseIf chkAccNoEdit.Checked Then
                strPrevText = g_strAccNoFormat
                If radPrefixAccNo.Checked Then
                    g_strAccNoFormat = "<13,10>" + g_strAccNoFormat
                Else
                    g_strAccNoFormat = g_strAccNoFormat + "<13,10>"
                End If
                txtAccountNoFormat.Text = g_strAccNoFormat
                g_strFinalFormat = g_strFinalFormat.Replace(strPrevText, g_strAccNoFormat)
            End If
            txtOutput.Text = g_strFinalFormat
            lblResult.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Removes one CR LF marker from the chosen side of the selected placeholder.
    ''' </summary>
    Private Sub btnRemoveCRLF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveCRLF.Click
        Dim intPlaceholderIndex As Integer = 0
        Dim intCRLFindex As Integer = 0
        Dim strPrev As String = ""
        Dim strAfter As String = ""
        Dim strPrevText As String = ""
        Try
            If grpFinalPreSuf.Visible Then
                ' 27 is the length of "Everything in the MICR line", so strAfter starts right
                ' after the placeholder. If the placeholder is absent, nothing changes.
                intPlaceholderIndex = g_strFinalFormat.IndexOf("Everything in the MICR line")
                If intPlaceholderIndex > -1 Then
                    strPrev = g_strFinalFormat.Substring(0, intPlaceholderIndex)
                    strAfter = g_strFinalFormat.Substring(intPlaceholderIndex + 27)
                    If radPrefixFinal.Checked Then
                        ' IndexOf finds the leftmost marker, which in the prefix is the one added
                        ' most recently. Only one marker is removed per click, and 7 is the length
                        ' of "<13,10>".
                        intCRLFindex = strPrev.IndexOf("<13,10>")
                        If intCRLFindex > -1 Then
                            strPrev = strPrev.Remove(intCRLFindex, 7)
                        End If
                    Else
                        ' In the suffix, the leftmost marker is the one nearest the placeholder.
                        ' That is the earliest suffix added, not the latest.
                        intCRLFindex = strAfter.IndexOf("<13,10>")
                        If intCRLFindex > -1 Then
                            strAfter = strAfter.Remove(intCRLFindex, 7)
                        End If
                    End If
                    g_strFinalFormat = ""

                    g_strFinalFormat = strPrev + "Everything in the MICR line" + strAfter

                    txtOutput.Text = g_strFinalFormat

                End If
                ' Whole-line mode ends here, so lblResult keeps its current text.
                Exit Sub
            End If
            If chkChequeNoEdit.Checked Then
                ' Splitting at the placeholder keeps the two sides apart, so a prefix removal
                ' never touches the suffix and vice versa. 8 is the length of "<CHEQNO>"; the 5
                ' and 7 below are the lengths of "<BSB>" and "<ACCNO>".
                intPlaceholderIndex = g_strChequeNoFormat.IndexOf("<CHEQNO>")
                If intPlaceholderIndex > -1 Then
                    strPrev = g_strChequeNoFormat.Substring(0, intPlaceholderIndex)
                    strAfter = g_strChequeNoFormat.Substring(intPlaceholderIndex + 8)

                    If radPrefixChqNo.Checked Then
                        intCRLFindex = strPrev.IndexOf("<13,10>")
                        If intCRLFindex > -1 Then
                            strPrev = strPrev.Remove(intCRLFindex, 7)
                        End If
                    Else
                        intCRLFindex = strAfter.IndexOf("<13,10>")
                        If intCRLFindex > -1 Then
                            strAfter = strAfter.Remove(intCRLFindex, 7)
                        End If
                    End If
                    strPrevText = g_strChequeNoFormat
                    g_strChequeNoFormat = ""

                    g_strChequeNoFormat = strPrev + "<CHEQNO>" + strAfter

                    txtChequeNoFormat.Text = g_strChequeNoFormat
                    ' The whole-line format follows by replacing the old field text, as in the add
                    ' handlers.
                    g_strFinalFormat = g_strFinalFormat.Replace(strPrevText, g_strChequeNoFormat)


                End If

            ElseIf chkBSBEdit.Checked Then
                intPlaceholderIndex = g_strBSBFormat.IndexOf("<BSB>")
                If intPlaceholderIndex > -1 Then
                    strPrev = g_strBSBFormat.Substring(0, intPlaceholderIndex)
                    strAfter = g_strBSBFormat.Substring(intPlaceholderIndex + 5)

                    If radPrefixBSB.Checked Then
                        intCRLFindex = strPrev.IndexOf("<13,10>")
                        If intCRLFindex > -1 Then
                            strPrev = strPrev.Remove(intCRLFindex, 7)
                        End If
                    Else
                        intCRLFindex = strAfter.IndexOf("<13,10>")
                        If intCRLFindex > -1 Then
                            strAfter = strAfter.Remove(intCRLFindex, 7)
                        End If
                    End If
                    strPrevText = g_strBSBFormat
                    g_strBSBFormat = ""

                    g_strBSBFormat = strPrev + "<BSB>" + strAfter

                    txtBSBFormat.Text = g_strBSBFormat
                    g_strFinalFormat = g_strFinalFormat.Replace(strPrevText, g_strBSBFormat)


                End If
            ElseIf chkAccNoEdit.Checked Then
                intPlaceholderIndex = g_strAccNoFormat.IndexOf("<ACCNO>")
                If intPlaceholderIndex > -1 Then
                    strPrev = g_strAccNoFormat.Substring(0, intPlaceholderIndex)
                    strAfter = g_strAccNoFormat.Substring(intPlaceholderIndex + 7)

                    If radPrefixAccNo.Checked Then
                        intCRLFindex = strPrev.IndexOf("<13,10>")
                        If intCRLFindex > -1 Then
                            strPrev = strPrev.Remove(intCRLFindex, 7)
                        End If
                    Else
                        intCRLFindex = strAfter.IndexOf("<13,10>")
                        If intCRLFindex > -1 Then
                            strAfter = strAfter.Remove(intCRLFindex, 7)
                        End If
                    End If
                    strPrevText = g_strAccNoFormat
                    g_strAccNoFormat = ""

                    g_strAccNoFormat = strPrev + "<ACCNO>" + strAfter

                    txtAccountNoFormat.Text = g_strAccNoFormat
                    g_strFinalFormat = g_strFinalFormat.Replace(strPrevText, g_strAccNoFormat)


                End If
            End If
            txtOutput.Text = g_strFinalFormat
            lblResult.Text = ""
        Catch ex As Exception
            ' Errors are only logged, and any assignment made before the failure is kept.
            WriteToLogFile("RemoveCRLF", ex.Message)
            lblResult.Text = ""
        End Try
    End Sub

    Private Sub btnAddSpace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddSpace.Click
        Dim strPrevText As String = ""
        If grpFinalPreSuf.Visible Then
            If radPrefixFinal.Checked Then
                g_strFinalFormat = "<32>" + g_strFinalFormat
            Else
                g_strFinalFormat = g_strFinalFormat + "<32>"
            End If
            txtOutput.Text = g_strFinalFormat
            lblResult.Text = ""
        Else
            If chkChequeNoEdit.Checked Then
                strPrevText = g_strChequeNoFormat
                If radPrefixChqNo.Checked Then
                    g_strChequeNoFormat = "<32>" + g_strChequeNoFormat
                Else
                    g_strChequeNoFormat = g_strChequeNoFormat + "<32>"
                End If
                txtChequeNoFormat.Text = g_strChequeNoFormat
                g_strFinalFormat = g_strFinalFormat.Replace(strPrevText, g_strChequeNoFormat)
            ElseIf chkBSBEdit.Checked Then
                strPrevText = g_strBSBFormat
                If radPrefixBSB.Checked Then
                    g_strBSBFormat = "<32>" + g_strBSBFormat
                Else
                    g_strBSBFormat = g_strBSBFormat + "<32>"
                End If
                txtBSBFormat.Text = g_strBSBFormat
                g_strFinalFormat = g_strFinalFormat.Replace(strPrevText, g_strBSBFormat)
            ElseIf chkAccNoEdit.Checked Then
                strPrevText = g_strAccNoFormat
                If radPrefixAccNo.Checked Then
                    g_strAccNoFormat = "<32>" + g_strAccNoFormat
                Else
                    g_strAccNoFormat = g_strAccNoFormat + "<32>"
                End If
                txtAccountNoFormat.Text = g_strAccNoFormat
                g_strFinalFormat = g_strFinalFormat.Replace(strPrevText, g_strAccNoFormat)
            End If
            txtOutput.Text = g_strFinalFormat
            lblResult.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Works like CR LF removal but uses the 4-character "&lt;32&gt;" marker. It removes a space
    ''' marker, not a literal space.
    ''' </summary>
    Private Sub btnRemoveSpace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveSpace.Click
        Dim intPlaceholderIndex As Integer = 0
        Dim intSpaceIndex As Integer = 0
        Dim strPrev As String = ""
        Dim strAfter As String = ""
        Dim strPrevText As String = ""
        Try
            If grpFinalPreSuf.Visible Then
                intPlaceholderIndex = g_strFinalFormat.IndexOf("Everything in the MICR line")
                If intPlaceholderIndex > -1 Then
                    strPrev = g_strFinalFormat.Substring(0, intPlaceholderIndex)
                    strAfter = g_strFinalFormat.Substring(intPlaceholderIndex + 27)
                    If radPrefixFinal.Checked Then
                        intSpaceIndex = strPrev.IndexOf("<32>")
                        If intSpaceIndex > -1 Then
                            strPrev = strPrev.Remove(intSpaceIndex, 4)
                        End If
                    Else
                        intSpaceIndex = strAfter.IndexOf("<32>")
                        If intSpaceIndex > -1 Then
                            strAfter = strAfter.Remove(intSpaceIndex, 4)
                        End If
                    End If
                    g_strFinalFormat = ""

                    g_strFinalFormat = strPrev + "Everything in the MICR line" + strAfter

                    txtOutput.Text = g_strFinalFormat

                End If
                Exit Sub
            End If
            If chkChequeNoEdit.Checked Then
                intPlaceholderIndex = g_strChequeNoFormat.IndexOf("<CHEQNO>")
                If intPlaceholderIndex > -1 Then
                    strPrev = g_strChequeNoFormat.Substring(0, intPlaceholderIndex)
                    strAfter = g_strChequeNoFormat.Substring(intPlaceholderIndex + 8)

                    If radPrefixChqNo.Checked Then
                        intSpaceIndex = strPrev.IndexOf("<32>")
                        If intSpaceIndex > -1 Then
                            strPrev = strPrev.Remove(intSpaceIndex, 4)
                        End If
                    Else
                        intSpaceIndex = strAfter.IndexOf("<32>")
                        If intSpaceIndex > -1 Then
                            strAfter = strAfter.Remove(intSpaceIndex, 4)
                        End If
                    End If
                    strPrevText = g_strChequeNoFormat
                    g_strChequeNoFormat = ""

                    g_strChequeNoFormat = strPrev + "<CHEQNO>" + strAfter

                    txtChequeNoFormat.Text = g_strChequeNoFormat
                    g_strFinalFormat = g_strFinalFormat.Replace(strPrevText, g_strChequeNoFormat)


                End If

            ElseIf chkBSBEdit.Checked Then
                intPlaceholderIndex = g_strBSBFormat.IndexOf("<BSB>")
                If intPlaceholderIndex > -1 Then
                    strPrev = g_strBSBFormat.Substring(0, intPlaceholderIndex)
                    strAfter = g_strBSBFormat.Substring(intPlaceholderIndex + 5)

                    If radPrefixBSB.Checked Then
                        intSpaceIndex = strPrev.IndexOf("<32>")
                        If intSpaceIndex > -1 Then
                            strPrev = strPrev.Remove(intSpaceIndex, 4)
                        End If
                    Else
                        intSpaceIndex = strAfter.IndexOf("<32>")
                        If intSpaceIndex > -1 Then
                            strAfter = strAfter.Remove(intSpaceIndex, 4)
                        End If
                    End If
                    strPrevText = g_strBSBFormat
                    g_strBSBFormat = ""

                    g_strBSBFormat = strPrev + "<BSB>" + strAfter

                    txtBSBFormat.Text = g_strBSBFormat
                    g_strFinalFormat = g_strFinalFormat.Replace(strPrevText, g_strBSBFormat)


                End If
            ElseIf chkAccNoEdit.Checked Then
                intPlaceholderIndex = g_strAccNoFormat.IndexOf("<ACCNO>")
                If intPlaceholderIndex > -1 Then
                    strPrev = g_strAccNoFormat.Substring(0, intPlaceholderIndex)
                    strAfter = g_strAccNoFormat.Substring(intPlaceholderIndex + 7)

                    If radPrefixAccNo.Checked Then
                        intSpaceIndex = strPrev.IndexOf("<32>")
                        If intSpaceIndex > -1 Then
                            strPrev = strPrev.Remove(intSpaceIndex, 4)
                        End If
                    Else
                        intSpaceIndex = strAfter.IndexOf("<32>")
                        If intSpaceIndex > -1 Then
                            strAfter = strAfter.Remove(intSpaceIndex, 4)
                        End If
                    End If
                    strPrevText = g_strAccNoFormat
                    g_strAccNoFormat = ""

                    g_strAccNoFormat = strPrev + "<ACCNO>" + strAfter

                    txtAccountNoFormat.Text = g_strAccNoFormat
                    g_strFinalFormat = g_strFinalFormat.Replace(strPrevText, g_strAccNoFormat)


                End If
            End If
            txtOutput.Text = g_strFinalFormat
            lblResult.Text = ""
        Catch ex As Exception
            WriteToLogFile("RemoveSPACE", ex.Message)
            lblResult.Text = ""
        End Try
    End Sub

    Private Sub btnAddDelimeter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddDelimeter.Click
        Dim strPrevText As String = ""
        ' When validation fails, nothing is added.
        If Not ValidateDelimeterInput() Then
            Exit Sub
        End If
        If grpFinalPreSuf.Visible Then
            If radPrefixFinal.Checked Then
                ' The delimiter is trimmed and wrapped in angle brackets, so "," is stored as
                ' "<,>".
                g_strFinalFormat = "<" + txtDelimeter.Text.Trim + ">" + g_strFinalFormat
            Else
                g_strFinalFormat = g_strFinalFormat + "<" + txtDelimeter.Text.Trim + ">"
            End If
            txtOutput.Text = g_strFinalFormat
            lblResult.Text = ""
            Exit Sub
        End If
        If chkChequeNoEdit.Checked Then
            strPrevText = g_strChequeNoFormat
            If radPrefixChqNo.Checked Then
                g_strChequeNoFormat = "<" + txtDelimeter.Text.Trim + ">" + g_strChequeNoFormat
            Else
                g_strChequeNoFormat = g_strChequeNoFormat + "<" + txtDelimeter.Text.Trim + ">"
            End If
            txtChequeNoFormat.Text = g_strChequeNoFormat
            g_strFinalFormat = g_strFinalFormat.Replace(strPrevText, g_strChequeNoFormat)
        ElseIf chkBSBEdit.Checked Then
            strPrevText = g_strBSBFormat

            If radPrefixBSB.Checked Then
                g_strBSBFormat = "<" + txtDelimeter.Text.Trim + ">" + g_strBSBFormat
            Else
                g_strBSBFormat = g_strBSBFormat + "<" + txtDelimeter.Text.Trim + ">"
            End If
            txtBSBFormat.Text = g_strBSBFormat
            g_strFinalFormat = g_strFinalFormat.Replace(strPrevText, g_strBSBFormat)
        ElseIf chkAccNoEdit.Checked Then
            strPrevText = g_strAccNoFormat
            If radPrefixAccNo.Checked Then
                g_strAccNoFormat = "<" + txtDelimeter.Text.Trim + ">" + g_strAccNoFormat
            Else
                g_strAccNoFormat = g_strAccNoFormat + "<" + txtDelimeter.Text.Trim + ">"
            End If
            txtAccountNoFormat.Text = g_strAccNoFormat
            g_strFinalFormat = g_strFinalFormat.Replace(strPrevText, g_strAccNoFormat)
        Else
            ' With no field selected only this message appears; the output box is still refreshed
            ' below.
            MsgBox("Please select a field to configure", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "Adding Delimeter")
        End If
        txtOutput.Text = g_strFinalFormat
        lblResult.Text = ""

    End Sub

    Private Sub btnRemoveDelimeter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveDelimeter.Click
        Dim intPlaceholderIndex As Integer = 0
        Dim intDelimeterIndex As Integer = 0
        Dim strPrev As String = ""
        Dim strAfter As String = ""
        Dim strPrevText As String = ""
        Try
            If Not ValidateDelimeterInput() Then
                Exit Sub
            End If
            If grpFinalPreSuf.Visible Then
                RemoveMarker("<" & txtDelimeter.Text.Trim & ">")
                Exit Sub
            End If

            If chkChequeNoEdit.Checked Then
                intPlaceholderIndex = g_strChequeNoFormat.IndexOf("<CHEQNO>")
                If intPlaceholderIndex > -1 Then
                    strPrev = g_strChequeNoFormat.Substring(0, intPlaceholderIndex)
                    strAfter = g_strChequeNoFormat.Substring(intPlaceholderIndex + 8)

                    If radPrefixChqNo.Checked Then
                        ' The removed length is the trimmed box text plus 2 for the brackets. For
                        ' example, "," removes the 3 characters "<,>".
                        intDelimeterIndex = strPrev.IndexOf("<" & txtDelimeter.Text.Trim & ">")
                        If intDelimeterIndex > -1 Then
                            strPrev = strPrev.Remove(intDelimeterIndex, txtDelimeter.Text.Trim.Length + 2)
                        End If
                    Else
                        intDelimeterIndex = strAfter.IndexOf("<" & txtDelimeter.Text.Trim & ">")
                        If intDelimeterIndex > -1 Then
                            strAfter = strAfter.Remove(intDelimeterIndex, txtDelimeter.Text.Trim.Length + 2)
                        End If
                    End If
                    strPrevText = g_strChequeNoFormat
                    g_strChequeNoFormat = ""

                    g_strChequeNoFormat = strPrev + "<CHEQNO>" + strAfter

                    txtChequeNoFormat.Text = g_strChequeNoFormat
                    g_strFinalFormat = g_strFinalFormat.Replace(strPrevText, g_strChequeNoFormat)


                End If

            ElseIf chkBSBEdit.Checked Then
                intPlaceholderIndex = g_strBSBFormat.IndexOf("<BSB>")
                If intPlaceholderIndex > -1 Then
                    strPrev = g_strBSBFormat.Substring(0, intPlaceholderIndex)
                    strAfter = g_strBSBFormat.Substring(intPlaceholderIndex + 5)

                    If radPrefixBSB.Checked Then
                        intDelimeterIndex = strPrev.IndexOf("<" & txtDelimeter.Text.Trim & ">")
                        If intDelimeterIndex > -1 Then
                            strPrev = strPrev.Remove(intDelimeterIndex, txtDelimeter.Text.Trim.Length + 2)
                        End If
                    Else
                        intDelimeterIndex = strAfter.IndexOf("<" & txtDelimeter.Text.Trim & ">")
                        If intDelimeterIndex > -1 Then
                            strAfter = strAfter.Remove(intDelimeterIndex, txtDelimeter.Text.Trim.Length + 2)
                        End If
                    End If
                    strPrevText = g_strBSBFormat
                    g_strBSBFormat = ""

                    g_strBSBFormat = strPrev + "<BSB>" + strAfter

                    txtBSBFormat.Text = g_strBSBFormat
                    g_strFinalFormat = g_strFinalFormat.Replace(strPrevText, g_strBSBFormat)


                End If
            ElseIf chkAccNoEdit.Checked Then
                intPlaceholderIndex = g_strAccNoFormat.IndexOf("<ACCNO>")
                If intPlaceholderIndex > -1 Then
                    strPrev = g_strAccNoFormat.Substring(0, intPlaceholderIndex)
                    strAfter = g_strAccNoFormat.Substring(intPlaceholderIndex + 7)

                    If radPrefixAccNo.Checked Then
                        intDelimeterIndex = strPrev.IndexOf("<" & txtDelimeter.Text.Trim & ">")
                        If intDelimeterIndex > -1 Then
                            strPrev = strPrev.Remove(intDelimeterIndex, txtDelimeter.Text.Trim.Length + 2)
                        End If
                    Else
                        intDelimeterIndex = strAfter.IndexOf("<" & txtDelimeter.Text.Trim & ">")
                        If intDelimeterIndex > -1 Then
                            strAfter = strAfter.Remove(intDelimeterIndex, txtDelimeter.Text.Trim.Length + 2)
                        End If
                    End If
                    strPrevText = g_strAccNoFormat
                    g_strAccNoFormat = ""

                    g_strAccNoFormat = strPrev + "<ACCNO>" + strAfter

                    txtAccountNoFormat.Text = g_strAccNoFormat
                    g_strFinalFormat = g_strFinalFormat.Replace(strPrevText, g_strAccNoFormat)


                End If
            Else
                MsgBox("Please select a field to configure", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "Removing Delimeter")
            End If

            txtOutput.Text = g_strFinalFormat
            lblResult.Text = ""
        Catch ex As Exception
            WriteToLogFile("Delimeter", ex.Message)
            lblResult.Text = ""
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Tab 0 saves the cheque settings, tab 1 the card-reader settings, and any other tab the
        ' two timeouts.
        If TabControl1.SelectedIndex = 0 Then
            SaveCheckSettings()
        ElseIf TabControl1.SelectedIndex = 1 Then
            SaveMSRSettings()
        Else
            Dim strPrompt As String = "Are you sure to change TimeOut Settings? If yes, Please Restart Application for new changes to take effect! "
            ' The timeouts are written only on Yes, exactly as typed. The prompt tells the user
            ' they take effect after a restart.
            If MessageBox.Show(strPrompt, "TimeOuts Update", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                WriteSetting("CheckReadingTimeout", txtCheckTimeOut.Text)
                WriteSetting("MSRReadingTimeout", txtMSRTimeOut.Text)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Saves the cheque format and image settings, and reports the outcome in lblResult.
    ''' </summary>
    Private Sub SaveCheckSettings()
        Dim blnSaved As Boolean
        Dim blnSaveImage As Boolean
        Dim blnvalidate As Boolean
        Dim blnSaveFilePath As Boolean

        'NOTE****** allows override format always
        If g_arrFieldFormats.Count = 0 Then
            ' VB's And does not short-circuit, so all three saves run even after one returns
            ' False, and the result is True only if every one succeeded. When no field formats are
            ' stored, validation and SaveFormatToArrList are skipped.
            If SaveFormatFilePathInUse() And SaveImageSettingToFile() And SaveFormatToFile() Then
                blnSaved = True
            Else
                blnSaved = False
            End If
        Else
            ' If validation fails, nothing is written and blnSaved stays False, so the error text
            ' is shown.
            blnvalidate = ValidateFormatSettingInput()
            If blnvalidate Then
                ' And still runs all three calls after a failure. The image settings are saved
                ' only when all three return True.
                blnSaveFilePath = SaveFormatFilePathInUse() And SaveFormatToArrList() And SaveFormatToFile()
                If blnSaveFilePath Then
                    blnSaveImage = SaveImageSettingToFile()
                    If blnSaveImage Then
                        ' Format values are cleared only after the format and the image settings
                        ' have both saved. On any failure they stay in place for another attempt.
                        ClearFormatValues()
                        blnSaved = True
                    End If

                Else
                    blnSaved = False
                End If
            End If
        End If
        If blnSaved Then
            lblResult.Text = "Saved successfully"
        Else
            lblResult.Text = "Error. Saved failed"
        End If

    End Sub

    ''' <summary>
    ''' Moves the cheque-number token one place earlier in the whole-line format.
    ''' </summary>
    Private Sub btnUpChqNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpChqNo.Click
        Dim strRes() As String = Nothing
        Dim strPrev As String
        Dim intIndex As Integer
        Dim i As Integer
        strPrev = ""
        Try
            ' The split is on literal spaces, not on "<32>" markers, so a field moves only if a
            ' real space separates it from its neighbour. Consecutive spaces give empty tokens,
            ' and each of those counts as a position.
            strRes = g_strFinalFormat.Split(Chr(32))
            If Not (strRes Is Nothing) Then
                For intIndex = 0 To strRes.Length - 1
                    ' The match is a case-insensitive substring test, and only the first matching
                    ' token moves, swapping with the token before it. For example, "A <CHEQNO>"
                    ' becomes "<CHEQNO> A". A match at index 0 changes nothing.
                    If strRes(intIndex).ToLower.Contains("cheqno") Then
                        If intIndex > 0 Then
                            strPrev = strRes(intIndex - 1)
                            strRes(intIndex - 1) = strRes(intIndex)
                            strRes(intIndex) = strPrev
                            ' Only g_strFinalFormat and txtOutput change; the field format boxes
                            ' stay as they were.
                            g_strFinalFormat = ""
                            For i = 0 To strRes.Length - 1
                                g_strFinalFormat = g_strFinalFormat + strRes(i) + " "

                            Next
                            ' Drops the space added after the last token. The string always has at
                            ' least one character here, because every token adds a space.
                            g_strFinalFormat = g_strFinalFormat.Substring(0, g_strFinalFormat.Length - 1)
                            txtOutput.Text = g_strFinalFormat
                            ' After a successful move, lblResult is left unchanged.
                            Exit Sub
                        End If
                    End If
                Next
            End If
            lblResult.Text = ""
        Catch ex As Exception
            WriteToLogFile("CheqNoUp", ex.Message)
            lblResult.Text = ""
        End Try
    End Sub

    Private Sub btnUpBSB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpBSB.Click
        Dim strRes() As String = Nothing
        Dim strPrev As String
        Dim intIndex As Integer
        Dim i As Integer
        strPrev = ""
        Try
            strRes = g_strFinalFormat.Split(Chr(32))
            If Not (strRes Is Nothing) Then
                For intIndex = 0 To strRes.Length - 1
                    ' The first token containing "bsb", in any case, is the one that moves.
                    If strRes(intIndex).ToLower.Contains("bsb") Then
                        If intIndex > 0 Then
                            strPrev = strRes(intIndex - 1)
                            strRes(intIndex - 1) = strRes(intIndex)
                            strRes(intIndex) = strPrev
                            g_strFinalFormat = ""
                            For i = 0 To strRes.Length - 1
                                g_strFinalFormat = g_strFinalFormat + strRes(i) + " "

                            Next
                            g_strFinalFormat = g_strFinalFormat.Substring(0, g_strFinalFormat.Length - 1)
                            txtOutput.Text = g_strFinalFormat
                            Exit Sub

                        End If
                    End If
                Next

            End If
            lblResult.Text = ""
        Catch ex As Exception
            WriteToLogFile("BSBUp", ex.Message)
            lblResult.Text = ""
        End Try
    End Sub

End Class
