<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class RampForm1
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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

    Friend WithEvents StartupTimer As System.Windows.Forms.Timer
    Friend WithEvents lstSymbols As ListBox
    Friend WithEvents lblSymbolListName As Label
    Friend WithEvents lblSymbolCount As Label
    Friend WithEvents ListBox1 As ListBox
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents FileToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents OpenScanToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GoToOutputFolderToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GoToApplicationFolderToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents WebBrowser1 As WebBrowser
    Friend WithEvents SaveSettingsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SaveScanToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SaveFileDialog1 As SaveFileDialog
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents Label1 As Label
    Friend WithEvents GoToTheSymbolListsFolderToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents OptionsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents panSelectSymbols1 As Panel
    Friend WithEvents panSelectDataSource As Panel
    Friend WithEvents cmdDataSourceHelp As Button1ForRamp.Button1ForRamp
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents cmbSelectDataSource As ComboBox
    Friend WithEvents cmdSelectSymbolList As Button1ForRamp.Button1ForRamp
    Friend WithEvents panStep2 As Panel
    Friend WithEvents cmdSelectSymbolsHelp As Button1ForRamp.Button1ForRamp
    Friend WithEvents Label5 As Label
    Friend WithEvents lblStep2 As Label
    Friend WithEvents panRTTimeFrames As Panel
    Friend WithEvents chk1Month As CheckBox
    Friend WithEvents chk1Week As CheckBox
    Friend WithEvents chk1Day As CheckBox
    Friend WithEvents chk240Min As CheckBox
    Friend WithEvents chk120Min As CheckBox
    Friend WithEvents chk60Min As CheckBox
    Friend WithEvents chk30Min As CheckBox
    Friend WithEvents chk15Min As CheckBox
    Friend WithEvents chk10Min As CheckBox
    Friend WithEvents chk5Min As CheckBox
    Friend WithEvents chk1Min As CheckBox
    Friend WithEvents cmdSelectRTSymbols As Button1ForRamp.Button1ForRamp
    Friend WithEvents cmdSelectTimeFrames As Button1ForRamp.Button1ForRamp
    Friend WithEvents Panel1 As Panel
    Friend WithEvents cmbDaysPerBar As ComboBox
    Friend WithEvents lblDaysPerBar As Label
    Friend WithEvents cmdPriceAndVolume As Button1ForRamp.Button1ForRamp
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Button1ForRamp1 As Button1ForRamp.Button1ForRamp
    Friend WithEvents Label2 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents groupChartStyle As GroupBox
    Friend WithEvents radCandlestickChart As RadioButton
    Friend WithEvents radOHLCChart As RadioButton
    Friend WithEvents radLineChart As RadioButton
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents chkShowWebBrowser As CheckBox
    Friend WithEvents lblDataFolder As Label
    Friend WithEvents cmdSelectScan As Button1ForRamp.Button1ForRamp
    Friend WithEvents Panel4 As Panel
    Friend WithEvents lblScanning As Label
    Friend WithEvents cmdNewsLetter As Button1ForRamp.Button1ForRamp
    Friend WithEvents cmdPutSymbolsFound As Button1ForRamp.Button1ForRamp
    Friend WithEvents lblSymbolsFoundCount As Label
    Friend WithEvents ProgressBar1 As ProgressBar
    Friend WithEvents cmdStop As Button
    Friend WithEvents cmdExit As Button
    Friend WithEvents lstSymbolsFound As ListBox
    Friend WithEvents chkLoop As CheckBox
    Friend WithEvents Label9 As Label
    Friend WithEvents Button1ForRamp5 As Button1ForRamp.Button1ForRamp
    Friend WithEvents cmdBlankSubTemplate As Button1ForRamp.Button1ForRamp
    Friend WithEvents cmdStartup As Button1ForRamp.Button1ForRamp
    Friend WithEvents txtSymbol As TextBox
    Friend WithEvents cmdShowChart As Button1ForRamp.Button1ForRamp
    Friend WithEvents EmailSettingsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents cmdArtWork As Button1ForRamp.Button1ForRamp
    Friend WithEvents cmdWorldData As Button1ForRamp.Button1ForRamp
    Friend WithEvents chk480Min As CheckBox
    Friend WithEvents chk360Min As CheckBox
    Friend WithEvents chk180Min As CheckBox
    Friend WithEvents SpecialOffersToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents InstallFullVersionsToolStripMenuItem As ToolStripMenuItem
End Class
