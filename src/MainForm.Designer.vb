<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Private Sub InitializeComponent()
        MainToolStrip = New ToolStrip
        StartButton = MainToolStrip.Items.Add("Start")
        HelpButton = MainToolStrip.Items.Add("Help")
        SettingsButton = MainToolStrip.Items.Add("Settings")
        SaveReportButton = MainToolStrip.Items.Add("Save Report")
        GenerateImageButton = MainToolStrip.Items.Add("Generate Image")
        LikeUsButton = MainToolStrip.Items.Add("Like Us")
        BuyButton = MainToolStrip.Items.Add("Buy")
        GridContextMenu = New ContextMenuStrip
        OpenLinkItem = GridContextMenu.Items.Add("Open Link")
        CopyItem = GridContextMenu.Items.Add("Copy")
        NameItem = CopyItem.DropDownItems.Add("Name")
        UsernameItem = CopyItem.DropDownItems.Add("Username")
        LinkItem = CopyItem.DropDownItems.Add("Link")
        AllItem = CopyItem.DropDownItems.Add("All")
        IdItem = CopyItem.DropDownItems.Add("Id")
        ExtraOptionsItem = GridContextMenu.Items.Add("Extra Options")
        AddNewItem = ExtraOptionsItem.DropDownItems.Add("Add New")
        DeleteItem = ExtraOptionsItem.DropDownItems.Add("Delete")
        OnItem = ExtraOptionsItem.DropDownItems.Add("On")
        OnItem.CheckOnClick = True
        Dim column = Function(title As String) New DataGridViewTextBoxColumn With {.HeaderText = title}
        SerialNoColumn = column("S.No")
        NameColumn = column("Name")
        MiddleNameColumn = column("Middle Name")
        LastNameColumn = column("Last Name")
        FullNameColumn = column("Full Name")
        UsernameColumn = column("Username")
        IdColumn = column("Id")
        LinkColumn = column("Link")
        TotalLikesColumn = column("Total Likes")
        TotalCommentsColumn = column("Total Comments")
        SharesColumn = column("Shares")
        ScoreColumn = column("Score")
        ResultsGrid = New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False}
        ResultsGrid.Columns.AddRange(SerialNoColumn, NameColumn, MiddleNameColumn, LastNameColumn, FullNameColumn, UsernameColumn, IdColumn, LinkColumn, TotalLikesColumn, TotalCommentsColumn, SharesColumn, ScoreColumn)
        ActivePageLabel = New Label With {.Dock = DockStyle.Top}
        StatusLabel = New Label With {.Dock = DockStyle.Bottom}
        PB1 = New ProgressBar With {.Dock = DockStyle.Bottom}
        PB2 = New ProgressBar With {.Dock = DockStyle.Bottom}
        MainWorker = New BackgroundWorker
        UpdateWorker = New BackgroundWorker
        OpenAdTimer = New Timer With {.Interval = 300000, .Enabled = True}
        Controls.AddRange({ResultsGrid, ActivePageLabel, StatusLabel, PB1, PB2, MainToolStrip})
        ClientSize = New Size(900, 500)
        Text = "App Banner Designer"
    End Sub

    Friend WithEvents ResultsGrid As System.Windows.Forms.DataGridView
    Friend WithEvents MainWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents GridContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents OpenLinkItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NameItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UsernameItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LinkItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AllItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IdItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UpdateWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents ExtraOptionsItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddNewItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OnItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ActivePageLabel As System.Windows.Forms.Label
    Private WithEvents PB2 As System.Windows.Forms.ProgressBar
    Private WithEvents PB1 As System.Windows.Forms.ProgressBar
    Friend WithEvents StatusLabel As System.Windows.Forms.Label
    Friend WithEvents MainToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents StartButton As System.Windows.Forms.ToolStripButton
    Friend Shadows WithEvents HelpButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents SettingsButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents SaveReportButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents GenerateImageButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents LikeUsButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents BuyButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents SerialNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NameColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MiddleNameColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LastNameColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FullNameColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents UsernameColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IdColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LinkColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TotalLikesColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TotalCommentsColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SharesColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ScoreColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OpenAdTimer As System.Windows.Forms.Timer
End Class
