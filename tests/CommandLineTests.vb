Imports System.Windows.Forms
Imports NORVELOR

''' <summary>
''' The command-line names ExternalReportRequestManager.ProcessExternalReportRequest hands back to
''' the normal start (screen names) or ends on (names with no report form).
''' </summary>
Public Class CommandLineTests

    Public Sub New()
        TestServer.EnsureStarted()
    End Sub

    <Fact>
    Public Sub ScreenNameSetsTheStartNameAndAnUnknownReportIsDealtWith()
        Try
            Assert.False(ExternalReportRequestManager.ProcessExternalReportRequest({"WARPYC"}))
            Assert.Equal("WARPYC", EntryPoint.__CommandlineStartMFName)

            ' REC100 has no form: the "under development" notice (closed here as the user would)
            ' and True, so main ends without opening the main window.
            Dim notice As String = Nothing
            Using closer As New Timer With {.Interval = 200}
                AddHandler closer.Tick,
                    Sub()
                        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                            If f.Text = "Under construction" Then
                                notice = f.Text
                                f.Close()
                            End If
                        Next
                    End Sub
                closer.Start()
                Assert.True(ExternalReportRequestManager.ProcessExternalReportRequest({"modid=QFINANCE REC100"}))
            End Using
            Assert.Equal("", EntryPoint.__CommandlineStartMFName)
            Assert.Equal("REC100", ExternalReportRequestManager.CurrReport.RepName)
            Assert.Equal("Under construction", notice)
        Finally
            EntryPoint.__CommandlineStartMFName = ""
        End Try
    End Sub

End Class
