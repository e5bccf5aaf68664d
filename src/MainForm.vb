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

End Class
