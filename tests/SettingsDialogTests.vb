''' <summary>
''' The settings dialog on a copy of the shipped files: the cheque format (Check Settings), the
''' card reader (MSR Settings), the timeouts (TimeOut Settings) and the ASCII tables.
''' </summary>
<TestFixture>
Public Class SettingsDialogTests

    ''' <summary>
    ''' Showing the form runs its Load, which fills every tab from the files the data paths point
    ''' at; each test disposes it through Using.
    ''' </summary>
    Private Function OpenSettings() As frmSettings
        Dim frm As New frmSettings
        frm.Show()
        Return frm
    End Function

    <Test>
    Public Sub Opens_OnTheFormatInUse_WithItsThreeTabs()
        ' Each test starts from a fresh temporary copy of the shipped format, MSR format and image
        ' setting files, so saves never change the program folder's files.
        StartWithDataCopy()
        Using frm As frmSettings = OpenSettings()
            ' Tabs are addressed by index in the tests below: 0 is the cheque format, 1 the card
            ' reader, 2 the timeouts.
            Assert.That(frm.TabControl1.TabPages.Cast(Of TabPage).Select(Function(tab) tab.Text), [Is].EqualTo({"Check Settings", "MSR Settings", "TimeOut Settings"}))
            ' The custom design is always the first entry, followed by the predefined formats
            ' found in the copied folder, so index 0 means the custom design is in use.
            Assert.That(frm.cboPredefinedFormats.Items, [Is].EqualTo({"Use my custom design", "0000"}))
            Assert.That(frm.cboPredefinedFormats.SelectedIndex, [Is].EqualTo(0))
            ' The output shows every checked field as a token followed by its own suffix markers,
            ' with fields joined by a space; <9> is ASCII 9 (TAB) and <13,10> is CR then LF.
            Assert.That(frm.txtOutput.Text, [Is].EqualTo("<CHEQNO><9> <BSB><9> <ACCNO><13,10>"))
            Assert.That(frm.chkCheqNo.Checked And frm.chkBSB.Checked And frm.chkAccNo.Checked)
            Assert.That(frm.txtImageFileName.Text & "|" & frm.txtImagePath.Text, [Is].EqualTo("Cheque|Images"))
            Assert.That(frm.chkAddDateToFileName.Checked And Not frm.chkAddTimeToFileName.Checked)
            Assert.That(frm.txtCheckTimeOut.Text & "," & frm.txtMSRTimeOut.Text, [Is].EqualTo("1000,1000"))
            ' Opening the dialog sets both global flags to True.
            Assert.That(g_blnPauseTimer And g_blnIsBusy)
        End Using
    End Sub

    <Test>
    Public Sub MSRTab_ShowsTheFormatInUse_SavesAndShowsItAgain()
        StartWithDataCopy()
        Using frm As frmSettings = OpenSettings()
            ' Selecting the MSR tab loads its controls from the MSR format file in use.
            frm.TabControl1.SelectedIndex = 1
            Assert.That(frm.cboPredefinedMSRFormats.Items, [Is].EqualTo({"Use my custom design"}))
            Assert.That(frm.chkTrack1.Checked And frm.chkCR.Checked And frm.chkRemoveBin.Checked And Not frm.chkSTX.Checked)
            frm.chkSTX.Checked = True
            frm.chkTrack3.Checked = False
            frm.btnSave.PerformClick()
            Assert.That(frm.lblResult.Text, [Is].EqualTo("Saved successfully"))
            ' The second line of the MSR format file becomes True,True,False once STX is checked
            ' and track 3 cleared.
            Assert.That(File.ReadAllLines(g_strMSRFormatFilePath)(1), [Is].EqualTo("True,True,False"))
            ' The in-use file holds only the MSR format's file name, not its path.
            Assert.That(File.ReadAllLines(g_strMSRFormatFilePathInUse), [Is].EqualTo({"MSR Format.imagesafe"}))

            ' Leaving the tab and coming back reloads it from the saved file, so the unsaved STX
            ' change is dropped and the format list is not filled a second time.
            frm.TabControl1.SelectedIndex = 0
            frm.chkSTX.Checked = False
            frm.TabControl1.SelectedIndex = 1
            Assert.That(frm.cboPredefinedMSRFormats.Items.Count, [Is].EqualTo(1))
            Assert.That(frm.chkSTX.Checked And Not frm.chkTrack3.Checked)
        End Using
    End Sub

    <Test>
    Public Sub ReadCardOnly_DisablesWhatCardNumberModeIgnores()
        StartWithDataCopy()
        Using frm As frmSettings = OpenSettings()
            frm.TabControl1.SelectedIndex = 1
            ' The label is set first to show that toggling read-card-only clears it.
            frm.lblResult.Text = "Saved successfully"
            frm.chkReadCardOnly.Checked = True
            ' In card-number mode the field selection and the four clean-up options are disabled.
            Assert.That({frm.grpMSRFieldSelection.Enabled, frm.chkRemoveBin.Enabled, frm.chkRemoveLeadingSen.Enabled, frm.chkRemoveEndSen.Enabled, frm.chkMsgSingle.Enabled}, [Is].All.False)
            ' Disabling the options leaves their checked state as it was, and STX, ETX and CR stay
            ' usable.
            Assert.That(frm.chkSTX.Enabled And frm.chkETX.Enabled And frm.chkCR.Enabled And frm.chkRemoveBin.Checked)
            Assert.That(frm.lblResult.Text, [Is].Empty)
            frm.chkReadCardOnly.Checked = False
            Assert.That({frm.grpMSRFieldSelection.Enabled, frm.chkRemoveBin.Enabled, frm.chkRemoveLeadingSen.Enabled, frm.chkRemoveEndSen.Enabled, frm.chkMsgSingle.Enabled}, [Is].All.True)
        End Using
    End Sub

    <Test>
    Public Sub Markers_AddedAndRemovedOnTheFieldBeingEdited()
        StartWithDataCopy()
        Using frm As frmSettings = OpenSettings()
            ' Checking the BSB edit box makes BSB the field the add and remove buttons work on;
            ' the radio buttons pick its prefix or its suffix.
            frm.chkBSBEdit.Checked = True
            ' The delimiter code is trimmed before use, so " 44 " gives the marker <44>.
            frm.txtDelimeter.Text = " 44 "
            Dim arrAdd As Button() = {frm.btnAddTAB, frm.btnAddCR, frm.btnAddCRLF, frm.btnAddSpace, frm.btnAddSTX, frm.btnAddETX, frm.btnAddDelimeter}
            Dim arrRemove As Button() = {frm.btnRemoveTAB, frm.btnRemoveCR, frm.btnRemoveCRLF, frm.btnRemoveSpace, frm.btnRemoveSTX, frm.btnRemoveETX, frm.btnRemoveDelimeter}
            ' Each marker is an ASCII code in angle brackets, listed in the same order as the
            ' buttons above; CRLF is the two codes joined by a comma.
            Dim arrMarkers As String() = {"<9>", "<13>", "<13,10>", "<32>", "<2>", "<3>", "<44>"}
            For i As Integer = 0 To arrMarkers.Length - 1
                ' Adding with the prefix selected puts the marker before the token, and adding
                ' with the suffix selected puts it after the existing <9>.
                frm.radPrefixBSB.Checked = True
                arrAdd(i).PerformClick()
                frm.radSuffixBSB.Checked = True
                arrAdd(i).PerformClick()
                ' The marker is passed as the assertion message so a failure names the marker that
                ' broke.
                Assert.That(frm.txtOutput.Text, [Is].EqualTo("<CHEQNO><9> " & arrMarkers(i) & "<BSB><9>" & arrMarkers(i) & " <ACCNO><13,10>"), arrMarkers(i))
                Assert.That(frm.txtBSBFormat.Text, [Is].EqualTo(arrMarkers(i) & "<BSB><9>" & arrMarkers(i)))
                ' With the suffix still selected, remove drops only the suffix's last marker and
                ' leaves the prefix; the global BSB format is updated at once.
                arrRemove(i).PerformClick()
                Assert.That(g_strBSBFormat, [Is].EqualTo(arrMarkers(i) & "<BSB><9>"), arrMarkers(i))
                ' Removing from the prefix as well brings the whole format back to its starting
                ' value.
                frm.radPrefixBSB.Checked = True
                arrRemove(i).PerformClick()
                Assert.That(g_strFinalFormat, [Is].EqualTo("<CHEQNO><9> <BSB><9> <ACCNO><13,10>"), arrMarkers(i))
            Next
        End Using
    End Sub

    <Test>
    Public Sub Markers_AddedAndRemovedInWholeLineMode()
        StartWithDataCopy()
        Using frm As frmSettings = OpenSettings()
            ' Choosing a predefined format switches to whole-line mode: the field groups are
            ' disabled and the final prefix/suffix group is shown.
            frm.cboPredefinedFormats.SelectedItem = "0000"
            Assert.That(frm.grpFinalPreSuf.Visible And Not frm.grpFieldSelection.Enabled And Not frm.grpFieldSettings.Enabled)
            ' There is no delimiter button pair here; the delimiter is tested after the loop.
            Dim arrAdd As Button() = {frm.btnAddTAB, frm.btnAddCR, frm.btnAddCRLF, frm.btnAddSpace, frm.btnAddSTX, frm.btnAddETX}
            Dim arrRemove As Button() = {frm.btnRemoveTAB, frm.btnRemoveCR, frm.btnRemoveCRLF, frm.btnRemoveSpace, frm.btnRemoveSTX, frm.btnRemoveETX}
            Dim arrMarkers As String() = {"<9>", "<13>", "<13,10>", "<32>", "<2>", "<3>"}
            For i As Integer = 0 To arrMarkers.Length - 1
                frm.radPrefixFinal.Checked = True
                arrAdd(i).PerformClick()
                frm.radSuffixFinal.Checked = True
                arrAdd(i).PerformClick()
                ' In whole-line mode every marker surrounds a single placeholder for the full MICR
                ' line.
                Assert.That(frm.txtOutput.Text, [Is].EqualTo(arrMarkers(i) & "<Everything in the MICR line>" & arrMarkers(i)))
                ' The first remove acts on the suffix, still selected, and the second on the
                ' prefix.
                arrRemove(i).PerformClick()
                frm.radPrefixFinal.Checked = True
                arrRemove(i).PerformClick()
                Assert.That(frm.txtOutput.Text, [Is].EqualTo("<Everything in the MICR line>"), arrMarkers(i))
            Next

            ' A delimiter is removed from the whole line too, with no field to select.
            frm.txtDelimeter.Text = "44"
            ' The delimiter is added at the prefix, the last radio button checked.
            frm.btnAddDelimeter.PerformClick()
            ' The answerer would dismiss any dialog shown during the remove; it is stopped
            ' afterwards and must have recorded nothing, proving no field selection was asked for.
            Dim objAnswer As New clsModalAnswer(DialogResult.OK)
            frm.btnRemoveDelimeter.PerformClick()
            objAnswer.Stop()
            Assert.That(objAnswer.Texts, [Is].Empty)
            Assert.That(frm.txtOutput.Text, [Is].EqualTo("<Everything in the MICR line>"))
        End Using
    End Sub

    <Test>
    Public Sub UpDownAndFieldsInUse_ReorderAndRemoveTokens()
        StartWithDataCopy()
        Using frm As frmSettings = OpenSettings()
            ' Up moves the edited field one place earlier, carrying its suffix with it; e.g. the
            ' account number swaps places with BSB.
            frm.chkAccNoEdit.Checked = True
            frm.btnUpAccNo.PerformClick()
            Assert.That(frm.txtOutput.Text, [Is].EqualTo("<CHEQNO><9> <ACCNO><13,10> <BSB><9>"))
            frm.btnDownAccNo.PerformClick()
            Assert.That(frm.txtOutput.Text, [Is].EqualTo("<CHEQNO><9> <BSB><9> <ACCNO><13,10>"))
            frm.chkChequeNoEdit.Checked = True
            ' Down on the first field swaps it with the second.
            frm.btnDownChqNo.PerformClick()
            Assert.That(frm.txtOutput.Text, [Is].EqualTo("<BSB><9> <CHEQNO><9> <ACCNO><13,10>"))

            ' Unchecking a field removes its token and suffix from the output and disables its
            ' edit box.
            frm.chkBSB.Checked = False
            Assert.That(frm.txtOutput.Text, [Is].EqualTo("<CHEQNO><9> <ACCNO><13,10>"))
            Assert.That(frm.chkBSBEdit.Enabled, [Is].False)
            frm.chkBSB.Checked = True
            ' Checking it again appends the bare token at the end after a space; its earlier <9>
            ' suffix is not restored.
            Assert.That(frm.txtOutput.Text, [Is].EqualTo("<CHEQNO><9> <ACCNO><13,10> <BSB>"))
        End Using
    End Sub

    <Test>
    Public Sub Validation_GathersEveryMessageAndSaveFails()
        StartWithDataCopy()
        Using frm As frmSettings = OpenSettings()
            ' Several invalid entries are set together to show that validation reports them all at
            ' once.
            frm.chkChequeNoEdit.Checked = True
            frm.txtMaxLength.Text = "0"
            frm.chkFill.Checked = True
            frm.txtFillLength.Text = "2"
            ' 300 lies outside the 0 to 255 range of a character code.
            frm.txtFillChar.Text = "300"
            frm.chkReplace.Checked = True
            ' The old character must be a numeric code, so "x" fails; 48 and 45 are valid codes
            ' and raise no message.
            frm.txtOldChar.Text = "x"
            frm.txtNewChar.Text = "48"
            frm.chkSplit.Checked = True
            frm.txtSplitChar.Text = "45"
            ' A comma-separated list yields the range message, not the pattern message.
            frm.txtFormatsBetweenSplits.Text = "<9>,<32>"
            frm.txtImageFileName.Text = ""
            ' The answerer presses OK on the message box and records its title and text.
            Dim objAnswer As New clsModalAnswer(DialogResult.OK)
            frm.btnSave.PerformClick()
            Assert.That(objAnswer.Texts(0), [Is].EqualTo("Invalid Input"))
            ' Every message appears in one box, one per line and in this order; fill is checked
            ' but no fill direction is chosen, which adds the third message.
            Assert.That(objAnswer.Texts(1).Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries), [Is].EqualTo({
                "Max Length must be > 0 OR blank",
                "Fill Char must be >= 0 AND < 256. Please refer to ASCII Tables",
                "Please select Fill Direction",
                "Old Char must be >= 0 AND < 256. Please refer to ASCII Tables",
                "Image Name can not be blank",
                "Formats must be >= 0 AND < 256. Please refer to ASCII Tables"}))
            Assert.That(frm.lblResult.Text, [Is].EqualTo("Error. Saved failed"))

            ' A slash in the image name and a format without angle brackets each produce their own
            ' message.
            frm.txtImageFileName.Text = "a/b"
            frm.txtFormatsBetweenSplits.Text = "9"
            objAnswer = New clsModalAnswer(DialogResult.OK)
            ' Validation is called directly; it returns False and shows the box without saving.
            Assert.That(CallPrivate(frm, "ValidateFormatSettingInput"), [Is].False)
            Assert.That(objAnswer.Texts(1), Does.Contain("Image Name can not contain").And.Contain("Formats must follow pattern: <Format1> <Format2>"))
        End Using
    End Sub

    <Test>
    Public Sub Save_WritesTheFormatAndImageSettingShownOnTheNextOpen()
        StartWithDataCopy()
        Using frm As frmSettings = OpenSettings()
            frm.chkChequeNoEdit.Checked = True
            frm.txtMaxLength.Text = "6"
            frm.chkRemoveLeadingZero.Checked = True
            frm.chkFill.Checked = True
            frm.txtFillLength.Text = "2"
            frm.txtFillChar.Text = "48"
            frm.radFillBoth.Checked = True
            frm.chkAddTimeToFileName.Checked = True
            frm.txtImageFileName.Text = "Chq"
            frm.btnSave.PerformClick()
            Assert.That(frm.lblResult.Text, [Is].EqualTo("Saved successfully"))
        End Using
        ' The second line of the format file holds the cheque number settings as comma-separated
        ' values, including the max length 6, fill length 2 and fill character 48 entered above.
        Assert.That(File.ReadAllLines(g_strFormatFilePath)(1), [Is].EqualTo("<CHEQNO>,6,True,2,48,2,False,False,True,True,False,32,32,False,45,<9>"))
        ' The image setting is one pipe-separated line: path, name, then the two flags, both True
        ' here.
        Assert.That(File.ReadAllLines(g_strImageSettingFilePath), [Is].EqualTo({"Images|Chq|True|True"}))
        ' Saving the custom design records the custom format file as the one in use.
        Assert.That(File.ReadAllLines(g_strFormatFilePathInUse), [Is].EqualTo({"Format.imagesafe"}))

        Using frm As frmSettings = OpenSettings()
            frm.chkChequeNoEdit.Checked = True
            Assert.That(frm.txtMaxLength.Text & "," & frm.txtFillLength.Text & "," & frm.txtFillChar.Text, [Is].EqualTo("6,2,48"))
            ' The remove-character and remove-dash boxes keep the values read from the file.
            Assert.That(frm.chkRemoveLeadingZero.Checked And frm.radFillBoth.Checked And frm.chkRemoveChar.Checked And Not frm.chkRemoveDash.Checked)
            Assert.That(frm.txtImageFileName.Text & "," & frm.chkAddTimeToFileName.Checked, [Is].EqualTo("Chq,True"))
        End Using
    End Sub

    <Test>
    Public Sub PredefinedFormat_ChosenSavedAndBackToTheCustomDesign()
        StartWithDataCopy()
        Using frm As frmSettings = OpenSettings()
            frm.cboPredefinedFormats.SelectedItem = "0000"
            Assert.That(frm.txtOutput.Text, [Is].EqualTo("<Everything in the MICR line>"))
            ' Choosing the predefined format clears all three field boxes.
            Assert.That(frm.chkCheqNo.Checked Or frm.chkBSB.Checked Or frm.chkAccNo.Checked, [Is].False)
            frm.btnSave.PerformClick()
            Assert.That(frm.lblResult.Text, [Is].EqualTo("Saved successfully"))
        End Using
        ' The in-use file now names the predefined format's file.
        Assert.That(File.ReadAllLines(g_strFormatFilePathInUse), [Is].EqualTo({"0000.imagesafe"}))
        ' The in-use format is read again before reopening, so the dialog opens on the saved
        ' choice, as the next assertion checks.
        clsGeneral.GetFormatFilePathInUse()
        Using frm As frmSettings = OpenSettings()
            Assert.That(frm.cboPredefinedFormats.Text, [Is].EqualTo("0000"))
            ' Selecting index 0 reloads the custom design from its file and turns field mode back
            ' on.
            frm.cboPredefinedFormats.SelectedIndex = 0
            Assert.That(frm.txtOutput.Text, [Is].EqualTo("<CHEQNO><9> <BSB><9> <ACCNO><13,10>"))
            Assert.That(frm.grpFieldSelection.Enabled And Not frm.grpFinalPreSuf.Visible)
        End Using
    End Sub

    <Test>
    Public Sub TimeOutTab_SaveOnYesWritesTheConfig()
        StartWithDataCopy()
        ' Saving timeouts writes the application's config file, which lies outside the data copy,
        ' so its text is kept and restored in Finally.
        Dim strConfig As String = clsGeneral.getConfigFilePath()
        Dim strBefore As String = File.ReadAllText(strConfig)
        Try
            Using frm As frmSettings = OpenSettings()
                frm.TabControl1.SelectedIndex = 2
                frm.txtCheckTimeOut.Text = "2500"
                frm.txtMSRTimeOut.Text = "1500"
                ' Answering No to the confirmation leaves the config untouched.
                Dim objAnswer As New clsModalAnswer(DialogResult.No)
                frm.btnSave.PerformClick()
                Assert.That(objAnswer.Texts(0), [Is].EqualTo("TimeOuts Update"))
                Assert.That(File.ReadAllText(strConfig), [Is].EqualTo(strBefore))
                objAnswer = New clsModalAnswer(DialogResult.Yes)
                frm.btnSave.PerformClick()
            End Using
            Dim strAfter As String = File.ReadAllText(strConfig)
            ' Answering Yes writes both timeouts as appSettings entries.
            Assert.That(strAfter, Does.Contain("<add key=""CheckReadingTimeout"" value=""2500"" />").And.Contain("<add key=""MSRReadingTimeout"" value=""1500"" />"))
        Finally
            ' Restoring the config keeps later tests on the shipped timeouts of 1000.
            File.WriteAllText(strConfig, strBefore)
        End Try
    End Sub

    <Test>
    Public Sub AsciiTables_StandardAndExtended()
        StartWithDataCopy()
        Using frm As frmSettings = OpenSettings()
            Dim objAnswer As New clsModalAnswer(DialogResult.OK)
            ' The standard table opens modally; the answerer keeps the form so its list can be
            ' read before it closes.
            frm.btnAscii.PerformClick()
            Dim lvwTable As ListView = CType(objAnswer.Dialog, frmAsciiStandard).lvwTable
            ' One row per code from 0 to 127, so a row's index equals its code; e.g. Items(65) is
            ' "A".
            Assert.That(lvwTable.Items.Count, [Is].EqualTo(128))
            Dim arrCodes As Integer() = {2, 3, 9, 13, 32, 65, 127}
            Dim arrNames As String() = {"STX", "ETX", "TAB", "CR", "SPACE", "A", "DEL"}
            For i As Integer = 0 To arrCodes.Length - 1
                Dim itm As ListViewItem = lvwTable.Items(arrCodes(i))
                Assert.That(itm.SubItems(0).Text & " " & itm.SubItems(1).Text, [Is].EqualTo(arrCodes(i) & " " & arrNames(i)))
            Next
            objAnswer = New clsModalAnswer(DialogResult.OK)
            frm.btnExtendedAscii.PerformClick()
            lvwTable = CType(objAnswer.Dialog, frmAsciiExtended).lvwTable
            Assert.That(objAnswer.Texts(0), [Is].EqualTo("Extended ASCII Table"))
            ' The extended table starts at 128, so row i holds code 128 + i; e.g. row 72 is code
            ' 200, shown as Chr(200).
            Assert.That(lvwTable.Items(0).Text & "-" & lvwTable.Items(127).Text, [Is].EqualTo("128-255"))
            Assert.That(lvwTable.Items(72).SubItems(1).Text, [Is].EqualTo(Chr(200).ToString()))
        End Using
    End Sub
End Class
