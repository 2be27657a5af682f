Option Explicit On

Imports System.IO
Imports System.Management
Imports Infragistics.Win.UltraWinEditors

Partial Public Class frmSettings
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Moves the first token containing "bsb2" one place left in the space-separated
    ''' g_strFinalFormat. Tokens match case-insensitively on a substring. A match at position 0 is
    ''' not moved, and the search goes on to later tokens.
    ''' </summary>
    Private Sub btnUpBSB2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim strArrValues As String() = Nothing
        Dim strSaveElement As String = ""

        Try
            ' Splitting on single spaces keeps empty entries for double spaces, and each one
            ' counts as a position in the swap.
            strArrValues = g_strFinalFormat.Split(New Char() {" "c})
            If strArrValues Is Nothing = False Then
                For i As Integer = 0 To (strArrValues.Length - 1)
                    If strArrValues(i).ToLower.Contains("bsb2") Then
                        If i > 0 Then
                            'Switch the element up by one notch
                            strSaveElement = strArrValues(i - 1)
                            strArrValues(i - 1) = strArrValues(i)
                            strArrValues(i) = strSaveElement
                            g_strFinalFormat = ""
                            ' rearrange the array
                            For j As Integer = 0 To (strArrValues.Length - 1)
                                g_strFinalFormat += strArrValues(j) & " "
                            Next
                            ' This drops the trailing space added by the join loop. For example,
                            ' "<CHEQNO> <ACCNO> <BSB> " becomes "<CHEQNO> <ACCNO> <BSB>".
                            g_strFinalFormat = g_strFinalFormat.Substring(0, g_strFinalFormat.Length - 1)
                            txtOutput.Text = g_strFinalFormat
                            ' A successful move returns here, so lblResult is cleared only when
                            ' nothing moved.
                            Exit Sub
                        End If
                    End If
                Next
            End If
            lblResult.Text = ""
        Catch ex As Exception
            WriteToLogFile("BSB2Up", ex.Message)
            lblResult.Text = ""
        End Try
    End Sub

    ''' <summary>
    ''' Moves the first movable token containing "accno" one place left. For example,
    ''' "&lt;CHEQNO&gt; &lt;BSB&gt; &lt;ACCNO&gt;" becomes "&lt;CHEQNO&gt; &lt;ACCNO&gt;
    ''' &lt;BSB&gt;".
    ''' </summary>
    Private Sub btnUpAccNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpAccNo.Click

        Dim strArrValues As String() = Nothing
        Dim strSaveElement As String = ""

        Try
            strArrValues = g_strFinalFormat.Split(New Char() {" "c})
            If strArrValues Is Nothing = False Then
                For i As Integer = 0 To (strArrValues.Length - 1)
                    If strArrValues(i).ToLower.Contains("accno") Then
                        If i > 0 Then
                            'Switch the element up by one notch
                            strSaveElement = strArrValues(i - 1)
                            strArrValues(i - 1) = strArrValues(i)
                            strArrValues(i) = strSaveElement
                            g_strFinalFormat = ""
                            ' rearrange the array
                            For j As Integer = 0 To (strArrValues.Length - 1)
                                g_strFinalFormat += strArrValues(j) & " "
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
            WriteToLogFile("AccNoUp", ex.Message)
            lblResult.Text = ""
        End Try
    End Sub

    ''' <summary>
    ''' Moves the first token containing "cheqno" one place right. A match in the last position is
    ''' not moved.
    ''' </summary>
    Private Sub btnDownChqNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownChqNo.Click
        Dim strArrValues As String() = Nothing
        Dim strSaveElement As String = ""

        Try
            strArrValues = g_strFinalFormat.Split(New Char() {" "c})
            If strArrValues Is Nothing = False Then
                For i As Integer = 0 To (strArrValues.Length - 1)
                    If strArrValues(i).ToLower.Contains("cheqno") Then
                        If i < strArrValues.Length - 1 Then
                            'Switch the element down by one notch
                            strSaveElement = strArrValues(i + 1)
                            strArrValues(i + 1) = strArrValues(i)
                            strArrValues(i) = strSaveElement
                            g_strFinalFormat = ""
                            ' rearrange the array
                            For j As Integer = 0 To (strArrValues.Length - 1)
                                g_strFinalFormat += strArrValues(j) & " "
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
            WriteToLogFile("CheqNoDown", ex.Message)
            lblResult.Text = ""
        End Try
    End Sub

    Private Sub btnDownBSB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownBSB.Click
        Dim strArrValues As String() = Nothing
        Dim strSaveElement As String = ""

        Try
            strArrValues = g_strFinalFormat.Split(New Char() {" "c})
            If strArrValues Is Nothing = False Then
                For i As Integer = 0 To (strArrValues.Length - 1)
                    ' This matches the first token containing "bsb", case-insensitively, so a
                    ' "bsb2" token earlier in the list would be the one moved.
                    If strArrValues(i).ToLower.Contains("bsb") Then
                        If i < strArrValues.Length - 1 Then
                            'Switch the element down by one notch
                            strSaveElement = strArrValues(i + 1)
                            strArrValues(i + 1) = strArrValues(i)
                            strArrValues(i) = strSaveElement
                            g_strFinalFormat = ""
                            ' rearrange the array
                            For j As Integer = 0 To (strArrValues.Length - 1)
                                g_strFinalFormat += strArrValues(j) & " "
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
            WriteToLogFile("Bsb1Down", ex.Message)
            lblResult.Text = ""
        End Try
    End Sub

    ''' <summary>
    ''' Moves the first token containing "bsb2" one place right. A match in the last position is not
    ''' moved.
    ''' </summary>
    Private Sub btnDownBSB2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim strArrValues As String() = Nothing
        Dim strSaveElement As String = ""

        Try
            strArrValues = g_strFinalFormat.Split(New Char() {" "c})
            If strArrValues Is Nothing = False Then
                For i As Integer = 0 To (strArrValues.Length - 1)
                    If strArrValues(i).ToLower.Contains("bsb2") Then
                        If i < strArrValues.Length - 1 Then
                            'Switch the element down by one notch
                            strSaveElement = strArrValues(i + 1)
                            strArrValues(i + 1) = strArrValues(i)
                            strArrValues(i) = strSaveElement
                            g_strFinalFormat = ""
                            ' rearrange the array
                            For j As Integer = 0 To (strArrValues.Length - 1)
                                g_strFinalFormat += strArrValues(j) & " "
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
            WriteToLogFile("Bsb2Down", ex.Message)
            lblResult.Text = ""
        End Try
    End Sub

    ''' <summary>
    ''' Moves the first token containing "accno" one place right. For example, "&lt;ACCNO&gt;
    ''' &lt;BSB&gt;" becomes "&lt;BSB&gt; &lt;ACCNO&gt;".
    ''' </summary>
    Private Sub btnDownAccNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownAccNo.Click
        Dim strArrValues As String() = Nothing
        Dim strSaveElement As String = ""

        Try
            strArrValues = g_strFinalFormat.Split(New Char() {" "c})
            If strArrValues Is Nothing = False Then
                For i As Integer = 0 To (strArrValues.Length - 1)
                    If strArrValues(i).ToLower.Contains("accno") Then
                        If i < strArrValues.Length - 1 Then
                            'Switch the element down by one notch
                            strSaveElement = strArrValues(i + 1)
                            strArrValues(i + 1) = strArrValues(i)
                            strArrValues(i) = strSaveElement
                            g_strFinalFormat = ""
                            ' rearrange the array
                            For j As Integer = 0 To (strArrValues.Length - 1)
                                g_strFinalFormat += strArrValues(j) & " "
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
            WriteToLogFile("AccNoDown", ex.Message)
            lblResult.Text = ""
        End Try
    End Sub

    Private Sub btnAscii_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAscii.Click
        ' Opens the ASCII reference form modally, so this handler waits until it closes.
        Dim frmAsciiStandard As New frmAsciiStandard
        frmAsciiStandard.ShowDialog()
    End Sub

    Private Sub btnExtendedAscii_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExtendedAscii.Click
        Dim frmAsciiExtended As New frmAsciiExtended
        frmAsciiExtended.ShowDialog()
    End Sub

    Private Sub chkCheqNo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCheqNo.CheckedChanged
        If chkCheqNo.Checked Then
            chkChequeNoEdit.Enabled = True
            ' Before loading has finished, the token is appended only if it was already found in
            ' the saved format.
            If m_intCheqNoIndexInFormatString <> -1 Or m_blnLoadFinished = True Then
                If g_strChequeNoFormat.Length = 0 Then g_strChequeNoFormat = "<CHEQNO>"
                ' The token is appended only when it is missing, so the same field is never added
                ' twice.
                If g_strFinalFormat.IndexOf(g_strChequeNoFormat) = -1 Then
                    g_strFinalFormat = g_strFinalFormat.Insert(g_strFinalFormat.Length, " " & g_strChequeNoFormat)
                    g_strFinalFormat = g_strFinalFormat.Trim
                    txtOutput.Text = g_strFinalFormat
                    ' 0 is only a marker for "present", not the token's real position.
                    m_intCheqNoIndexInFormatString = 0
                End If
            End If
        Else
            chkChequeNoEdit.Enabled = False
            chkChequeNoEdit.Checked = False
            ' With no token there is nothing to remove, and this exit also skips the label reset
            ' and PopulateSeparatedFormats.
            If g_strChequeNoFormat.Length = 0 Then Exit Sub
            ' This stores a character position, or -1 when the token is absent. While loading, -1
            ' stops a later check from re-adding the field.
            m_intCheqNoIndexInFormatString = g_strFinalFormat.IndexOf(g_strChequeNoFormat)
            If m_intCheqNoIndexInFormatString > -1 Then
                ' When the token ends the string, only its own characters go and Trim drops the
                ' space before it; otherwise the following space goes with it. For example,
                ' "<CHEQNO> <BSB>" loses 9 characters and leaves "<BSB>".
                If m_intCheqNoIndexInFormatString + g_strChequeNoFormat.Length >= g_strFinalFormat.Length Then
                    g_strFinalFormat = g_strFinalFormat.Remove(m_intCheqNoIndexInFormatString, g_strChequeNoFormat.Length)
                Else
                    g_strFinalFormat = g_strFinalFormat.Remove(m_intCheqNoIndexInFormatString, g_strChequeNoFormat.Length + 1)
                End If
                g_strFinalFormat = g_strFinalFormat.Trim
                txtOutput.Text = g_strFinalFormat
                ' Clearing the token means the next check falls back to the default "<CHEQNO>", so
                ' any edited form of the token is lost.
                g_strChequeNoFormat = ""
            End If
        End If
        lblResult.Text = ""
        PopulateSeparatedFormats()
    End Sub

    Private Sub chkBSB_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBSB.CheckedChanged
        If chkBSB.Checked Then
            chkBSBEdit.Enabled = True
            If m_intBSBIndexInFormatString <> -1 Or m_blnLoadFinished = True Then
                If g_strBSBFormat.Length = 0 Then g_strBSBFormat = "<BSB>"
                If g_strFinalFormat.IndexOf(g_strBSBFormat) = -1 Then
                    g_strFinalFormat = g_strFinalFormat.Insert(g_strFinalFormat.Length, " " & g_strBSBFormat)
                    g_strFinalFormat = g_strFinalFormat.Trim
                    txtOutput.Text = g_strFinalFormat
                    m_intBSBIndexInFormatString = 0
                End If
            End If
        Else
            chkBSBEdit.Enabled = False
            chkBSBEdit.Checked = False
            If g_strBSBFormat.Length = 0 Then Exit Sub
            m_intBSBIndexInFormatString = g_strFinalFormat.IndexOf(g_strBSBFormat)
            If m_intBSBIndexInFormatString > -1 Then
                ' The token at the end loses only its own characters and Trim drops the space
                ' before it; elsewhere the following space goes too.
                If m_intBSBIndexInFormatString + g_strBSBFormat.Length >= g_strFinalFormat.Length Then
                    g_strFinalFormat = g_strFinalFormat.Remove(m_intBSBIndexInFormatString, g_strBSBFormat.Length)
                Else
                    g_strFinalFormat = g_strFinalFormat.Remove(m_intBSBIndexInFormatString, g_strBSBFormat.Length + 1)
                End If
                g_strFinalFormat = g_strFinalFormat.Trim
                txtOutput.Text = g_strFinalFormat
                ' An empty token makes the next check fall back to "<BSB>".
                g_strBSBFormat = ""
            End If
        End If
        lblResult.Text = ""
        PopulateSeparatedFormats()
    End Sub

    Private Sub chkAccNo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAccNo.CheckedChanged
        If chkAccNo.Checked Then
            chkAccNoEdit.Enabled = True
            If m_intAccNoIndexInFormatString <> -1 Or m_blnLoadFinished = True Then
                If g_strAccNoFormat.Length = 0 Then g_strAccNoFormat = "<ACCNO>"
                If g_strFinalFormat.IndexOf(g_strAccNoFormat) = -1 Then
                    g_strFinalFormat = g_strFinalFormat.Insert(g_strFinalFormat.Length, " " & g_strAccNoFormat)
                    g_strFinalFormat = g_strFinalFormat.Trim
                    txtOutput.Text = g_strFinalFormat
                    m_intAccNoIndexInFormatString = 0
                End If
            End If
        Else
            chkAccNoEdit.Enabled = False
            chkAccNoEdit.Checked = False
            If g_strAccNoFormat.Length = 0 Then Exit Sub
            m_intAccNoIndexInFormatString = g_strFinalFormat.IndexOf(g_strAccNoFormat)
            If m_intAccNoIndexInFormatString > -1 Then
                ' The token at the end loses only its own characters and Trim drops the space
                ' before it; elsewhere the following space goes too.
                If m_intAccNoIndexInFormatString + g_strAccNoFormat.Length >= g_strFinalFormat.Length Then
                    g_strFinalFormat = g_strFinalFormat.Remove(m_intAccNoIndexInFormatString, g_strAccNoFormat.Length)
                Else
                    g_strFinalFormat = g_strFinalFormat.Remove(m_intAccNoIndexInFormatString, g_strAccNoFormat.Length + 1)
                End If
                g_strFinalFormat = g_strFinalFormat.Trim
                txtOutput.Text = g_strFinalFormat
                ' An empty token makes the next check fall back to "<ACCNO>".
                g_strAccNoFormat = ""
            End If
        End If
        lblResult.Text = ""
        PopulateSeparatedFormats()
    End Sub

    Private Sub btnImagePath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImagePath.Click
        If FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            g_strImagePath = FolderBrowserDialog1.SelectedPath
            txtImagePath.Text = g_strImagePath
        End If

        lblResult.Text = ""
    End Sub

    Private Sub chkAddDateToFileName_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAddDateToFileName.CheckedChanged
        Dim intPos As Integer = -1
        If chkAddDateToFileName.Checked Then
            ' The Contains check keeps the date marker from being appended twice.
            If g_strImageFileNameForDisplay.Contains("_[Date (ddmmyy)]") = False Then
                g_strImageFileNameForDisplay += "_[Date (ddmmyy)]"
            End If
        Else
            intPos = g_strImageFileNameForDisplay.IndexOf("_[Date (ddmmyy)]")
            If intPos > -1 Then
                g_strImageFileNameForDisplay = g_strImageFileNameForDisplay.Remove(intPos, "_[Date (ddmmyy)]".Length)
            End If
        End If
        lblResult.Text = ""
    End Sub

    Private Sub chkAddTimeToFileName_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAddTimeToFileName.CheckedChanged
        Dim intPos As Integer = -1
        If chkAddTimeToFileName.Checked Then
            If g_strImageFileNameForDisplay.Contains("_[Time (hhmmss)]") = False Then
                g_strImageFileNameForDisplay += "_[Time (hhmmss)]"
            End If
        Else
            ' The search uses only "_[Time", but the removal length is always that of the full
            ' "_[Time (hhmmss)]" marker.
            intPos = g_strImageFileNameForDisplay.IndexOf("_[Time")
            If intPos > -1 Then
                g_strImageFileNameForDisplay = g_strImageFileNameForDisplay.Remove(intPos, "_[Time (hhmmss)]".Length)
            End If
        End If
        lblResult.Text = ""
    End Sub

    Private Sub chkFill_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFill.CheckedChanged
        ' Only unchecking clears the fill settings, so a later re-check starts with empty fields
        ' and no side selected.
        If chkFill.Checked = False Then
            txtFillLength.Text = ""
            txtFillChar.Text = ""
            radFillBoth.Checked = False
            radFillLeft.Checked = False
            radFillRight.Checked = False
        End If
        lblResult.Text = ""
    End Sub

    Private Sub chkReplace_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkReplace.CheckedChanged
        ' Unchecking clears both replace characters.
        If chkReplace.Checked = False Then
            txtOldChar.Text = ""
            txtNewChar.Text = ""
        End If
        lblResult.Text = ""
    End Sub

    Private Sub chkSplit_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSplit.CheckedChanged
        ' Unchecking clears the split character and the formats between splits.
        If chkSplit.Checked = False Then
            txtSplitChar.Text = ""
            txtFormatsBetweenSplits.Text = ""
        End If
        lblResult.Text = ""
    End Sub

    Private Sub cboPredefinedFormats_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPredefinedFormats.SelectedIndexChanged
        If cboPredefinedFormats.SelectedIndex <> -1 Then
            If cboPredefinedFormats.SelectedIndex = 0 Then
                ' Entry 0 always maps to the fixed Format.imagesafe file, whatever text the list
                ' shows for it.
                g_strFormatFilePath = g_strPredefinedFormatPath & "\Format.imagesafe"
            Else
                g_strFormatFilePath = g_strPredefinedFormatPath & "\" & cboPredefinedFormats.Text & ".imagesafe"
            End If

            LoadImageFileSetting()
            LoadFormat(g_strFormatFilePath)
            GetIndividualFormats()
            InitializeFieldsInUse()
            ' The output box is refreshed only after the format has been loaded and split into its
            ' fields.
            txtOutput.Text = g_strFinalFormat

            txtImageFileName.Text = g_strImageFileName

            ' Setting Checked here raises the date and time CheckedChanged handlers, which add or
            ' remove their markers in g_strImageFileNameForDisplay again.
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

            InitializeFormWithPredefinedFormats()
        End If

    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        ' The card-reader tab reloads its options from the file each time it is selected.
        If TabControl1.SelectedIndex = 1 Then
            GetMSRFormatFilePathInUse()
            GetPredefinedMSRFormats()
            LoadMSRFormat(g_strMSRFormatFilePath)
            InitializeForm()
        End If
    End Sub

    ''' <summary>
    ''' In card-number-only mode the track choice, BIN and sentinel removal and single message do not
    ''' apply: their controls are disabled, keeping their values.
    ''' </summary>
    Private Sub chkReadCardOnly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkReadCardOnly.CheckedChanged
        grpMSRFieldSelection.Enabled = Not chkReadCardOnly.Checked
        chkRemoveBin.Enabled = Not chkReadCardOnly.Checked
        chkRemoveLeadingSen.Enabled = Not chkReadCardOnly.Checked
        chkRemoveEndSen.Enabled = Not chkReadCardOnly.Checked
        chkMsgSingle.Enabled = Not chkReadCardOnly.Checked
        lblResult.Text = ""
    End Sub

    Private Function SaveMSRFormatToObject() As Boolean
        ' The arguments are positional and must follow the clsMSR constructor order, which differs
        ' from the order written to the file.
        g_objMSR = New clsMSR(chkTrack1.Checked, chkTrack2.Checked, chkTrack3.Checked, chkCR.Checked, chkRemoveLeadingSen.Checked, _
                              chkRemoveEndSen.Checked, chkReadCardOnly.Checked, chkRemoveBin.Checked, chkSTX.Checked, chkETX.Checked, chkMsgSingle.Checked)

        ' This always reports success.
        Return True
    End Function

    Private Function SaveMSRFormatFilePathInUse() As Boolean

        Dim blnSuccess As Boolean = True
        Dim sw As StreamWriter = Nothing

        Try
            If File.Exists(g_strMSRFormatFilePathInUse) Then
                File.Delete(g_strMSRFormatFilePathInUse)
            End If
            sw = New StreamWriter(g_strMSRFormatFilePathInUse)
            ' Only the file name is stored, not the folder, so the reader has to combine it with
            ' the format folder.
            sw.WriteLine(Path.GetFileName(g_strMSRFormatFilePath))
            sw.Close()
        Catch ex As Exception
            WriteToLogFile("SaveMSRFormatFilePathInUse", ex.Message)
            If sw Is Nothing = False Then
                sw.Close()
                sw.Dispose()
            End If
            blnSuccess = False
        End Try
        Return blnSuccess
    End Function

    Public Function SaveMSRFormatToFile() As Boolean

        Dim blnSuccess As Boolean = True
        Dim sw As StreamWriter = Nothing
        Try
            ' With no clsMSR object nothing is written and False is returned, so
            ' SaveMSRFormatToObject has to run first.
            If g_objMSR Is Nothing = False Then
                If File.Exists(g_strMSRFormatFilePath) Then
                    File.Delete(g_strMSRFormatFilePath)
                End If
                sw = New StreamWriter(g_strMSRFormatFilePath)
                ' Header lines alternate with value lines. The values are the Boolean texts "True"
                ' or "False", comma-separated, in the order given by the header line above them.
                sw.WriteLine("Track1,Track2,Track2 - True = Enabled False = Disabled")
                sw.WriteLine(g_objMSR.IsTrack1.ToString() & "," & g_objMSR.IsTrack2.ToString() & "," & g_objMSR.IsTrack3.ToString())
                sw.WriteLine("OnlyReadCardNumber,AddCR,RemoveBIN,RemoveLeadSentinels,RemoveEndSentinels,STX,ETX,MsgSingle - True = Enabled False = Disabled")
                sw.WriteLine(g_objMSR.IsReadCardNumOnly.ToString + "," + g_objMSR.IsAddCR.ToString + "," + g_objMSR.IsRemoveBIN.ToString + "," + g_objMSR.IsRemoveLeadSen.ToString + "," + g_objMSR.IsRemoveEndSen.ToString + "," + g_objMSR.IsAddSTX.ToString + "," + g_objMSR.IsAddETX.ToString + "," + g_objMSR.IsMsgSingle.ToString)
                sw.Close()
            Else
                blnSuccess = False
            End If

        Catch ex As Exception
            WriteToLogFile("SaveMSRFormat", ex.Message)
            If sw Is Nothing = False Then
                sw.Close()
                sw.Dispose()
            End If
            blnSuccess = False
        End Try
        Return blnSuccess
    End Function

    Private Sub cboPredefinedMSRFormats_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPredefinedMSRFormats.SelectedIndexChanged
        If cboPredefinedMSRFormats.SelectedIndex <> -1 Then

            If cboPredefinedMSRFormats.SelectedIndex = 0 Then
                ' Entry 0 always maps to the fixed "MSR Format.imagesafe" file.
                g_strMSRFormatFilePath = g_strPredefinedMSRFormatPath & "\MSR Format.imagesafe"
            Else
                g_strMSRFormatFilePath = g_strPredefinedMSRFormatPath & "\" & cboPredefinedMSRFormats.Text & ".imagesafe"
            End If
            LoadMSRFormat(g_strMSRFormatFilePath)
            InitializeForm()
        End If
    End Sub

    ''' <summary>
    ''' Lists the predefined MSR formats as GetPredefinedFormats lists the cheque formats: entry 0,
    ''' "Use my custom design", stands for "MSR Format.imagesafe", and the format in use is selected.
    ''' </summary>
    Private Sub GetPredefinedMSRFormats()
        Try
            cboPredefinedMSRFormats.Items.Clear()
            cboPredefinedMSRFormats.Items.Add("Use my custom design")

            For Each oFileInfo As FileInfo In New DirectoryInfo(g_strPredefinedMSRFormatPath).GetFiles()
                If Not oFileInfo.Name.Equals("MSR Format.imagesafe") And Not oFileInfo.Name.Equals(Path.GetFileName(g_strMSRFormatFilePathInUse)) Then
                    cboPredefinedMSRFormats.Items.Add(oFileInfo.Name.Replace(".imagesafe", ""))
                End If
            Next
            If g_strMSRFormatFilePath.Equals(g_strPredefinedMSRFormatPath & "\MSR Format.imagesafe") Then
                cboPredefinedMSRFormats.SelectedIndex = 0
            Else
                cboPredefinedMSRFormats.Text = Path.GetFileName(g_strMSRFormatFilePath).Replace(".imagesafe", "")
            End If

        Catch ex As Exception
            WriteToLogFile("GetPredefinedMSRFormats", ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the eleven card-reader options of g_objMSR in the check boxes.
    ''' </summary>
    Private Sub InitializeForm()
        If g_objMSR Is Nothing Then
            ClearForm()
            Exit Sub
        End If
        Me.chkTrack1.Checked = g_objMSR.IsTrack1
        Me.chkTrack2.Checked = g_objMSR.IsTrack2
        Me.chkTrack3.Checked = g_objMSR.IsTrack3
        Me.chkReadCardOnly.Checked = g_objMSR.IsReadCardNumOnly
        Me.chkCR.Checked = g_objMSR.IsAddCR
        Me.chkRemoveBin.Checked = g_objMSR.IsRemoveBIN
        Me.chkRemoveLeadingSen.Checked = g_objMSR.IsRemoveLeadSen
        Me.chkRemoveEndSen.Checked = g_objMSR.IsRemoveEndSen
        Me.chkSTX.Checked = g_objMSR.IsAddSTX
        Me.chkETX.Checked = g_objMSR.IsAddETX
        Me.chkMsgSingle.Checked = g_objMSR.IsMsgSingle
    End Sub

    ''' <summary>
    ''' Saves the card-reader settings and reports the outcome in lblResult, as SaveCheckSettings does.
    ''' </summary>
    Private Sub SaveMSRSettings()
        If SaveMSRFormatToObject() And SaveMSRFormatFilePathInUse() And SaveMSRFormatToFile() Then
            lblResult.Text = "Saved successfully"
        Else
            lblResult.Text = "Error. Saved failed"
        End If
    End Sub

    ''' <summary>
    ''' Resets all eleven card-reader options to unchecked.
    ''' </summary>
    Private Sub ClearForm()
        Me.chkTrack1.Checked = False
        Me.chkTrack2.Checked = False
        Me.chkTrack3.Checked = False
        Me.chkReadCardOnly.Checked = False
        Me.chkCR.Checked = False
        Me.chkRemoveBin.Checked = False
        Me.chkRemoveLeadingSen.Checked = False
        Me.chkRemoveEndSen.Checked = False
        Me.chkSTX.Checked = False
        Me.chkETX.Checked = False
        Me.chkMsgSingle.Checked = False
    End Sub

End Class
