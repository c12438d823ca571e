Public Class JetTests

    ' The settings database file of getDBConnection (sdmsp.mdb beside the program).
    Private Shared Function DbFile() As String
        Return getDBConnection().Split("="c).Last().Replace("\"c, Path.DirectorySeparatorChar)
    End Function

    ' View_Load's two starts: with no sdmsp.mdb the database is created and the program's profile
    ' added; the next start upgrades the file and reads that profile back.
    <Fact>
    Public Sub CreateThenReopenGivesSDMSProcessorProfile()
        If File.Exists(DbFile()) Then File.Delete(DbFile())
        CreateAndPopulateNewSettingsDatabase()
        Dim theSettings As ProcessorSettings = getSettingsProfile("Default")
        theSettings.ProfileName = "SDMS Processor"
        insertSettingsProfile(theSettings)

        SetCheck_DBSettings()
        theSettings = getSettingsProfile("SDMS Processor")
        Assert.Equal("SDMS Processor", theSettings.ProfileName)
        Assert.Equal("Arial", theSettings.TextFont)
        Assert.Equal(10, getElevRanges(10).RangeID)
    End Sub

    ' A profile row from before Show Class Tag holds no value there (the start appends the column empty);
    ' it reads back with the box off.
    <Fact>
    Public Sub ProfileFromBeforeShowClassTagReadsBack()
        If File.Exists(DbFile()) Then File.Delete(DbFile())
        CreateAndPopulateNewSettingsDatabase()
        Dim theSettings As ProcessorSettings = getSettingsProfile("Default")
        theSettings.ProfileName = "SDMS Processor"
        insertSettingsProfile(theSettings)
        Dim cat As New ADOX.Catalog
        cat.ActiveConnection = getDBConnection()
        cat.Tables("Settings").Columns.Delete("Show Class Tag")
        cat.Tables("Settings").Columns.Append("Show Class Tag", ADOX.DataTypeEnum.adBoolean)
        cat.ActiveConnection.Close()
        theSettings = getSettingsProfile("SDMS Processor")
        Assert.Equal("SDMS Processor", theSettings.ProfileName)
        Assert.False(theSettings.ShowClassTag)
    End Sub

    ' An EFBP profile is added, found by a name holding a quote, updated and deleted through the
    ' recordsets of modSettings.
    <Fact>
    Public Sub EFBPProfileRoundTrip()
        If Not File.Exists(DbFile()) Then CreateAndPopulateNewSettingsDatabase()
        Dim theProfile As modCydedor.EFBPParameters = getEFBPProfile("Default")
        theProfile.ProfileName = "Field's Test"
        SetInsert_EFBPProfile(theProfile)
        Assert.Equal(4S, getEFBPProfile("Field's Test").NumDecimalPlaces)

        theProfile.FlagDist = 0.03!
        updateEFBPProfile(theProfile)
        Assert.Equal(0.03!, getEFBPProfile("Field's Test").FlagDist)

        SetDelete_EFBPProfile("Field's Test")
        Assert.DoesNotContain("Field's Test|", getEFBPProfileList())
    End Sub

End Class
