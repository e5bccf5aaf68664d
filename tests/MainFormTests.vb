''' <summary>
''' Runs MainForm against a local graph endpoint and a file-based stub site, sending output to the
''' temp folder. Each scan sets the page id, clicks Start, then pumps the message loop through Wait
''' before checking the grid, status label, clipboard and written files.
''' </summary>
Public Class MainFormTests

    ReadOnly Form As New MainForm

    Sub New()
        Settings.GraphUrl = "http://127.0.0.1:8765/"
        Settings.AccessToken = "demo-token"
        Settings.SiteUrl = "file://" & Path.GetFullPath("../../../../stubs/site/")
        MainForm.DefaultOutputPath = Path.GetTempPath
        ' A 1 ms interval lets the ad timer fire during the first Wait, so the ad page appears
        ' among the opened pages.
        Form.OpenAdTimer.Interval = 1
        Form.Show()
        Wait()
    End Sub

    Sub Wait()
        ' Twenty 50 ms sleeps give about one second, processing messages each time so that timer
        ' ticks and handlers can run.
        For i = 1 To 20
            Threading.Thread.Sleep(50)
            Application.DoEvents()
        Next
    End Sub

    Sub Scan(page As String)
        Settings.PageId = page
        Form.StartButton.PerformClick()
        Wait()
    End Sub

    <Fact>
    Sub ScanRanksFansByScore()
        Assert.Contains("9.0.0.0", Form.StatusLabel.Text)
        Scan("demo")
        Dim grid = Form.ResultsGrid
        ' The indexer takes column first, so this reads columns 0, 4, 8, 9, 10 and 11 of row 0.
        Assert.Equal("1 Ann Lee 1 2 1 4", String.Join(" ", {0, 4, 8, 9, 10, 11}.Select(Function(i) grid(i, 0).Value)))
        Form.NameItem.PerformClick()
        Assert.Equal("Ann", Clipboard.GetText)
        Form.AllItem.PerformClick()
        Assert.StartsWith("1" & vbTab & "Ann", Clipboard.GetText)
        For Each item As ToolStripItem In {Form.SaveReportButton, Form.GenerateImageButton, Form.OpenLinkItem, Form.HelpButton, Form.AddNewItem, Form.DeleteItem, Form.OnItem}
            item.PerformClick()
        Next
        Assert.Contains("2,Bob,J,Ray,", File.ReadAllText(Path.GetTempPath & "Report.csv"))
        Assert.Equal(400, Drawing.Image.FromFile(Path.GetTempPath & "Banner.png").Width)
        Assert.Equal("2 3", grid(0, 0).Value & " " & grid(0, 1).Value)
        Assert.False(grid.ReadOnly)
        ' Pumps messages again so that every opened page is recorded before the file is read.
        Wait()
        Dim pages = File.ReadAllLines(Environment.GetEnvironmentVariable("OPENED"))
        Assert.Superset(New HashSet(Of String)({"https://fb.com/ann", Settings.SiteUrl & "help", Settings.SiteUrl & "ad"}), pages.ToHashSet)
    End Sub

    <Fact>
    Sub UnknownPageLeavesGridEmpty()
        Scan("nobody")
        Assert.Equal(0, Form.ResultsGrid.RowCount)
        Assert.Contains("400", Form.StatusLabel.Text)
    End Sub

End Class
