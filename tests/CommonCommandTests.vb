Imports System.IO
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.TELTANORNetBase

''' <summary>
''' What the program's common commands rest on: the error report's exception details and log
''' (EntryPoint's exception handlers) and the grid output file (Shift+F11 on the screens' grids).
''' </summary>
Public Class CommonCommandTests

    ''' <summary>
    ''' Each test gets a new instance, so calling EnsureStarted here lets any test run first or
    ''' alone without depending on another having started the server.
    ''' </summary>
    Public Sub New()
        ' The log goes to TELTANORPathDataQCCUser, the temporary folder the test server sets.
        TestServer.EnsureStarted()
    End Sub

    ''' <summary>
    ''' Builds a two-level chain: the InvalidOperationException becomes the InnerException of the
    ''' ApplicationException, so the detail text has to walk the inner exception and show this
    ''' method's frame.
    ''' </summary>
    Private Shared Sub ThrowNested()
        Try
            Throw New InvalidOperationException("inner failure")
        Catch ex As Exception
            Throw New ApplicationException("outer failure", ex)
        End Try
    End Sub

    <Fact>
    Public Sub ExceptionDetailHasTypeMessageAndStackAndIsAppendedToTheLog()
        ' The exception is captured and examined after the Try, because its stack trace was
        ' recorded where it was thrown.
        Dim caught As Exception = Nothing
        Try
            ThrowNested()
        Catch ex As Exception
            caught = ex
        End Try
        Dim detail As String = TELTANORExceptionManager.GetExceptionDetail(caught)
        Assert.Contains("System.ApplicationException: outer failure", detail)
        Assert.Contains("System.InvalidOperationException: inner failure", detail)
        Assert.Contains("ThrowNested", detail)

        Dim log As String = Path.Combine(TELTANORGlobal.TELTANORPathDataQCCUser, "exceptions.log")
        ' The log may already hold entries from earlier tests, so the existing text is kept (empty
        ' when there is no file yet) and only the appended part is checked.
        Dim before As String = If(File.Exists(log), File.ReadAllText(log), "")
        TELTANORExceptionManager.LogException(caught, False)
        TELTANORExceptionManager.LogException(New TimeoutException("second one"), False)
        ' Taking the text after the old length assumes LogException only appends and never
        ' rewrites earlier content.
        Dim added As String = File.ReadAllText(log).Substring(before.Length)
        Assert.Contains("CLERK", added)
        Assert.True(added.IndexOf("outer failure") < added.IndexOf("System.TimeoutException: second one"))
    End Sub

    <Fact>
    Public Sub OutputGridWritesVisibleColumnsInDisplayOrderAndRows()
        ' A GUID-named folder keeps runs from sharing output files; it is deleted once the test
        ' ends.
        Dim folder As String = Path.Combine(Path.GetTempPath(), "norvelor-grid-" & Guid.NewGuid().ToString("N"))
        Using grid As New TELTANORGridNET With {.Name = "grdTest", .FileSaveLocation = folder}
            grid.Columns.Add("colNo", "Warrant #")
            grid.Columns.Add("colHidden", "Hidden")
            grid.Columns.Add("colName", "Name")
            grid.Columns.Add("colAmount", "Amount")
            grid.Columns("colHidden").Visible = False
            ' The hidden column is left out and Amount moves to display position 1, so the
            ' expected header reads "Warrant #,Amount,Name" rather than the order the columns were
            ' added.
            grid.Columns("colAmount").DisplayIndex = 1
            grid.Rows.Add("00100102", "x", "LAKESIDE PRINTING CO", "980.00")
            ' Fields containing a comma or quotes are written quoted, with inner quotes doubled:
            ' 1,455.00 becomes "1,455.00" and SMITH, JONES "& SONS" becomes "SMITH, JONES ""&
            ' SONS""".
            grid.Rows.Add("00100107", "y", "SMITH, JONES ""& SONS""", "1,455.00")
            grid.OutputGrid()
            Assert.Equal(folder, Path.GetDirectoryName(grid.LastOutputFile))
            Assert.Equal({"Warrant #,Amount,Name",
                          "00100102,980.00,LAKESIDE PRINTING CO",
                          "00100107,""1,455.00"",""SMITH, JONES """"& SONS"""""""},
                         File.ReadAllLines(grid.LastOutputFile))
        End Using
        Directory.Delete(folder, True)
    End Sub

End Class
