''' <summary>
''' ReportRequest.Parse reads the command line that starts a report on its own.
''' </summary>
Public Class ReportRequestTests

    <Fact>
    Public Sub ParseReadsNameModidAndKeys()
        Dim req As NORVELOR.ReportRequest = NORVELOR.ReportRequest.Parse({"modid=QFINANCE WAR400", "group=jobwar", "input-file=a.txt", "source=x"})
        Assert.Equal("QFINANCE", req.ModID)
        Assert.Equal("WAR400", req.RepName)
        Assert.Equal("jobwar", req.Group)
        Assert.Equal("a.txt", req.InputFile)
        Assert.Equal("x", req.Source)
        Assert.True(req.IsExternal)
    End Sub

    <Fact>
    Public Sub ParseTakesBareNameSkipsBlanksAndLetsRepeatedKeysOverwrite()
        Dim req As NORVELOR.ReportRequest = NORVELOR.ReportRequest.Parse({"  ", "WAR303", "group=a", "group=b=c", "PORT=4000"})
        Assert.Equal("WAR303", req.RepName)
        Assert.Equal("QFINANCE", req.ModID)
        Assert.Equal("b", req.Group)
        Assert.Null(NORVELOR.ReportRequest.Parse(New String() {}))
        ' The comma-delimited form: the comma after a value is dropped.
        Dim commaReq As NORVELOR.ReportRequest = NORVELOR.ReportRequest.Parse({"PORT=4000,", "WAR911,", "group=night,"})
        Assert.Equal("WAR911", commaReq.RepName)
        Assert.Equal("night", commaReq.Group)
    End Sub

End Class
