Imports TELTANORSystem.TELTANORNetBase

''' <summary>
''' The start path of EntryPoint.main against the server replacement: settings, the GLDSYS districts
''' (F18) and the PERPAY.DISTRICT master file.
''' </summary>
Public Class StartupTests

    Public Sub New()
        TestServer.EnsureStarted()
    End Sub

    <Fact>
    Public Sub StartPathGetsSavedSettingDistrictsAndMasterFile()
        ' Settings: load, save one, load again from the server and read it back.
        NORVELOR.EntryPoint.__SettingsReceived = False
        TELTANORStartup.GetSettings(TELTANORClass.UserName, "GLD", "NORVELOR", "GENERAL", Nothing, False, False)
        Assert.True(TestServer.PumpUntil(Function() NORVELOR.EntryPoint.__SettingsReceived), "DoneGettingSettings never came")
        QSSXDSProxy.AddSettingsUpdate("GENERAL", "frmMainSplitDist", "321", "Main window splitter", False)
        NORVELOR.EntryPoint.__SettingsReceived = False
        TELTANORStartup.GetSettings(TELTANORClass.UserName, "GLD", "NORVELOR", "GENERAL", Nothing, False, False)
        Assert.True(TestServer.PumpUntil(Function() NORVELOR.EntryPoint.__SettingsReceived))
        Assert.Equal("321", QSSXDSProxy.SettingValue("GENERAL", "frmMainSplitDist", ""))
        Assert.Equal("False", QSSXDSProxy.SettingValue("GENERAL", "SingleClick", "False"))

        ' F18: every seeded district and year, keyed district (3) + year (4).
        Dim districts = NORVELOR.GlobalServerCalls.GetGLDSYSDistrictsDictionary(NORVELOR.EntryPoint._MySocketProxy)
        Assert.Equal({"0012025", "0012026", "0052025", "0052026", "0122025", "0122026"}, districts.Keys.OrderBy(Function(k) k).ToArray())
        Dim logon = districts("0052026").Value
        Assert.Equal("05", logon.No)
        Assert.Equal("26", logon.YrNo)
        Assert.Equal("LAKESIDE ELEMENTARY", Trim(logon.Name))
        Assert.Equal(22, logon.AcctclassLen)
        Assert.Equal("OBJT", Trim(logon.AcFieldId(logon.ObjectLoc - 1)))

        ' The PERPAY.DISTRICT master file arrives through DoneGettingMF (EntryPoint's handler fills the dictionary).
        NORVELOR.modGlobal._PERPAYDistrictsDictionary = New Dictionary(Of String, IMasterfileRetriever)
        QSSXDSProxy.ADDMF("PERPAY.DISTRICT", " ")
        QSSXDSProxy.GetRequestedMF()
        Assert.True(TestServer.PumpUntil(Function() NORVELOR.modGlobal._PERPAYDistrictsDictionary.Count > 0), "DoneGettingMF never came")
        Assert.Equal({"01", "05", "12"}, NORVELOR.modGlobal._PERPAYDistrictsDictionary.Keys.OrderBy(Function(k) k).ToArray())
    End Sub

End Class
