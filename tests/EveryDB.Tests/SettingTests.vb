Imports System.IO

''' <summary>
''' Checks that clsSettingManage writes its settings to setting.xml beside the executable and that
''' deserialize reads them back, that deserialize leaves the defaults alone when the file is
''' missing, and that getUpdateRecord gives the record kinds for a data kind. Every test works on
''' the shared clsSettingManage.setting, so each one replaces it before it starts or after it ends.
''' </summary>
Public Class SettingTests
    ''' <summary>
    ''' This is the file the asserts look for after deserialize, so deleting it gives each test a
    ''' clean start.
    ''' </summary>
    Private ReadOnly settingFile As String = Path.Combine(System.Windows.Forms.Application.StartupPath, "setting.xml")

    <Fact>
    Public Sub SettingsSurviveSerializeAndDeserialize()
        File.Delete(settingFile)
        Try
            clsSettingManage.setting = New clsSetting With {
                .dbType = 5, .connectString = "Host=db;Database=everydb", .encode = ENCODE.EUCJP,
                .betweenNormal = 45, .normalKind = New String() {"RACE", "DIFF"}, .setupData = True}
            clsSettingManage.SetFromTime("RACE", "20240101120000")
            clsSettingManage.SetFileName("DIFF", "DIFF2024.jvd")
            clsSettingManage.setSqlMaxRow(500)
            ' A blank object is swapped in so that the asserts below can only pass if deserialize
            ' restored the values from the file.
            clsSettingManage.setting = New clsSetting()

            clsSettingManage.deserialize()

            With clsSettingManage.setting
                Assert.Equal(5, .dbType)
                Assert.Equal("Host=db;Database=everydb", .connectString)
                Assert.Equal(ENCODE.EUCJP, .encode)
                Assert.Equal(45, .betweenNormal)
            End With
            Assert.Equal(New String() {"RACE", "DIFF"}, clsSettingManage.getNormalKind())
            ' speedKind was never set, so the round trip should give an empty list, not Nothing.
            Assert.Empty(clsSettingManage.getSpeedKind())
            Assert.True(clsSettingManage.isSetupData())
            Assert.Equal(500, clsSettingManage.getSqlMaxRow())
            Assert.Equal("20240101120000", clsSettingManage.GetFromTime("RACE"))
            ' No time was set for DIFF, so the getter gives the default 19860101000000.
            Assert.Equal("19860101000000", clsSettingManage.GetFromTime("DIFF"))
            Assert.Equal("DIFF2024.jvd", clsSettingManage.GetFileName("DIFF"))

            ' The reset values must reach the file, because the deserialize that follows would
            ' otherwise bring back RACE's time and DIFF's file name.
            clsSettingManage.refreshFromTime()
            clsSettingManage.refreshFileName()
            clsSettingManage.deserialize()
            Assert.Equal("19860101000000", clsSettingManage.GetFromTime("RACE"))
            Assert.Equal("", clsSettingManage.GetFileName("DIFF"))
        Finally
            File.Delete(settingFile)
            ' A fresh object keeps this test's values out of later tests.
            clsSettingManage.setting = New clsSetting()
        End Try
    End Sub

    <Fact>
    Public Sub DeserializeWithoutFileKeepsDefaultsAndWritesNothing()
        File.Delete(settingFile)
        clsSettingManage.setting = New clsSetting()
        clsSettingManage.deserialize()
        Assert.False(File.Exists(settingFile))
        ' 100 is the default row limit, which only holds if nothing was loaded.
        Assert.Equal(100, clsSettingManage.getSqlMaxRow())
    End Sub

    <Fact>
    Public Sub UpdateRecordsFollowTheDataSpec()
        Assert.Equal(New Object() {"RA", "SE", "UM", "KS", "CH", "BR", "BN", "RC"},
                     clsSettingManage.getUpdateRecord(True, "DIFF", 1, False).ToArray())
        Assert.Equal(New Object() {"WE", "AV", "JC", "TC", "CC"},
                     clsSettingManage.getUpdateRecord(False, "0B14", 1, False).ToArray())
        ' With the last flag True, YSCH gives the single kind YS.
        Assert.Equal(New Object() {"YS"}, clsSettingManage.getUpdateRecord(True, "YSCH", 1, True).ToArray())
    End Sub
End Class
