Imports System.Runtime.InteropServices

Partial Public Class MainForm

    ''' <summary>
    ''' SetLastError is on, so Marshal.GetLastWin32Error read straight after a call returns this
    ''' call's error code.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="SendMessage", CharSet:=CharSet.Auto, SetLastError:=True)>
    Public Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    End Function

    'Declare Public variables
    Dim isMouseWheelScrolledAtLeastOneTime As Boolean = My.Settings.OpenAdWhileScroll
    ''' <summary>
    ''' Copied from the AccessToken setting on each Start click, before the worker launches, so
    ''' MainWorker_DoWork reads it from the background thread and never touches My.Settings for the
    ''' token.
    ''' </summary>
    Public Property SessionKey As String
    Public Property FlagTwo As Boolean = False
    Public Property FlagThree As Boolean = False
    ''' <summary>
    ''' Shared, so one value serves every MainForm instance.
    ''' </summary>
    Public Shared Property DefaultOutputPath As String
    Public Property CountOne As Integer
    Public Property TextOne As String
    Public Property SettingOne As String
    Public Property SettingTwo As String
    Public Property SettingThree As String
    Public Property SettingFour As String
    Dim TextTwo As String
    Dim TextThree As String
    Dim TextFour As String
    Dim TextFive As String
    Dim TextSix As String
    Dim TextSeven As String
    Dim TextEight As String
    Dim TextNine As String
    Dim TextTen As String
    Public Property StartTime As DateTime
    Public Property EndTime As DateTime
    Public Property TextEleven As String
    Public Property TextTwelve As String
    Public Property TextThirteen As String
    Public Property TextFourteen As String
    Public Property TextFifteen As String
    Public Property TextSixteen As String
    Public Property TextSeventeen As String

    ''' <summary>
    ''' InitializeComponent must run before the AddHandler lines, because the controls are Nothing
    ''' until it creates them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        ' Handlers are attached here, so adding a Handles clause for any of these events would
        ' make that handler run twice.
        AddHandler Me.FormClosing, AddressOf MainForm_FormClosing
        ' These handlers take no parameters, which the event signatures still accept through
        ' Visual Basic's relaxed delegate conversion of AddressOf.
        AddHandler Me.Load, AddressOf MainForm_Load
        AddHandler ResultsGrid.CellMouseClick, AddressOf ResultsGrid_CellMouseClick
        ' DoWork runs on a thread-pool thread, so its handler must not touch controls.
        ' RunWorkerCompleted comes back on the UI thread when RunWorkerAsync is called from it.
        AddHandler MainWorker.DoWork, AddressOf MainWorker_DoWork
        AddHandler MainWorker.RunWorkerCompleted, AddressOf MainWorker_RunWorkerCompleted
        AddHandler OpenLinkItem.Click, AddressOf OpenLinkItem_Click
        AddHandler NameItem.Click, AddressOf NameItem_Click
        AddHandler UsernameItem.Click, AddressOf UsernameItem_Click
        AddHandler LinkItem.Click, AddressOf LinkItem_Click
        AddHandler AllItem.Click, AddressOf AllItem_Click
        AddHandler IdItem.Click, AddressOf IdItem_Click
        AddHandler UpdateWorker.RunWorkerCompleted, AddressOf UpdateWorker_RunWorkerCompleted
        AddHandler UpdateWorker.DoWork, AddressOf UpdateWorker_DoWork
        AddHandler AddNewItem.Click, AddressOf AddNewItem_Click
        AddHandler DeleteItem.Click, AddressOf DeleteItem_Click
        AddHandler OnItem.Click, AddressOf OnItem_Click
        AddHandler StartButton.Click, AddressOf StartButton_Click
        AddHandler HelpButton.Click, AddressOf HelpButton_Click
        AddHandler SettingsButton.Click, AddressOf SettingsButton_Click
        AddHandler SaveReportButton.Click, AddressOf SaveReportButton_Click
        AddHandler GenerateImageButton.Click, AddressOf GenerateImageButton_Click
        AddHandler LikeUsButton.Click, AddressOf LikeUsButton_Click
        AddHandler BuyButton.Click, AddressOf BuyButton_Click
        AddHandler OpenAdTimer.Tick, AddressOf OpenAdTimer_Tick
    End Sub

    ''' <summary>
    ''' DefaultOutputPath is filled only when still Nothing, so a path set before the form loads is
    ''' kept; the version check then starts in the background and reports through
    ''' UpdateWorker_RunWorkerCompleted.
    ''' </summary>
    Private Sub MainForm_Load()
        If DefaultOutputPath Is Nothing Then DefaultOutputPath = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        UpdateWorker.RunWorkerAsync()
    End Sub

    Private Sub MainForm_FormClosing()
        My.Settings.Save()
    End Sub

    Private Sub SettingsButton_Click()
        ' The PropertyGrid edits My.Settings directly, so changes take effect as they are typed
        ' and are kept however the dialog is closed; the Save after it writes them to disk.
        Using dialog As New Form With {.Text = "Settings"}
            dialog.Controls.Add(New PropertyGrid With {.Dock = DockStyle.Fill, .SelectedObject = My.Settings})
            dialog.ShowDialog()
        End Using
        My.Settings.Save()
    End Sub

    Private Sub StartButton_Click()
        SessionKey = My.Settings.AccessToken
        ActivePageLabel.Text = My.Settings.PageId
        ' Calling RunWorkerAsync while the worker is still busy throws, so the button stays
        ' disabled until MainWorker_RunWorkerCompleted re-enables it on both the success and the
        ' error path.
        StartButton.Enabled = False
        MainWorker.RunWorkerAsync()
    End Sub

    Private Sub MainWorker_DoWork(sender As Object, e As DoWorkEventArgs)
        ' A single download of the page's posts; any network or parse exception ends DoWork and
        ' reaches the completed handler as e.Error.
        Dim page = JObject.Parse(New WebClient().DownloadString(My.Settings.GraphUrl & My.Settings.PageId & "/posts?access_token=" & SessionKey))
        ' The position of each query decides its counter column: likes go to index 8, comments to
        ' 9 and shares to 10; like entries are user objects themselves, while comment and share
        ' entries use their from object.
        Dim kinds = {"data[*].likes.data[*]", "data[*].comments.data[*].from", "data[*].sharedposts.data[*].from"}
        Dim fans As New Dictionary(Of String, Object())
        For i = 0 To 2
            For Each user In page.SelectTokens(kinds(i))
                Dim id As String = user("id")
                ' Row layout: slot 0 holds the serial number filled in later, slots 1 to 7 hold
                ' the name fields, id and link taken from the first entry seen for that id, slots
                ' 8 to 10 hold per-kind counts and slot 11 holds the total.
                If Not fans.ContainsKey(id) Then fans(id) = {Nothing, user("first_name"), user("middle_name"), user("last_name"), user("name"), user("username"), id, user("link"), 0, 0, 0, 0}
                ' The counters are boxed in Object slots, so += relies on late binding; a user
                ' with two likes and one comment ends with row(8)=2, row(9)=1, row(11)=3.
                fans(id)(8 + i) += 1
                fans(id)(11) += 1
            Next
        Next
        ' Sorted by total, highest first; OrderByDescending is stable, so ties keep first-seen
        ' order, with likers ahead of commenters.
        e.Result = fans.Values.OrderByDescending(Function(row) row(11)).ToList()
    End Sub

    Private Sub MainWorker_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs)
        StartButton.Enabled = True
        ' Reading e.Result when the worker threw would raise that exception again, so the method
        ' returns before touching the grid.
        If e.Error IsNot Nothing Then
            StatusLabel.Text = e.Error.Message
            Return
        End If
        ResultsGrid.Rows.Clear()
        For Each row As Object() In e.Result
            ' The count taken after Clear gives 1 for the first row, 2 for the second and so on,
            ' so slot 0 becomes the rank in sorted order.
            row(0) = ResultsGrid.Rows.Count + 1
            ResultsGrid.Rows.Add(row)
        Next
    End Sub

    Private Sub ResultsGrid_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs)
        ' Header cells report index -1, so the checks limit the menu to data cells; setting
        ' CurrentCell makes CurrentRow the clicked row, which the menu items read.
        If e.Button = MouseButtons.Right AndAlso e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
            ResultsGrid.CurrentCell = ResultsGrid(e.ColumnIndex, e.RowIndex)
            GridContextMenu.Show(Cursor.Position)
        End If
    End Sub

    Private Function CurrentValue(column As DataGridViewColumn) As String
        ' The cell value is converted to String implicitly; an empty cell gives Nothing.
        Return ResultsGrid.CurrentRow.Cells(column.Index).Value
    End Function

    Private Sub OpenPage(url As String)
        ' On Unix the URL is handed to xdg-open; elsewhere Process.Start gets the URL itself.
        If Environment.OSVersion.Platform = PlatformID.Unix Then Process.Start("xdg-open", url) Else Process.Start(url)
    End Sub

    Private Sub OpenLinkItem_Click()
        OpenPage(CurrentValue(LinkColumn))
    End Sub

    Private Sub NameItem_Click()
        Clipboard.SetText(CurrentValue(NameColumn))
    End Sub

    Private Sub UsernameItem_Click()
        Clipboard.SetText(CurrentValue(UsernameColumn))
    End Sub

    Private Sub LinkItem_Click()
        Clipboard.SetText(CurrentValue(LinkColumn))
    End Sub

    Private Sub IdItem_Click()
        Clipboard.SetText(CurrentValue(IdColumn))
    End Sub

    Private Sub AllItem_Click()
        ' Tab-separated, so pasting into a spreadsheet spreads the row across columns.
        Clipboard.SetText(String.Join(vbTab, ResultsGrid.CurrentRow.Cells.Cast(Of DataGridViewCell).Select(Function(cell) cell.Value)))
    End Sub

    Private Sub AddNewItem_Click()
        ' Only the serial cell is set, one past the current row count; the other cells start
        ' empty.
        ResultsGrid.Rows.Add({ResultsGrid.Rows.Count + 1})
    End Sub

    Private Sub DeleteItem_Click()
        ResultsGrid.Rows.Remove(ResultsGrid.CurrentRow)
    End Sub

    Private Sub OnItem_Click()
        ' A checked item means the grid is editable.
        ResultsGrid.ReadOnly = Not OnItem.Checked
    End Sub

    Private Sub SaveReportButton_Click()
        Dim report = Path.Combine(DefaultOutputPath, "Report.csv")
        ' Writes a header line built from the column headers, then one comma-joined line per grid
        ' row in display order, replacing any earlier Report.csv in DefaultOutputPath.
        File.WriteAllLines(report, ResultsGrid.Rows.Cast(Of DataGridViewRow).Select(Function(row) String.Join(",", row.Cells.Cast(Of DataGridViewCell).Select(Function(cell) cell.Value))).Prepend(String.Join(",", ResultsGrid.Columns.Cast(Of DataGridViewColumn).Select(Function(column) column.HeaderText))))
        StatusLabel.Text = "Saved " & report
    End Sub

    Private Sub GenerateImageButton_Click()
        Dim banner = Path.Combine(DefaultOutputPath, "Banner.png")
        ' Both the bitmap and its Graphics are disposed by the Using block after the file is
        ' saved.
        Using image As New Bitmap(400, 240), canvas = Graphics.FromImage(image)
            canvas.Clear(Color.White)
            ' Takes the first ten rows as currently shown, one per line as serial, a period and
            ' the full name, drawn in the form's own font.
            canvas.DrawString(String.Join(vbLf, ResultsGrid.Rows.Cast(Of DataGridViewRow).Take(10).Select(Function(row) row.Cells(SerialNoColumn.Index).Value & ". " & row.Cells(FullNameColumn.Index).Value)), Font, Brushes.Black, 10, 10)
            image.Save(banner, Imaging.ImageFormat.Png)
        End Using
        StatusLabel.Text = "Saved " & banner
    End Sub

    Private Sub HelpButton_Click()
        OpenPage(My.Settings.SiteUrl & "help")
    End Sub

    Private Sub LikeUsButton_Click()
        OpenPage(My.Settings.SiteUrl & "like")
    End Sub

    Private Sub BuyButton_Click()
        OpenPage(My.Settings.SiteUrl & "buy")
    End Sub

    Private Sub OpenAdTimer_Tick()
        ' The timer is stopped before the page opens, so each start of the timer opens it at most
        ' once.
        If isMouseWheelScrolledAtLeastOneTime Then
            OpenAdTimer.Stop()
            OpenPage(My.Settings.SiteUrl & "ad")
        End If
    End Sub

    Private Sub UpdateWorker_DoWork(sender As Object, e As DoWorkEventArgs)
        ' The Version constructor parses the downloaded text; malformed text throws and arrives as
        ' e.Error, and the completed handler then shows nothing.
        e.Result = New Version(New WebClient().DownloadString(My.Settings.SiteUrl & "version.txt"))
    End Sub

    Private Sub UpdateWorker_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs)
        If e.Error Is Nothing AndAlso e.Result > My.Application.Info.Version Then StatusLabel.Text = "Version " & e.Result.ToString & " is available"
    End Sub

End Class
