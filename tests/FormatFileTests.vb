''' <summary>
''' The settings files that clsGeneral reads and writes: the cheque format, the image setting, the
''' MSR format and the program's .config.
''' </summary>
<TestFixture>
Public Class FormatFileTests

    ''' <summary>
    ''' Loads the shipped format file and splits its final format into per-field formats. The
    ''' expected field values, max length 999, characters removed and "&lt;9&gt;" between splits,
    ''' are what that file holds, so editing the file breaks these asserts.
    ''' </summary>
    <Test>
    Public Sub LoadFormat_ReadsTheShippedFormatIntoFieldsAndFormats()
        StartWithDataCopy()
        clsGeneral.LoadFormat(g_strFormatFilePath)
        clsGeneral.GetIndividualFormats()

        Assert.That(g_strFinalFormat, [Is].EqualTo("<CHEQNO><9> <BSB><9> <ACCNO><13,10>"))
        Assert.That(g_arrFieldFormats.Count, [Is].EqualTo(3))
        Dim fld As clsField = g_arrFieldFormats(0)
        Assert.That(fld.Name, [Is].EqualTo("<CHEQNO>"))
        Assert.That(fld.MaxLength, [Is].EqualTo(999))
        Assert.That(fld.IsRemoveChars, [Is].True)
        Assert.That(fld.FormatsBetweenSplits, [Is].EqualTo("<9>"))
        ' Each per-field format is one space-separated piece of the final format, so
        ' "<ACCNO><13,10>" keeps both codes that follow its tag.
        Assert.That(g_strChequeNoFormat, [Is].EqualTo("<CHEQNO><9>"))
        Assert.That(g_strBSBFormat, [Is].EqualTo("<BSB><9>"))
        Assert.That(g_strAccNoFormat, [Is].EqualTo("<ACCNO><13,10>"))
    End Sub

    <Test>
    Public Sub LoadFormat_WholeLineFormatHoldsNoFields()
        StartWithDataCopy()
        ' The 0000 predefined format's final format is one tag that names no field. No field
        ' formats are made, and all three per-field strings stay empty.
        clsGeneral.LoadFormat(g_strPredefinedFormatPath & "\0000.imagesafe")
        clsGeneral.GetIndividualFormats()

        Assert.That(g_strFinalFormat, [Is].EqualTo("<Everything in the MICR line>"))
        Assert.That(g_arrFieldFormats.Count, [Is].EqualTo(0))
        Assert.That(g_strChequeNoFormat & g_strBSBFormat & g_strAccNoFormat, [Is].Empty)
    End Sub

    <Test>
    Public Sub ProcessImageFileName_SplitsPathNameDateAndTime()
        ' The setting line has four pipe-separated parts: the folder, the base name and two flags.
        ' With both flags True, the display name gains the date and time placeholders.
        clsGeneral.ProcessImageFileName("/tmp/img|chq|True|True")
        Assert.That(g_strImagePath, [Is].EqualTo("/tmp/img"))
        Assert.That(g_strImageFileName, [Is].EqualTo("chq"))
        Assert.That(g_strImageFileNameForDisplay, [Is].EqualTo("chq_[Date (ddmmyy)]_[Time (hhmmss)]"))

        ' A line of any other shape leaves the settings as they were.
        clsGeneral.ProcessImageFileName("other|line")
        Assert.That(g_strImageFileName, [Is].EqualTo("chq"))
    End Sub

    <Test>
    Public Sub LoadMSRFormat_ReadsTracksAndOptions()
        Dim strFile As String = NewFolder() & "/msr.imagesafe"
        ' In the file written here, the second line holds the track flags in Track1..Track3 order,
        ' and the fourth holds the eight options in the order the next asserts list them.
        File.WriteAllLines(strFile, New String() {"Track1,Track2,Track3", "False,True,False", "Options", "True,False,True,False,True,True,False,True"})
        clsGeneral.LoadMSRFormat(strFile)

        Assert.That({g_objMSR.IsTrack1, g_objMSR.IsTrack2, g_objMSR.IsTrack3}, [Is].EqualTo({False, True, False}))
        Assert.That({g_objMSR.IsReadCardNumOnly, g_objMSR.IsAddCR, g_objMSR.IsRemoveBIN, g_objMSR.IsRemoveLeadSen,
                     g_objMSR.IsRemoveEndSen, g_objMSR.IsAddSTX, g_objMSR.IsAddETX, g_objMSR.IsMsgSingle},
                    [Is].EqualTo({True, False, True, False, True, True, False, True}))
    End Sub

    <Test>
    Public Sub WriteSetting_ChangesTheProgramsConfigAndAddsNewKeys()
        ' Edits the program's own .config, so its text is saved first and written back in Finally
        ' even when an assert fails. Otherwise later tests would see a timeout of 4321 and the
        ' extra key.
        Dim strConfig As String = clsGeneral.getConfigFilePath()
        Dim strBefore As String = File.ReadAllText(strConfig)
        Try
            clsGeneral.WriteSetting("CheckReadingTimeout", "4321")
            ' A key that is not yet present is added as a new add element.
            clsGeneral.WriteSetting("NewKey", "x")
            Dim strAfter As String = File.ReadAllText(strConfig)
            Assert.That(strAfter, Does.Contain("<add key=""CheckReadingTimeout"" value=""4321"" />"))
            Assert.That(strAfter, Does.Contain("<add key=""NewKey"" value=""x"" />"))
            ' An untouched key keeps its shipped value, so only the named keys change.
            Assert.That(strAfter, Does.Contain("<add key=""MSRReadingTimeout"" value=""1000"" />"))
        Finally
            File.WriteAllText(strConfig, strBefore)
        End Try
    End Sub

End Class
