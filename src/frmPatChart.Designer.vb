<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPatChart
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim ChartArea3 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend3 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series3 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPatChart))
        Me.lstSymbols = New System.Windows.Forms.ListBox()
        Me.lblScanning = New System.Windows.Forms.Label()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ChartOptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChartColorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChartBoarderColorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CandlestickUpColorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CandlestickDownColorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ResetDefaultColorsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowCrosshairsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuShowMPTToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageFilesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintChartToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GoToWebsiteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmdClose = New Button1ForRamp.Button1ForRamp()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmdStop = New Button1ForRamp.Button1ForRamp()
        Me.cmdClearSavedSymbols = New Button1ForRamp.Button1ForRamp()
        Me.cmdRemoveSymbol = New Button1ForRamp.Button1ForRamp()
        Me.cmdNextSymbol = New Button1ForRamp.Button1ForRamp()
        Me.cmdGo = New Button1ForRamp.Button1ForRamp()
        Me.txtBobChartSymbol = New System.Windows.Forms.TextBox()
        Me.cmdSaveSymbols = New Button1ForRamp.Button1ForRamp()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkShowChartsAsFound = New System.Windows.Forms.CheckBox()
        Me.cmdHelp = New Button1ForRamp.Button1ForRamp()
        Me.lblSpeed = New System.Windows.Forms.Label()
        Me.cmdSpeedUp = New Button1ForRamp.Button1ForRamp()
        Me.cmdSlowDown = New Button1ForRamp.Button1ForRamp()
        Me.cmdSaveSettings = New Button1ForRamp.Button1ForRamp()
        Me.Chart1 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.lblXY = New System.Windows.Forms.Label()
        Me.lblCrossVert = New System.Windows.Forms.Label()
        Me.lblCrossHor = New System.Windows.Forms.Label()
        Me.TimerCrosshair = New System.Windows.Forms.Timer(Me.components)
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.cmdStartup = New Button1ForRamp.Button1ForRamp()
        Me.TimerStartup = New System.Windows.Forms.Timer(Me.components)
        Me.MenuStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lstSymbols
        '
        Me.lstSymbols.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lstSymbols.FormattingEnabled = True
        Me.lstSymbols.ItemHeight = 16
        Me.lstSymbols.Location = New System.Drawing.Point(5, 54)
        Me.lstSymbols.Margin = New System.Windows.Forms.Padding(4)
        Me.lstSymbols.Name = "lstSymbols"
        Me.lstSymbols.Size = New System.Drawing.Size(135, 436)
        Me.lstSymbols.TabIndex = 0
        '
        'lblScanning
        '
        Me.lblScanning.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblScanning.Location = New System.Drawing.Point(-1, 50)
        Me.lblScanning.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblScanning.Name = "lblScanning"
        Me.lblScanning.Size = New System.Drawing.Size(321, 26)
        Me.lblScanning.TabIndex = 1
        Me.lblScanning.Text = "Scanning"
        Me.lblScanning.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ChartOptionsToolStripMenuItem, Me.ImageFilesToolStripMenuItem, Me.PrintChartToolStripMenuItem, Me.GoToWebsiteToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(780, 24)
        Me.MenuStrip1.TabIndex = 2
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ChartOptionsToolStripMenuItem
        '
        Me.ChartOptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ChartColorToolStripMenuItem, Me.ChartBoarderColorToolStripMenuItem, Me.CandlestickUpColorToolStripMenuItem, Me.CandlestickDownColorToolStripMenuItem, Me.ResetDefaultColorsToolStripMenuItem, Me.ShowCrosshairsToolStripMenuItem, Me.MnuShowMPTToolStripMenuItem})
        Me.ChartOptionsToolStripMenuItem.Name = "ChartOptionsToolStripMenuItem"
        Me.ChartOptionsToolStripMenuItem.Size = New System.Drawing.Size(111, 20)
        Me.ChartOptionsToolStripMenuItem.Text = "Chart Options"
        '
        'ChartColorToolStripMenuItem
        '
        Me.ChartColorToolStripMenuItem.Name = "ChartColorToolStripMenuItem"
        Me.ChartColorToolStripMenuItem.Size = New System.Drawing.Size(391, 22)
        Me.ChartColorToolStripMenuItem.Text = "Chart Background Color"
        '
        'ChartBoarderColorToolStripMenuItem
        '
        Me.ChartBoarderColorToolStripMenuItem.Name = "ChartBoarderColorToolStripMenuItem"
        Me.ChartBoarderColorToolStripMenuItem.Size = New System.Drawing.Size(391, 22)
        Me.ChartBoarderColorToolStripMenuItem.Text = "Chart Boarder Color"
        '
        'CandlestickUpColorToolStripMenuItem
        '
        Me.CandlestickUpColorToolStripMenuItem.Name = "CandlestickUpColorToolStripMenuItem"
        Me.CandlestickUpColorToolStripMenuItem.Size = New System.Drawing.Size(391, 22)
        Me.CandlestickUpColorToolStripMenuItem.Text = "Candlestick Up Color"
        '
        'CandlestickDownColorToolStripMenuItem
        '
        Me.CandlestickDownColorToolStripMenuItem.Name = "CandlestickDownColorToolStripMenuItem"
        Me.CandlestickDownColorToolStripMenuItem.Size = New System.Drawing.Size(391, 22)
        Me.CandlestickDownColorToolStripMenuItem.Text = "Candlestick Down Color"
        '
        'ResetDefaultColorsToolStripMenuItem
        '
        Me.ResetDefaultColorsToolStripMenuItem.Name = "ResetDefaultColorsToolStripMenuItem"
        Me.ResetDefaultColorsToolStripMenuItem.Size = New System.Drawing.Size(391, 22)
        Me.ResetDefaultColorsToolStripMenuItem.Text = "Reset Default Colors"
        '
        'ShowCrosshairsToolStripMenuItem
        '
        Me.ShowCrosshairsToolStripMenuItem.CheckOnClick = True
        Me.ShowCrosshairsToolStripMenuItem.Name = "ShowCrosshairsToolStripMenuItem"
        Me.ShowCrosshairsToolStripMenuItem.Size = New System.Drawing.Size(391, 22)
        Me.ShowCrosshairsToolStripMenuItem.Text = "Show Crosshairs"
        '
        'MnuShowMPTToolStripMenuItem
        '
        Me.MnuShowMPTToolStripMenuItem.Name = "MnuShowMPTToolStripMenuItem"
        Me.MnuShowMPTToolStripMenuItem.Size = New System.Drawing.Size(391, 22)
        Me.MnuShowMPTToolStripMenuItem.Text = "Show MACD Price Threshold Line on Price Chart"
        '
        'ImageFilesToolStripMenuItem
        '
        Me.ImageFilesToolStripMenuItem.Name = "ImageFilesToolStripMenuItem"
        Me.ImageFilesToolStripMenuItem.Size = New System.Drawing.Size(94, 20)
        Me.ImageFilesToolStripMenuItem.Text = "Image Files"
        '
        'PrintChartToolStripMenuItem
        '
        Me.PrintChartToolStripMenuItem.Name = "PrintChartToolStripMenuItem"
        Me.PrintChartToolStripMenuItem.Size = New System.Drawing.Size(91, 20)
        Me.PrintChartToolStripMenuItem.Text = "Print Chart"
        '
        'GoToWebsiteToolStripMenuItem
        '
        Me.GoToWebsiteToolStripMenuItem.Name = "GoToWebsiteToolStripMenuItem"
        Me.GoToWebsiteToolStripMenuItem.Size = New System.Drawing.Size(113, 20)
        Me.GoToWebsiteToolStripMenuItem.Text = "Go to Website"
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cmdClose.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.cmdClose.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightGreen
        Me.cmdClose.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.cmdClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdClose.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.cmdClose.ForeColor = System.Drawing.Color.DarkBlue
        Me.cmdClose.Location = New System.Drawing.Point(677, 50)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(64, 28)
        Me.cmdClose.TabIndex = 4
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.cmdStop)
        Me.Panel1.Controls.Add(Me.cmdClearSavedSymbols)
        Me.Panel1.Controls.Add(Me.cmdRemoveSymbol)
        Me.Panel1.Controls.Add(Me.cmdNextSymbol)
        Me.Panel1.Controls.Add(Me.cmdGo)
        Me.Panel1.Controls.Add(Me.txtBobChartSymbol)
        Me.Panel1.Controls.Add(Me.lblScanning)
        Me.Panel1.Controls.Add(Me.cmdSaveSymbols)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.chkShowChartsAsFound)
        Me.Panel1.Controls.Add(Me.cmdHelp)
        Me.Panel1.Controls.Add(Me.lblSpeed)
        Me.Panel1.Controls.Add(Me.cmdSpeedUp)
        Me.Panel1.Controls.Add(Me.cmdSlowDown)
        Me.Panel1.Controls.Add(Me.cmdSaveSettings)
        Me.Panel1.Controls.Add(Me.cmdClose)
        Me.Panel1.Location = New System.Drawing.Point(5, 502)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(747, 84)
        Me.Panel1.TabIndex = 5
        '
        'cmdStop
        '
        Me.cmdStop.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdStop.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.cmdStop.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightGreen
        Me.cmdStop.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.cmdStop.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdStop.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.cmdStop.ForeColor = System.Drawing.Color.DarkBlue
        Me.cmdStop.Location = New System.Drawing.Point(523, 51)
        Me.cmdStop.Name = "cmdStop"
        Me.cmdStop.Size = New System.Drawing.Size(95, 27)
        Me.cmdStop.TabIndex = 15
        Me.cmdStop.Text = "Stop Scan"
        Me.cmdStop.UseVisualStyleBackColor = False
        '
        'cmdClearSavedSymbols
        '
        Me.cmdClearSavedSymbols.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cmdClearSavedSymbols.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.cmdClearSavedSymbols.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightGreen
        Me.cmdClearSavedSymbols.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.cmdClearSavedSymbols.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdClearSavedSymbols.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.cmdClearSavedSymbols.ForeColor = System.Drawing.Color.DarkBlue
        Me.cmdClearSavedSymbols.Location = New System.Drawing.Point(539, 5)
        Me.cmdClearSavedSymbols.Name = "cmdClearSavedSymbols"
        Me.cmdClearSavedSymbols.Size = New System.Drawing.Size(109, 42)
        Me.cmdClearSavedSymbols.TabIndex = 12
        Me.cmdClearSavedSymbols.Text = "Clear Saved Symbols"
        Me.cmdClearSavedSymbols.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdClearSavedSymbols.UseVisualStyleBackColor = False
        '
        'cmdRemoveSymbol
        '
        Me.cmdRemoveSymbol.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cmdRemoveSymbol.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.cmdRemoveSymbol.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightGreen
        Me.cmdRemoveSymbol.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.cmdRemoveSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdRemoveSymbol.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.cmdRemoveSymbol.ForeColor = System.Drawing.Color.DarkBlue
        Me.cmdRemoveSymbol.Location = New System.Drawing.Point(372, 5)
        Me.cmdRemoveSymbol.Name = "cmdRemoveSymbol"
        Me.cmdRemoveSymbol.Size = New System.Drawing.Size(82, 42)
        Me.cmdRemoveSymbol.TabIndex = 14
        Me.cmdRemoveSymbol.Text = "Remove Symbol"
        Me.cmdRemoveSymbol.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdRemoveSymbol.UseVisualStyleBackColor = False
        '
        'cmdNextSymbol
        '
        Me.cmdNextSymbol.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cmdNextSymbol.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.cmdNextSymbol.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightGreen
        Me.cmdNextSymbol.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.cmdNextSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdNextSymbol.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.cmdNextSymbol.ForeColor = System.Drawing.Color.DarkBlue
        Me.cmdNextSymbol.Location = New System.Drawing.Point(458, 5)
        Me.cmdNextSymbol.Name = "cmdNextSymbol"
        Me.cmdNextSymbol.Size = New System.Drawing.Size(76, 42)
        Me.cmdNextSymbol.TabIndex = 13
        Me.cmdNextSymbol.Text = "Next Symbol"
        Me.cmdNextSymbol.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdNextSymbol.UseVisualStyleBackColor = False
        '
        'cmdGo
        '
        Me.cmdGo.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cmdGo.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.cmdGo.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightGreen
        Me.cmdGo.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.cmdGo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdGo.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.cmdGo.ForeColor = System.Drawing.Color.DarkBlue
        Me.cmdGo.Location = New System.Drawing.Point(322, 23)
        Me.cmdGo.Name = "cmdGo"
        Me.cmdGo.Size = New System.Drawing.Size(44, 24)
        Me.cmdGo.TabIndex = 11
        Me.cmdGo.Text = "Go"
        Me.cmdGo.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdGo.UseVisualStyleBackColor = False
        '
        'txtBobChartSymbol
        '
        Me.txtBobChartSymbol.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtBobChartSymbol.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtBobChartSymbol.Location = New System.Drawing.Point(254, 23)
        Me.txtBobChartSymbol.Name = "txtBobChartSymbol"
        Me.txtBobChartSymbol.Size = New System.Drawing.Size(66, 23)
        Me.txtBobChartSymbol.TabIndex = 14
        Me.txtBobChartSymbol.Text = "AA"
        '
        'cmdSaveSymbols
        '
        Me.cmdSaveSymbols.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cmdSaveSymbols.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.cmdSaveSymbols.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightGreen
        Me.cmdSaveSymbols.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.cmdSaveSymbols.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSaveSymbols.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.cmdSaveSymbols.ForeColor = System.Drawing.Color.DarkBlue
        Me.cmdSaveSymbols.Location = New System.Drawing.Point(652, 5)
        Me.cmdSaveSymbols.Name = "cmdSaveSymbols"
        Me.cmdSaveSymbols.Size = New System.Drawing.Size(89, 42)
        Me.cmdSaveSymbols.TabIndex = 9
        Me.cmdSaveSymbols.Text = "Save Symbols"
        Me.cmdSaveSymbols.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdSaveSymbols.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(253, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(112, 16)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "Fast BobChart"
        '
        'chkShowChartsAsFound
        '
        Me.chkShowChartsAsFound.AutoSize = True
        Me.chkShowChartsAsFound.Checked = True
        Me.chkShowChartsAsFound.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkShowChartsAsFound.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowChartsAsFound.Location = New System.Drawing.Point(330, 56)
        Me.chkShowChartsAsFound.Name = "chkShowChartsAsFound"
        Me.chkShowChartsAsFound.Size = New System.Drawing.Size(188, 20)
        Me.chkShowChartsAsFound.TabIndex = 12
        Me.chkShowChartsAsFound.Text = "Show Charts as Found"
        Me.chkShowChartsAsFound.UseVisualStyleBackColor = True
        '
        'cmdHelp
        '
        Me.cmdHelp.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cmdHelp.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.cmdHelp.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightGreen
        Me.cmdHelp.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.cmdHelp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdHelp.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.cmdHelp.ForeColor = System.Drawing.Color.DarkBlue
        Me.cmdHelp.Location = New System.Drawing.Point(622, 51)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(52, 27)
        Me.cmdHelp.TabIndex = 8
        Me.cmdHelp.Text = "Help"
        Me.cmdHelp.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdHelp.UseVisualStyleBackColor = False
        '
        'lblSpeed
        '
        Me.lblSpeed.Location = New System.Drawing.Point(148, 16)
        Me.lblSpeed.Name = "lblSpeed"
        Me.lblSpeed.Size = New System.Drawing.Size(28, 22)
        Me.lblSpeed.TabIndex = 10
        Me.lblSpeed.Text = "10"
        Me.lblSpeed.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdSpeedUp
        '
        Me.cmdSpeedUp.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cmdSpeedUp.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.cmdSpeedUp.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightGreen
        Me.cmdSpeedUp.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.cmdSpeedUp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSpeedUp.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.cmdSpeedUp.ForeColor = System.Drawing.Color.DarkBlue
        Me.cmdSpeedUp.Location = New System.Drawing.Point(176, 4)
        Me.cmdSpeedUp.Name = "cmdSpeedUp"
        Me.cmdSpeedUp.Size = New System.Drawing.Size(72, 42)
        Me.cmdSpeedUp.TabIndex = 7
        Me.cmdSpeedUp.Text = "Speed Up"
        Me.cmdSpeedUp.UseVisualStyleBackColor = False
        '
        'cmdSlowDown
        '
        Me.cmdSlowDown.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cmdSlowDown.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.cmdSlowDown.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightGreen
        Me.cmdSlowDown.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.cmdSlowDown.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSlowDown.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.cmdSlowDown.ForeColor = System.Drawing.Color.DarkBlue
        Me.cmdSlowDown.Location = New System.Drawing.Point(86, 4)
        Me.cmdSlowDown.Name = "cmdSlowDown"
        Me.cmdSlowDown.Size = New System.Drawing.Size(62, 42)
        Me.cmdSlowDown.TabIndex = 6
        Me.cmdSlowDown.Text = "Slow Down"
        Me.cmdSlowDown.UseVisualStyleBackColor = False
        '
        'cmdSaveSettings
        '
        Me.cmdSaveSettings.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.cmdSaveSettings.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.cmdSaveSettings.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightGreen
        Me.cmdSaveSettings.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.cmdSaveSettings.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSaveSettings.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.cmdSaveSettings.ForeColor = System.Drawing.Color.DarkBlue
        Me.cmdSaveSettings.Location = New System.Drawing.Point(4, 4)
        Me.cmdSaveSettings.Name = "cmdSaveSettings"
        Me.cmdSaveSettings.Size = New System.Drawing.Size(80, 42)
        Me.cmdSaveSettings.TabIndex = 5
        Me.cmdSaveSettings.Text = "Save Settings"
        Me.cmdSaveSettings.UseVisualStyleBackColor = False
        '
        'Chart1
        '
        ChartArea3.Name = "ChartArea1"
        Me.Chart1.ChartAreas.Add(ChartArea3)
        Legend3.Name = "Legend1"
        Me.Chart1.Legends.Add(Legend3)
        Me.Chart1.Location = New System.Drawing.Point(170, 34)
        Me.Chart1.Name = "Chart1"
        Me.Chart1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Series3.ChartArea = "ChartArea1"
        Series3.Legend = "Legend1"
        Series3.Name = "Series1"
        Me.Chart1.Series.Add(Series3)
        Me.Chart1.Size = New System.Drawing.Size(606, 466)
        Me.Chart1.TabIndex = 6
        Me.Chart1.Text = "Chart1"
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(784, 46)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(620, 460)
        Me.PictureBox1.TabIndex = 8
        Me.PictureBox1.TabStop = False
        '
        'lblXY
        '
        Me.lblXY.AutoSize = True
        Me.lblXY.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblXY.Location = New System.Drawing.Point(700, 478)
        Me.lblXY.Name = "lblXY"
        Me.lblXY.Size = New System.Drawing.Size(50, 18)
        Me.lblXY.TabIndex = 9
        Me.lblXY.Text = "lblXY"
        '
        'lblCrossVert
        '
        Me.lblCrossVert.BackColor = System.Drawing.Color.Red
        Me.lblCrossVert.Location = New System.Drawing.Point(884, 180)
        Me.lblCrossVert.Name = "lblCrossVert"
        Me.lblCrossVert.Size = New System.Drawing.Size(10, 64)
        Me.lblCrossVert.TabIndex = 10
        '
        'lblCrossHor
        '
        Me.lblCrossHor.BackColor = System.Drawing.Color.Red
        Me.lblCrossHor.Location = New System.Drawing.Point(856, 210)
        Me.lblCrossHor.Name = "lblCrossHor"
        Me.lblCrossHor.Size = New System.Drawing.Size(62, 10)
        Me.lblCrossHor.TabIndex = 11
        '
        'TimerCrosshair
        '
        Me.TimerCrosshair.Interval = 1
        '
        'PrintDocument1
        '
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
        Me.cmdStartup.Location = New System.Drawing.Point(788, 542)
        Me.cmdStartup.Name = "cmdStartup"
        Me.cmdStartup.Size = New System.Drawing.Size(116, 28)
        Me.cmdStartup.TabIndex = 12
        Me.cmdStartup.Text = "Startup"
        Me.cmdStartup.UseVisualStyleBackColor = False
        '
        'TimerStartup
        '
        '
        'frmPatChart
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(780, 590)
        Me.Controls.Add(Me.cmdStartup)
        Me.Controls.Add(Me.lblCrossHor)
        Me.Controls.Add(Me.lblCrossVert)
        Me.Controls.Add(Me.lblXY)
        Me.Controls.Add(Me.Chart1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lstSymbols)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.Name = "frmPatChart"
        Me.Text = "Chart"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lstSymbols As System.Windows.Forms.ListBox
    Friend WithEvents lblScanning As System.Windows.Forms.Label
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ChartOptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdClose As Button1ForRamp.Button1ForRamp
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Chart1 As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents lblSpeed As System.Windows.Forms.Label
    Friend WithEvents cmdSaveSymbols As Button1ForRamp.Button1ForRamp
    Friend WithEvents cmdHelp As Button1ForRamp.Button1ForRamp
    Friend WithEvents cmdSpeedUp As Button1ForRamp.Button1ForRamp
    Friend WithEvents cmdSlowDown As Button1ForRamp.Button1ForRamp
    Friend WithEvents cmdSaveSettings As Button1ForRamp.Button1ForRamp
    Friend WithEvents chkShowChartsAsFound As System.Windows.Forms.CheckBox
    Friend WithEvents cmdGo As Button1ForRamp.Button1ForRamp
    Friend WithEvents cmdClearSavedSymbols As Button1ForRamp.Button1ForRamp
    Friend WithEvents cmdNextSymbol As Button1ForRamp.Button1ForRamp
    Friend WithEvents txtBobChartSymbol As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdRemoveSymbol As Button1ForRamp.Button1ForRamp
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents ChartColorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChartBoarderColorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CandlestickUpColorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CandlestickDownColorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowCrosshairsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents ResetDefaultColorsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblXY As System.Windows.Forms.Label
    Friend WithEvents lblCrossVert As System.Windows.Forms.Label
    Friend WithEvents lblCrossHor As System.Windows.Forms.Label
    Friend WithEvents TimerCrosshair As System.Windows.Forms.Timer
    Friend WithEvents cmdStop As Button1ForRamp.Button1ForRamp
    Friend WithEvents ImageFilesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintChartToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents cmdStartup As Button1ForRamp.Button1ForRamp
    Friend WithEvents TimerStartup As System.Windows.Forms.Timer
    Friend WithEvents GoToWebsiteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuShowMPTToolStripMenuItem As ToolStripMenuItem
End Class
