Option Explicit On
Option Strict On

Imports VB = Microsoft.VisualBasic


Imports System.Net.Mail

Imports System.DirectoryServices
Imports System.DirectoryServices.ActiveDirectory
Imports System.DirectoryServices.AccountManagement

Partial Public Class RampForm1
    Inherits System.Windows.Forms.Form

    '============================================================================================
#Region "Form Designer Code"
    '=================================================================================
    '=================================================================================
    '=================================================================================
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RampForm1))
        Me.StartupTimer = New System.Windows.Forms.Timer(Me.components)
        Me.lstSymbols = New System.Windows.Forms.ListBox()
        Me.lblSymbolListName = New System.Windows.Forms.Label()
        Me.lblSymbolCount = New System.Windows.Forms.Label()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenScanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveScanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GoToOutputFolderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GoToApplicationFolderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GoToTheSymbolListsFolderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EmailSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InstallFullVersionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpecialOffersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.panSelectSymbols1 = New System.Windows.Forms.Panel()
        Me.cmdSelectSymbolList = New Button1ForRamp.Button1ForRamp()
        Me.panSelectDataSource = New System.Windows.Forms.Panel()
        Me.cmdDataSourceHelp = New Button1ForRamp.Button1ForRamp()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmbSelectDataSource = New System.Windows.Forms.ComboBox()
        Me.panStep2 = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblStep2 = New System.Windows.Forms.Label()
        Me.cmdSelectSymbolsHelp = New Button1ForRamp.Button1ForRamp()
        Me.panRTTimeFrames = New System.Windows.Forms.Panel()
        Me.chk480Min = New System.Windows.Forms.CheckBox()
        Me.chk360Min = New System.Windows.Forms.CheckBox()
        Me.chk180Min = New System.Windows.Forms.CheckBox()
        Me.cmdSelectRTSymbols = New Button1ForRamp.Button1ForRamp()
        Me.cmdSelectTimeFrames = New Button1ForRamp.Button1ForRamp()
        Me.chk1Month = New System.Windows.Forms.CheckBox()
        Me.chk1Week = New System.Windows.Forms.CheckBox()
        Me.chk1Day = New System.Windows.Forms.CheckBox()
        Me.chk240Min = New System.Windows.Forms.CheckBox()
        Me.chk120Min = New System.Windows.Forms.CheckBox()
        Me.chk60Min = New System.Windows.Forms.CheckBox()
        Me.chk30Min = New System.Windows.Forms.CheckBox()
        Me.chk15Min = New System.Windows.Forms.CheckBox()
        Me.chk10Min = New System.Windows.Forms.CheckBox()
        Me.chk5Min = New System.Windows.Forms.CheckBox()
        Me.chk1Min = New System.Windows.Forms.CheckBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmdPriceAndVolume = New Button1ForRamp.Button1ForRamp()
        Me.cmbDaysPerBar = New System.Windows.Forms.ComboBox()
        Me.lblDaysPerBar = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.chkShowWebBrowser = New System.Windows.Forms.CheckBox()
        Me.groupChartStyle = New System.Windows.Forms.GroupBox()
        Me.radCandlestickChart = New System.Windows.Forms.RadioButton()
        Me.radOHLCChart = New System.Windows.Forms.RadioButton()
        Me.radLineChart = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Button1ForRamp1 = New Button1ForRamp.Button1ForRamp()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.chkLoop = New System.Windows.Forms.CheckBox()
        Me.cmdSelectScan = New Button1ForRamp.Button1ForRamp()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Button1ForRamp5 = New Button1ForRamp.Button1ForRamp()
        Me.lblDataFolder = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.lblScanning = New System.Windows.Forms.Label()
        Me.cmdNewsLetter = New Button1ForRamp.Button1ForRamp()
        Me.cmdPutSymbolsFound = New Button1ForRamp.Button1ForRamp()
        Me.lblSymbolsFoundCount = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.cmdStop = New System.Windows.Forms.Button()
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.lstSymbolsFound = New System.Windows.Forms.ListBox()
        Me.cmdShowChart = New Button1ForRamp.Button1ForRamp()
        Me.cmdBlankSubTemplate = New Button1ForRamp.Button1ForRamp()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmdStartup = New Button1ForRamp.Button1ForRamp()
        Me.txtSymbol = New System.Windows.Forms.TextBox()
        Me.cmdArtWork = New Button1ForRamp.Button1ForRamp()
        Me.cmdWorldData = New Button1ForRamp.Button1ForRamp()
        Me.MenuStrip1.SuspendLayout()
        Me.panSelectSymbols1.SuspendLayout()
        Me.panSelectDataSource.SuspendLayout()
        Me.panStep2.SuspendLayout()
        Me.panRTTimeFrames.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.groupChartStyle.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'lstSymbols
        '
        Me.lstSymbols.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstSymbols.FormattingEnabled = True
        Me.lstSymbols.ItemHeight = 16
        Me.lstSymbols.Location = New System.Drawing.Point(4, 26)
        Me.lstSymbols.Margin = New System.Windows.Forms.Padding(4)
        Me.lstSymbols.Name = "lstSymbols"
        Me.lstSymbols.Size = New System.Drawing.Size(266, 164)
        Me.lstSymbols.TabIndex = 2
        '
        'lblSymbolListName
        '
        Me.lblSymbolListName.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblSymbolListName.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSymbolListName.Location = New System.Drawing.Point(5, 2)
        Me.lblSymbolListName.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSymbolListName.Name = "lblSymbolListName"
        Me.lblSymbolListName.Size = New System.Drawing.Size(321, 20)
        Me.lblSymbolListName.TabIndex = 4
        Me.lblSymbolListName.Text = "lblSymbolListName"
        Me.lblSymbolListName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSymbolCount
        '
        Me.lblSymbolCount.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblSymbolCount.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSymbolCount.Location = New System.Drawing.Point(272, 104)
        Me.lblSymbolCount.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSymbolCount.Name = "lblSymbolCount"
        Me.lblSymbolCount.Size = New System.Drawing.Size(72, 86)
        Me.lblSymbolCount.TabIndex = 5
        Me.lblSymbolCount.Text = "lblSymbolCount"
        Me.lblSymbolCount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.ItemHeight = 16
        Me.ListBox1.Location = New System.Drawing.Point(910, 68)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(288, 356)
        Me.ListBox1.TabIndex = 40
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.ToolsToolStripMenuItem, Me.EmailSettingsToolStripMenuItem, Me.InstallFullVersionsToolStripMenuItem, Me.AboutToolStripMenuItem, Me.SpecialOffersToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(633, 24)
        Me.MenuStrip1.TabIndex = 41
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenScanToolStripMenuItem, Me.SaveScanToolStripMenuItem, Me.ExitToolStripMenuItem, Me.SaveSettingsToolStripMenuItem, Me.ExitToolStripMenuItem1})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(42, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'OpenScanToolStripMenuItem
        '
        Me.OpenScanToolStripMenuItem.Name = "OpenScanToolStripMenuItem"
        Me.OpenScanToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.OpenScanToolStripMenuItem.Text = "Open Scan"
        '
        'SaveScanToolStripMenuItem
        '
        Me.SaveScanToolStripMenuItem.Name = "SaveScanToolStripMenuItem"
        Me.SaveScanToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.SaveScanToolStripMenuItem.Text = "Save Scan"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GoToOutputFolderToolStripMenuItem, Me.GoToApplicationFolderToolStripMenuItem, Me.GoToTheSymbolListsFolderToolStripMenuItem})
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.ExitToolStripMenuItem.Text = "Ramp System Folders"
        '
        'GoToOutputFolderToolStripMenuItem
        '
        Me.GoToOutputFolderToolStripMenuItem.Name = "GoToOutputFolderToolStripMenuItem"
        Me.GoToOutputFolderToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.GoToOutputFolderToolStripMenuItem.Text = "Go To Output Folder"
        '
        'GoToApplicationFolderToolStripMenuItem
        '
        Me.GoToApplicationFolderToolStripMenuItem.Name = "GoToApplicationFolderToolStripMenuItem"
        Me.GoToApplicationFolderToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.GoToApplicationFolderToolStripMenuItem.Text = "Go To Application Folder"
        '
        'GoToTheSymbolListsFolderToolStripMenuItem
        '
        Me.GoToTheSymbolListsFolderToolStripMenuItem.Name = "GoToTheSymbolListsFolderToolStripMenuItem"
        Me.GoToTheSymbolListsFolderToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.GoToTheSymbolListsFolderToolStripMenuItem.Text = "Go To Symbol Lists Folder"
        '
        'SaveSettingsToolStripMenuItem
        '
        Me.SaveSettingsToolStripMenuItem.Name = "SaveSettingsToolStripMenuItem"
        Me.SaveSettingsToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.SaveSettingsToolStripMenuItem.Text = "Save Global Settings"
        '
        'ExitToolStripMenuItem1
        '
        Me.ExitToolStripMenuItem1.Name = "ExitToolStripMenuItem1"
        Me.ExitToolStripMenuItem1.Size = New System.Drawing.Size(217, 22)
        Me.ExitToolStripMenuItem1.Text = "Exit"
        '
        'ToolsToolStripMenuItem
        '
        Me.ToolsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OptionsToolStripMenuItem})
        Me.ToolsToolStripMenuItem.Name = "ToolsToolStripMenuItem"
        Me.ToolsToolStripMenuItem.Size = New System.Drawing.Size(54, 20)
        Me.ToolsToolStripMenuItem.Text = "Tools"
        '
        'OptionsToolStripMenuItem
        '
        Me.OptionsToolStripMenuItem.Name = "OptionsToolStripMenuItem"
        Me.OptionsToolStripMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.OptionsToolStripMenuItem.Text = "Options"
        '
        'EmailSettingsToolStripMenuItem
        '
        Me.EmailSettingsToolStripMenuItem.Name = "EmailSettingsToolStripMenuItem"
        Me.EmailSettingsToolStripMenuItem.Size = New System.Drawing.Size(113, 20)
        Me.EmailSettingsToolStripMenuItem.Text = "Email Settings"
        '
        'InstallFullVersionsToolStripMenuItem
        '
        Me.InstallFullVersionsToolStripMenuItem.Name = "InstallFullVersionsToolStripMenuItem"
        Me.InstallFullVersionsToolStripMenuItem.Size = New System.Drawing.Size(146, 20)
        Me.InstallFullVersionsToolStripMenuItem.Text = "Install Full Versions"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(59, 20)
        Me.AboutToolStripMenuItem.Text = "About"
        '
        'SpecialOffersToolStripMenuItem
        '
        Me.SpecialOffersToolStripMenuItem.Name = "SpecialOffersToolStripMenuItem"
        Me.SpecialOffersToolStripMenuItem.Size = New System.Drawing.Size(112, 20)
        Me.SpecialOffersToolStripMenuItem.Text = "Special Offers"
        Me.SpecialOffersToolStripMenuItem.Visible = False
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Location = New System.Drawing.Point(658, 68)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.Size = New System.Drawing.Size(246, 366)
        Me.WebBrowser1.TabIndex = 42
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.DefaultExt = "txt"
        Me.OpenFileDialog1.Title = "Open Scan"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label1.Location = New System.Drawing.Point(1018, 436)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(196, 110)
        Me.Label1.TabIndex = 47
        Me.Label1.Text = "Your Ramp 9 scan results are sent to Ramp 8 in the symbol list named Ramp9-Scan-R" & _
    "esults."
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panSelectSymbols1
        '
        Me.panSelectSymbols1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.panSelectSymbols1.Controls.Add(Me.cmdSelectSymbolList)
        Me.panSelectSymbols1.Location = New System.Drawing.Point(10, 558)
        Me.panSelectSymbols1.Name = "panSelectSymbols1"
        Me.panSelectSymbols1.Size = New System.Drawing.Size(350, 133)
        Me.panSelectSymbols1.TabIndex = 60
        '
        'cmdSelectSymbolList
        '
        Me.cmdSelectSymbolList.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cmdSelectSymbolList.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.cmdSelectSymbolList.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightGreen
        Me.cmdSelectSymbolList.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.cmdSelectSymbolList.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSelectSymbolList.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.cmdSelectSymbolList.ForeColor = System.Drawing.Color.DarkBlue
        Me.cmdSelectSymbolList.Location = New System.Drawing.Point(88, 52)
        Me.cmdSelectSymbolList.Name = "cmdSelectSymbolList"
        Me.cmdSelectSymbolList.Size = New System.Drawing.Size(167, 26)
        Me.cmdSelectSymbolList.TabIndex = 53
        Me.cmdSelectSymbolList.Text = "Select a Symbol List"
        Me.cmdSelectSymbolList.UseVisualStyleBackColor = False
        '
        'panSelectDataSource
        '
        Me.panSelectDataSource.BackColor = System.Drawing.Color.WhiteSmoke
        Me.panSelectDataSource.Controls.Add(Me.cmdDataSourceHelp)
        Me.panSelectDataSource.Controls.Add(Me.Label4)
        Me.panSelectDataSource.Controls.Add(Me.Label3)
        Me.panSelectDataSource.Controls.Add(Me.cmbSelectDataSource)
        Me.panSelectDataSource.Location = New System.Drawing.Point(8, 32)
        Me.panSelectDataSource.Name = "panSelectDataSource"
        Me.panSelectDataSource.Size = New System.Drawing.Size(350, 66)
        Me.panSelectDataSource.TabIndex = 61
        '
        'cmdDataSourceHelp
        '
        Me.cmdDataSourceHelp.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cmdDataSourceHelp.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.cmdDataSourceHelp.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightGreen
        Me.cmdDataSourceHelp.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.cmdDataSourceHelp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdDataSourceHelp.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.cmdDataSourceHelp.ForeColor = System.Drawing.Color.DarkBlue
        Me.cmdDataSourceHelp.Location = New System.Drawing.Point(286, 8)
        Me.cmdDataSourceHelp.Name = "cmdDataSourceHelp"
        Me.cmdDataSourceHelp.Size = New System.Drawing.Size(54, 22)
        Me.cmdDataSourceHelp.TabIndex = 62
        Me.cmdDataSourceHelp.Text = "Help"
        Me.cmdDataSourceHelp.UseCompatibleTextRendering = True
        Me.cmdDataSourceHelp.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label4.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(70, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(169, 22)
        Me.Label4.TabIndex = 61
        Me.Label4.Text = "Select a Data Source"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Yellow
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(7, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(62, 22)
        Me.Label3.TabIndex = 60
        Me.Label3.Text = "Step 1:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbSelectDataSource
        '
        Me.cmbSelectDataSource.FormattingEnabled = True
        Me.cmbSelectDataSource.Items.AddRange(New Object() {"Public EOD Internet Data for US Stocks", "Text Data Files", "Crypto EOD CoinMarketCap, Sym = coin name", "Crypto RT Binance, Sym example BTCUSDT", "*** More Data Sources ***"})
        Me.cmbSelectDataSource.Location = New System.Drawing.Point(7, 36)
        Me.cmbSelectDataSource.Name = "cmbSelectDataSource"
        Me.cmbSelectDataSource.Size = New System.Drawing.Size(335, 24)
        Me.cmbSelectDataSource.TabIndex = 59
        '
        'panStep2
        '
        Me.panStep2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.panStep2.Controls.Add(Me.Label5)
        Me.panStep2.Controls.Add(Me.lblStep2)
        Me.panStep2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panStep2.Location = New System.Drawing.Point(8, 104)
        Me.panStep2.Name = "panStep2"
        Me.panStep2.Size = New System.Drawing.Size(350, 38)
        Me.panStep2.TabIndex = 62
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(72, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(210, 20)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "Select the Symbols to Scan"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblStep2
        '
        Me.lblStep2.BackColor = System.Drawing.Color.Yellow
        Me.lblStep2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStep2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStep2.Location = New System.Drawing.Point(6, 7)
        Me.lblStep2.Name = "lblStep2"
        Me.lblStep2.Size = New System.Drawing.Size(64, 21)
        Me.lblStep2.TabIndex = 0
        Me.lblStep2.Text = "Step 2:"
        Me.lblStep2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdSelectSymbolsHelp
        '
        Me.cmdSelectSymbolsHelp.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cmdSelectSymbolsHelp.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.cmdSelectSymbolsHelp.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightGreen
        Me.cmdSelectSymbolsHelp.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.cmdSelectSymbolsHelp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSelectSymbolsHelp.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.cmdSelectSymbolsHelp.ForeColor = System.Drawing.Color.DarkBlue
        Me.cmdSelectSymbolsHelp.Location = New System.Drawing.Point(666, 558)
        Me.cmdSelectSymbolsHelp.Name = "cmdSelectSymbolsHelp"
        Me.cmdSelectSymbolsHelp.Size = New System.Drawing.Size(54, 22)
        Me.cmdSelectSymbolsHelp.TabIndex = 63
        Me.cmdSelectSymbolsHelp.Text = "Help"
        Me.cmdSelectSymbolsHelp.UseCompatibleTextRendering = True
        Me.cmdSelectSymbolsHelp.UseVisualStyleBackColor = False
        '
        'panRTTimeFrames
        '
        Me.panRTTimeFrames.BackColor = System.Drawing.Color.WhiteSmoke
        Me.panRTTimeFrames.Controls.Add(Me.chk480Min)
        Me.panRTTimeFrames.Controls.Add(Me.chk360Min)
        Me.panRTTimeFrames.Controls.Add(Me.chk180Min)
        Me.panRTTimeFrames.Controls.Add(Me.cmdSelectRTSymbols)
        Me.panRTTimeFrames.Controls.Add(Me.cmdSelectTimeFrames)
        Me.panRTTimeFrames.Controls.Add(Me.chk1Month)
        Me.panRTTimeFrames.Controls.Add(Me.chk1Week)
        Me.panRTTimeFrames.Controls.Add(Me.chk1Day)
        Me.panRTTimeFrames.Controls.Add(Me.chk240Min)
        Me.panRTTimeFrames.Controls.Add(Me.chk120Min)
        Me.panRTTimeFrames.Controls.Add(Me.chk60Min)
        Me.panRTTimeFrames.Controls.Add(Me.chk30Min)
        Me.panRTTimeFrames.Controls.Add(Me.chk15Min)
        Me.panRTTimeFrames.Controls.Add(Me.chk10Min)
        Me.panRTTimeFrames.Controls.Add(Me.chk5Min)
        Me.panRTTimeFrames.Controls.Add(Me.chk1Min)
        Me.panRTTimeFrames.Location = New System.Drawing.Point(8, 140)
        Me.panRTTimeFrames.Name = "panRTTimeFrames"
        Me.panRTTimeFrames.Size = New System.Drawing.Size(350, 142)
        Me.panRTTimeFrames.TabIndex = 63
        '
        'chk480Min
        '
        Me.chk480Min.Location = New System.Drawing.Point(183, 71)
        Me.chk480Min.Name = "chk480Min"
        Me.chk480Min.Size = New System.Drawing.Size(80, 18)
        Me.chk480Min.TabIndex = 15
        Me.chk480Min.Text = "8 Hr"
        Me.chk480Min.UseVisualStyleBackColor = True
        '
        'chk360Min
        '
        Me.chk360Min.Location = New System.Drawing.Point(183, 51)
        Me.chk360Min.Name = "chk360Min"
        Me.chk360Min.Size = New System.Drawing.Size(80, 18)
        Me.chk360Min.TabIndex = 14
        Me.chk360Min.Text = "6 Hr"
        Me.chk360Min.UseVisualStyleBackColor = True
        '
        'chk180Min
        '
        Me.chk180Min.Location = New System.Drawing.Point(95, 91)
        Me.chk180Min.Name = "chk180Min"
        Me.chk180Min.Size = New System.Drawing.Size(80, 18)
        Me.chk180Min.TabIndex = 13
        Me.chk180Min.Text = "3 Hr"
        Me.chk180Min.UseVisualStyleBackColor = True
        '
        'cmdSelectRTSymbols
        '
        Me.cmdSelectRTSymbols.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cmdSelectRTSymbols.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.cmdSelectRTSymbols.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightGreen
        Me.cmdSelectRTSymbols.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.cmdSelectRTSymbols.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSelectRTSymbols.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.cmdSelectRTSymbols.ForeColor = System.Drawing.Color.DarkBlue
        Me.cmdSelectRTSymbols.Location = New System.Drawing.Point(24, 111)
        Me.cmdSelectRTSymbols.Name = "cmdSelectRTSymbols"
        Me.cmdSelectRTSymbols.Size = New System.Drawing.Size(304, 27)
        Me.cmdSelectRTSymbols.TabIndex = 12
        Me.cmdSelectRTSymbols.Text = "Next Click Here to Select a Symbol List"
        Me.cmdSelectRTSymbols.UseVisualStyleBackColor = False
        '
        'cmdSelectTimeFrames
        '
        Me.cmdSelectTimeFrames.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cmdSelectTimeFrames.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.cmdSelectTimeFrames.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightGreen
        Me.cmdSelectTimeFrames.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.cmdSelectTimeFrames.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSelectTimeFrames.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.cmdSelectTimeFrames.ForeColor = System.Drawing.Color.DarkBlue
        Me.cmdSelectTimeFrames.Location = New System.Drawing.Point(20, 4)
        Me.cmdSelectTimeFrames.Name = "cmdSelectTimeFrames"
        Me.cmdSelectTimeFrames.Size = New System.Drawing.Size(304, 26)
        Me.cmdSelectTimeFrames.TabIndex = 11
        Me.cmdSelectTimeFrames.Text = "First Click Here to Select Time Per Bar"
        Me.cmdSelectTimeFrames.UseVisualStyleBackColor = False
        '
        'chk1Month
        '
        Me.chk1Month.Location = New System.Drawing.Point(268, 71)
        Me.chk1Month.Name = "chk1Month"
        Me.chk1Month.Size = New System.Drawing.Size(84, 18)
        Me.chk1Month.TabIndex = 10
        Me.chk1Month.Text = "1 Month"
        Me.chk1Month.UseVisualStyleBackColor = True
        '
        'chk1Week
        '
        Me.chk1Week.Location = New System.Drawing.Point(268, 51)
        Me.chk1Week.Name = "chk1Week"
        Me.chk1Week.Size = New System.Drawing.Size(84, 18)
        Me.chk1Week.TabIndex = 9
        Me.chk1Week.Text = "1 Week"
        Me.chk1Week.UseVisualStyleBackColor = True
        '
        'chk1Day
        '
        Me.chk1Day.Location = New System.Drawing.Point(268, 31)
        Me.chk1Day.Name = "chk1Day"
        Me.chk1Day.Size = New System.Drawing.Size(80, 18)
        Me.chk1Day.TabIndex = 8
        Me.chk1Day.Text = "1 Day"
        Me.chk1Day.UseVisualStyleBackColor = True
        '
        'chk240Min
        '
        Me.chk240Min.Location = New System.Drawing.Point(183, 31)
        Me.chk240Min.Name = "chk240Min"
        Me.chk240Min.Size = New System.Drawing.Size(80, 18)
        Me.chk240Min.TabIndex = 7
        Me.chk240Min.Text = "4 Hr"
        Me.chk240Min.UseVisualStyleBackColor = True
        '
        'chk120Min
        '
        Me.chk120Min.Location = New System.Drawing.Point(95, 71)
        Me.chk120Min.Name = "chk120Min"
        Me.chk120Min.Size = New System.Drawing.Size(80, 18)
        Me.chk120Min.TabIndex = 6
        Me.chk120Min.Text = "2 Hr"
        Me.chk120Min.UseVisualStyleBackColor = True
        '
        'chk60Min
        '
        Me.chk60Min.Location = New System.Drawing.Point(95, 51)
        Me.chk60Min.Name = "chk60Min"
        Me.chk60Min.Size = New System.Drawing.Size(80, 18)
        Me.chk60Min.TabIndex = 5
        Me.chk60Min.Text = "1 Hr"
        Me.chk60Min.UseVisualStyleBackColor = True
        '
        'chk30Min
        '
        Me.chk30Min.Location = New System.Drawing.Point(95, 31)
        Me.chk30Min.Name = "chk30Min"
        Me.chk30Min.Size = New System.Drawing.Size(80, 18)
        Me.chk30Min.TabIndex = 4
        Me.chk30Min.Text = "30 m"
        Me.chk30Min.UseVisualStyleBackColor = True
        '
        'chk15Min
        '
        Me.chk15Min.Location = New System.Drawing.Point(5, 91)
        Me.chk15Min.Name = "chk15Min"
        Me.chk15Min.Size = New System.Drawing.Size(80, 18)
        Me.chk15Min.TabIndex = 3
        Me.chk15Min.Text = "15 m"
        Me.chk15Min.UseVisualStyleBackColor = True
        '
        'chk10Min
        '
        Me.chk10Min.Location = New System.Drawing.Point(5, 71)
        Me.chk10Min.Name = "chk10Min"
        Me.chk10Min.Size = New System.Drawing.Size(80, 18)
        Me.chk10Min.TabIndex = 2
        Me.chk10Min.Text = "10 m"
        Me.chk10Min.UseVisualStyleBackColor = True
        '
        'chk5Min
        '
        Me.chk5Min.Location = New System.Drawing.Point(5, 51)
        Me.chk5Min.Name = "chk5Min"
        Me.chk5Min.Size = New System.Drawing.Size(80, 18)
        Me.chk5Min.TabIndex = 1
        Me.chk5Min.Text = "5 m"
        Me.chk5Min.UseVisualStyleBackColor = True
        '
        'chk1Min
        '
        Me.chk1Min.Location = New System.Drawing.Point(5, 31)
        Me.chk1Min.Name = "chk1Min"
        Me.chk1Min.Size = New System.Drawing.Size(80, 18)
        Me.chk1Min.TabIndex = 0
        Me.chk1Min.Text = "1 m"
        Me.chk1Min.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel1.Controls.Add(Me.cmdPriceAndVolume)
        Me.Panel1.Controls.Add(Me.cmbDaysPerBar)
        Me.Panel1.Controls.Add(Me.lblDaysPerBar)
        Me.Panel1.Controls.Add(Me.lstSymbols)
        Me.Panel1.Controls.Add(Me.lblSymbolListName)
        Me.Panel1.Controls.Add(Me.lblSymbolCount)
        Me.Panel1.Location = New System.Drawing.Point(8, 283)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(350, 229)
        Me.Panel1.TabIndex = 64
        '
        'cmdPriceAndVolume
        '
        Me.cmdPriceAndVolume.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cmdPriceAndVolume.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.cmdPriceAndVolume.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightGreen
        Me.cmdPriceAndVolume.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.cmdPriceAndVolume.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPriceAndVolume.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.cmdPriceAndVolume.ForeColor = System.Drawing.Color.DarkBlue
        Me.cmdPriceAndVolume.Location = New System.Drawing.Point(4, 192)
        Me.cmdPriceAndVolume.Name = "cmdPriceAndVolume"
        Me.cmdPriceAndVolume.Size = New System.Drawing.Size(342, 33)
        Me.cmdPriceAndVolume.TabIndex = 8
        Me.cmdPriceAndVolume.Text = "Price, Volume and Volume Surge Filters"
        Me.cmdPriceAndVolume.UseVisualStyleBackColor = False
        '
        'cmbDaysPerBar
        '
        Me.cmbDaysPerBar.FormattingEnabled = True
        Me.cmbDaysPerBar.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "10", "15", "20"})
        Me.cmbDaysPerBar.Location = New System.Drawing.Point(286, 76)
        Me.cmbDaysPerBar.Name = "cmbDaysPerBar"
        Me.cmbDaysPerBar.Size = New System.Drawing.Size(46, 24)
        Me.cmbDaysPerBar.TabIndex = 7
        Me.cmbDaysPerBar.Text = "1"
        '
        'lblDaysPerBar
        '
        Me.lblDaysPerBar.Location = New System.Drawing.Point(271, 26)
        Me.lblDaysPerBar.Name = "lblDaysPerBar"
        Me.lblDaysPerBar.Size = New System.Drawing.Size(74, 44)
        Me.lblDaysPerBar.TabIndex = 6
        Me.lblDaysPerBar.Text = "Days Per Bar"
        Me.lblDaysPerBar.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel2.Controls.Add(Me.chkShowWebBrowser)
        Me.Panel2.Controls.Add(Me.groupChartStyle)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Location = New System.Drawing.Point(364, 32)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(262, 110)
        Me.Panel2.TabIndex = 65
        '
        'chkShowWebBrowser
        '
        Me.chkShowWebBrowser.Location = New System.Drawing.Point(17, 82)
        Me.chkShowWebBrowser.Name = "chkShowWebBrowser"
        Me.chkShowWebBrowser.Size = New System.Drawing.Size(219, 20)
        Me.chkShowWebBrowser.TabIndex = 67
        Me.chkShowWebBrowser.Text = "Use Internet Explorer View"
        Me.chkShowWebBrowser.UseVisualStyleBackColor = True
        '
        'groupChartStyle
        '
        Me.groupChartStyle.Controls.Add(Me.radCandlestickChart)
        Me.groupChartStyle.Controls.Add(Me.radOHLCChart)
        Me.groupChartStyle.Controls.Add(Me.radLineChart)
        Me.groupChartStyle.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.groupChartStyle.Location = New System.Drawing.Point(8, 36)
        Me.groupChartStyle.Name = "groupChartStyle"
        Me.groupChartStyle.Size = New System.Drawing.Size(232, 42)
        Me.groupChartStyle.TabIndex = 66
        Me.groupChartStyle.TabStop = False
        Me.groupChartStyle.Text = "Chart Style"
        '
        'radCandlestickChart
        '
        Me.radCandlestickChart.Checked = True
        Me.radCandlestickChart.Location = New System.Drawing.Point(125, 20)
        Me.radCandlestickChart.Name = "radCandlestickChart"
        Me.radCandlestickChart.Size = New System.Drawing.Size(106, 20)
        Me.radCandlestickChart.TabIndex = 2
        Me.radCandlestickChart.TabStop = True
        Me.radCandlestickChart.Text = "Candlestick"
        Me.radCandlestickChart.UseVisualStyleBackColor = True
        '
        'radOHLCChart
        '
        Me.radOHLCChart.Location = New System.Drawing.Point(66, 20)
        Me.radOHLCChart.Name = "radOHLCChart"
        Me.radOHLCChart.Size = New System.Drawing.Size(56, 18)
        Me.radOHLCChart.TabIndex = 1
        Me.radOHLCChart.Text = "Bar"
        Me.radOHLCChart.UseVisualStyleBackColor = True
        '
        'radLineChart
        '
        Me.radLineChart.Location = New System.Drawing.Point(9, 20)
        Me.radLineChart.Name = "radLineChart"
        Me.radLineChart.Size = New System.Drawing.Size(54, 18)
        Me.radLineChart.TabIndex = 0
        Me.radLineChart.Text = "Line"
        Me.radLineChart.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(70, 6)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(116, 22)
        Me.Label2.TabIndex = 64
        Me.Label2.Text = "Chart Options"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Yellow
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label6.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(6, 6)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(62, 22)
        Me.Label6.TabIndex = 63
        Me.Label6.Text = "Step 3:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button1ForRamp1
        '
        Me.Button1ForRamp1.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.Button1ForRamp1.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.Button1ForRamp1.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightGreen
        Me.Button1ForRamp1.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.Button1ForRamp1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1ForRamp1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Button1ForRamp1.ForeColor = System.Drawing.Color.DarkBlue
        Me.Button1ForRamp1.Location = New System.Drawing.Point(738, 558)
        Me.Button1ForRamp1.Name = "Button1ForRamp1"
        Me.Button1ForRamp1.Size = New System.Drawing.Size(54, 22)
        Me.Button1ForRamp1.TabIndex = 65
        Me.Button1ForRamp1.Text = "Help"
        Me.Button1ForRamp1.UseCompatibleTextRendering = True
        Me.Button1ForRamp1.UseVisualStyleBackColor = False
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel3.Controls.Add(Me.chkLoop)
        Me.Panel3.Controls.Add(Me.cmdSelectScan)
        Me.Panel3.Controls.Add(Me.Label7)
        Me.Panel3.Controls.Add(Me.Label8)
        Me.Panel3.Location = New System.Drawing.Point(364, 148)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(262, 66)
        Me.Panel3.TabIndex = 66
        '
        'chkLoop
        '
        Me.chkLoop.Location = New System.Drawing.Point(190, 37)
        Me.chkLoop.Name = "chkLoop"
        Me.chkLoop.Size = New System.Drawing.Size(64, 22)
        Me.chkLoop.TabIndex = 66
        Me.chkLoop.Text = "Loop"
        Me.chkLoop.UseVisualStyleBackColor = True
        '
        'cmdSelectScan
        '
        Me.cmdSelectScan.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdSelectScan.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.cmdSelectScan.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightGreen
        Me.cmdSelectScan.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.cmdSelectScan.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSelectScan.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.cmdSelectScan.ForeColor = System.Drawing.Color.DarkBlue
        Me.cmdSelectScan.Location = New System.Drawing.Point(7, 34)
        Me.cmdSelectScan.Name = "cmdSelectScan"
        Me.cmdSelectScan.Size = New System.Drawing.Size(171, 26)
        Me.cmdSelectScan.TabIndex = 65
        Me.cmdSelectScan.Text = "Select a Scan"
        Me.cmdSelectScan.UseVisualStyleBackColor = False
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label7.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(70, 7)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(122, 19)
        Me.Label7.TabIndex = 64
        Me.Label7.Text = "Scan Options"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Yellow
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label8.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(6, 6)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(62, 22)
        Me.Label8.TabIndex = 63
        Me.Label8.Text = "Step 4:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button1ForRamp5
        '
        Me.Button1ForRamp5.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.Button1ForRamp5.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.Button1ForRamp5.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightGreen
        Me.Button1ForRamp5.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.Button1ForRamp5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1ForRamp5.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Button1ForRamp5.ForeColor = System.Drawing.Color.DarkBlue
        Me.Button1ForRamp5.Location = New System.Drawing.Point(800, 558)
        Me.Button1ForRamp5.Name = "Button1ForRamp5"
        Me.Button1ForRamp5.Size = New System.Drawing.Size(54, 22)
        Me.Button1ForRamp5.TabIndex = 67
        Me.Button1ForRamp5.Text = "Help"
        Me.Button1ForRamp5.UseCompatibleTextRendering = True
        Me.Button1ForRamp5.UseVisualStyleBackColor = False
        '
        'lblDataFolder
        '
        Me.lblDataFolder.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblDataFolder.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDataFolder.ForeColor = System.Drawing.Color.Blue
        Me.lblDataFolder.Location = New System.Drawing.Point(121, 517)
        Me.lblDataFolder.Name = "lblDataFolder"
        Me.lblDataFolder.Size = New System.Drawing.Size(505, 17)
        Me.lblDataFolder.TabIndex = 67
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel4.Controls.Add(Me.lblScanning)
        Me.Panel4.Controls.Add(Me.cmdNewsLetter)
        Me.Panel4.Controls.Add(Me.cmdPutSymbolsFound)
        Me.Panel4.Controls.Add(Me.lblSymbolsFoundCount)
        Me.Panel4.Controls.Add(Me.ProgressBar1)
        Me.Panel4.Controls.Add(Me.cmdStop)
        Me.Panel4.Controls.Add(Me.cmdExit)
        Me.Panel4.Controls.Add(Me.lstSymbolsFound)
        Me.Panel4.Location = New System.Drawing.Point(364, 220)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(262, 292)
        Me.Panel4.TabIndex = 71
        '
        'lblScanning
        '
        Me.lblScanning.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblScanning.Location = New System.Drawing.Point(7, 7)
        Me.lblScanning.Name = "lblScanning"
        Me.lblScanning.Size = New System.Drawing.Size(246, 18)
        Me.lblScanning.TabIndex = 78
        Me.lblScanning.Text = "Scanning"
        '
        'cmdNewsLetter
        '
        Me.cmdNewsLetter.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cmdNewsLetter.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.cmdNewsLetter.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightGreen
        Me.cmdNewsLetter.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.cmdNewsLetter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdNewsLetter.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.cmdNewsLetter.ForeColor = System.Drawing.Color.DarkBlue
        Me.cmdNewsLetter.Location = New System.Drawing.Point(6, 264)
        Me.cmdNewsLetter.Name = "cmdNewsLetter"
        Me.cmdNewsLetter.Size = New System.Drawing.Size(138, 24)
        Me.cmdNewsLetter.TabIndex = 77
        Me.cmdNewsLetter.Text = "Free Newsletter"
        Me.cmdNewsLetter.UseVisualStyleBackColor = False
        '
        'cmdPutSymbolsFound
        '
        Me.cmdPutSymbolsFound.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cmdPutSymbolsFound.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.cmdPutSymbolsFound.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightGreen
        Me.cmdPutSymbolsFound.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.cmdPutSymbolsFound.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPutSymbolsFound.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.cmdPutSymbolsFound.ForeColor = System.Drawing.Color.DarkBlue
        Me.cmdPutSymbolsFound.Location = New System.Drawing.Point(6, 216)
        Me.cmdPutSymbolsFound.Name = "cmdPutSymbolsFound"
        Me.cmdPutSymbolsFound.Size = New System.Drawing.Size(248, 44)
        Me.cmdPutSymbolsFound.TabIndex = 76
        Me.cmdPutSymbolsFound.Text = "Put Symbols Found in Symbols to Scan"
        Me.cmdPutSymbolsFound.UseVisualStyleBackColor = False
        '
        'lblSymbolsFoundCount
        '
        Me.lblSymbolsFoundCount.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblSymbolsFoundCount.Location = New System.Drawing.Point(72, 47)
        Me.lblSymbolsFoundCount.Name = "lblSymbolsFoundCount"
        Me.lblSymbolsFoundCount.Size = New System.Drawing.Size(111, 16)
        Me.lblSymbolsFoundCount.TabIndex = 75
        Me.lblSymbolsFoundCount.Text = "Symbols Found"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.BackColor = System.Drawing.Color.Gainsboro
        Me.ProgressBar1.Location = New System.Drawing.Point(6, 28)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(248, 14)
        Me.ProgressBar1.TabIndex = 73
        '
        'cmdStop
        '
        Me.cmdStop.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cmdStop.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.cmdStop.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdStop.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.cmdStop.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdStop.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdStop.ForeColor = System.Drawing.Color.Navy
        Me.cmdStop.Location = New System.Drawing.Point(146, 264)
        Me.cmdStop.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdStop.Name = "cmdStop"
        Me.cmdStop.Size = New System.Drawing.Size(56, 24)
        Me.cmdStop.TabIndex = 72
        Me.cmdStop.Text = "Stop"
        Me.cmdStop.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdStop.UseVisualStyleBackColor = False
        '
        'cmdExit
        '
        Me.cmdExit.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cmdExit.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.cmdExit.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdExit.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.cmdExit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdExit.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdExit.ForeColor = System.Drawing.Color.Navy
        Me.cmdExit.Location = New System.Drawing.Point(204, 264)
        Me.cmdExit.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(50, 24)
        Me.cmdExit.TabIndex = 71
        Me.cmdExit.Text = "Exit"
        Me.cmdExit.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdExit.UseVisualStyleBackColor = False
        '
        'lstSymbolsFound
        '
        Me.lstSymbolsFound.FormattingEnabled = True
        Me.lstSymbolsFound.ItemHeight = 16
        Me.lstSymbolsFound.Location = New System.Drawing.Point(7, 66)
        Me.lstSymbolsFound.Name = "lstSymbolsFound"
        Me.lstSymbolsFound.Size = New System.Drawing.Size(247, 148)
        Me.lstSymbolsFound.TabIndex = 74
        '
        'cmdShowChart
        '
        Me.cmdShowChart.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cmdShowChart.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.cmdShowChart.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightGreen
        Me.cmdShowChart.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.cmdShowChart.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdShowChart.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.cmdShowChart.ForeColor = System.Drawing.Color.DarkBlue
        Me.cmdShowChart.Location = New System.Drawing.Point(846, 458)
        Me.cmdShowChart.Name = "cmdShowChart"
        Me.cmdShowChart.Size = New System.Drawing.Size(156, 36)
        Me.cmdShowChart.TabIndex = 76
        Me.cmdShowChart.Text = "Show Chart"
        Me.cmdShowChart.UseVisualStyleBackColor = False
        '
        'cmdBlankSubTemplate
        '
        Me.cmdBlankSubTemplate.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cmdBlankSubTemplate.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.cmdBlankSubTemplate.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightGreen
        Me.cmdBlankSubTemplate.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.cmdBlankSubTemplate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdBlankSubTemplate.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.cmdBlankSubTemplate.ForeColor = System.Drawing.Color.DarkBlue
        Me.cmdBlankSubTemplate.Location = New System.Drawing.Point(658, 490)
        Me.cmdBlankSubTemplate.Name = "cmdBlankSubTemplate"
        Me.cmdBlankSubTemplate.Size = New System.Drawing.Size(158, 44)
        Me.cmdBlankSubTemplate.TabIndex = 73
        Me.cmdBlankSubTemplate.Text = "Blank Sub Template"
        Me.cmdBlankSubTemplate.UseVisualStyleBackColor = False
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label9.Location = New System.Drawing.Point(9, 517)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(110, 17)
        Me.Label9.TabIndex = 72
        Me.Label9.Text = "Output Folder:"
        '
        'cmdStartup
        '
        Me.cmdStartup.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cmdStartup.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.cmdStartup.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightGreen
        Me.cmdStartup.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.cmdStartup.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdStartup.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.cmdStartup.ForeColor = System.Drawing.Color.DarkBlue
        Me.cmdStartup.Location = New System.Drawing.Point(666, 32)
        Me.cmdStartup.Name = "cmdStartup"
        Me.cmdStartup.Size = New System.Drawing.Size(80, 32)
        Me.cmdStartup.TabIndex = 74
        Me.cmdStartup.Text = "Startup"
        Me.cmdStartup.UseVisualStyleBackColor = False
        '
        'txtSymbol
        '
        Me.txtSymbol.Location = New System.Drawing.Point(800, 38)
        Me.txtSymbol.Name = "txtSymbol"
        Me.txtSymbol.Size = New System.Drawing.Size(266, 23)
        Me.txtSymbol.TabIndex = 75
        '
        'cmdArtWork
        '
        Me.cmdArtWork.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cmdArtWork.DialogResult = System.Windows.Forms.DialogResult.Retry
        Me.cmdArtWork.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.cmdArtWork.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightGreen
        Me.cmdArtWork.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.cmdArtWork.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdArtWork.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.cmdArtWork.ForeColor = System.Drawing.Color.DarkBlue
        Me.cmdArtWork.Location = New System.Drawing.Point(868, 500)
        Me.cmdArtWork.Name = "cmdArtWork"
        Me.cmdArtWork.Size = New System.Drawing.Size(118, 42)
        Me.cmdArtWork.TabIndex = 77
        Me.cmdArtWork.Text = "frmArtWork"
        Me.cmdArtWork.UseVisualStyleBackColor = False
        '
        'cmdWorldData
        '
        Me.cmdWorldData.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cmdWorldData.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.cmdWorldData.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightGreen
        Me.cmdWorldData.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.cmdWorldData.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdWorldData.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.cmdWorldData.ForeColor = System.Drawing.Color.DarkBlue
        Me.cmdWorldData.Location = New System.Drawing.Point(664, 450)
        Me.cmdWorldData.Name = "cmdWorldData"
        Me.cmdWorldData.Size = New System.Drawing.Size(119, 34)
        Me.cmdWorldData.TabIndex = 78
        Me.cmdWorldData.Text = "World Data 4"
        Me.cmdWorldData.UseVisualStyleBackColor = False
        '
        'RampForm1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Teal
        Me.ClientSize = New System.Drawing.Size(633, 543)
        Me.Controls.Add(Me.Button1ForRamp5)
        Me.Controls.Add(Me.cmdSelectSymbolsHelp)
        Me.Controls.Add(Me.WebBrowser1)
        Me.Controls.Add(Me.Button1ForRamp1)
        Me.Controls.Add(Me.cmdWorldData)
        Me.Controls.Add(Me.cmdArtWork)
        Me.Controls.Add(Me.cmdShowChart)
        Me.Controls.Add(Me.cmdBlankSubTemplate)
        Me.Controls.Add(Me.txtSymbol)
        Me.Controls.Add(Me.cmdStartup)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.lblDataFolder)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.panRTTimeFrames)
        Me.Controls.Add(Me.panStep2)
        Me.Controls.Add(Me.panSelectSymbols1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.panSelectDataSource)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.Name = "RampForm1"
        Me.Text = "Ramp 9 Lite"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.panSelectSymbols1.ResumeLayout(False)
        Me.panSelectDataSource.ResumeLayout(False)
        Me.panStep2.ResumeLayout(False)
        Me.panRTTimeFrames.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.groupChartStyle.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    '=================================================================================
    '=================================================================================
    '=================================================================================
#End Region
    '============================================================================================
    '============================================================================================
    '============================================================================================

End Class
