<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIndexScanner
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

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

    Friend WithEvents cmdClose As Button1ForRamp.Button1ForRamp
    Friend WithEvents cmdStartIndexScan As Button1ForRamp.Button1ForRamp
    Friend WithEvents cmdSaveSettings As Button1ForRamp.Button1ForRamp
    Friend WithEvents cmdDefaultSettings As Button1ForRamp.Button1ForRamp
    Friend WithEvents cmdHelp As Button1ForRamp.Button1ForRamp
    Friend WithEvents txtOverValue As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents lblScanning As Label
    Friend WithEvents chkValueOver As CheckBox
    Friend WithEvents chkValueUnder As CheckBox
    Friend WithEvents chkBullishDivergence As CheckBox
    Friend WithEvents chkShowSRLines As CheckBox
    Friend WithEvents chkCrossingDown As CheckBox
    Friend WithEvents Label8 As Label
    Friend WithEvents cmdStopScan As Button1ForRamp.Button1ForRamp
    Friend WithEvents cmdStartup As Button1ForRamp.Button1ForRamp
    Friend WithEvents chkCrossingUp As CheckBox
    Friend WithEvents chkBearishDivergence As CheckBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents txtUnderValue As TextBox
    Friend WithEvents txtUpThroughValue As TextBox
    Friend WithEvents txtDownThroughValue As TextBox
    Friend WithEvents txtBarsBack As TextBox
    Friend WithEvents chkShowAllCharts As CheckBox
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Label9 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents txtBullFirstMax As TextBox
    Friend WithEvents txtBullCurrentMin As TextBox
    Friend WithEvents txtBullCurrentMax As TextBox
    Friend WithEvents txtBullFirstMin As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Label11 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents txtBearFirstMax As TextBox
    Friend WithEvents txtBearCurrentMin As TextBox
    Friend WithEvents txtBearCurrentMax As TextBox
    Friend WithEvents txtBearFirstMin As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents chkMDINewHigh As CheckBox
    Friend WithEvents chkMDINewLow As CheckBox
    Friend WithEvents Label3 As Label
    Friend WithEvents radMACD_Div_Index As RadioButton
    Friend WithEvents radMACD_Index As RadioButton
    Friend WithEvents radStochastics As RadioButton
    Friend WithEvents radRSI As RadioButton
    Friend WithEvents radCCI As RadioButton
    Friend WithEvents Label4 As Label
    Friend WithEvents lblStochSettings As Label
    Friend WithEvents lblRSISettings As Label
    Friend WithEvents lblCCISettings As Label
    Friend WithEvents txtMACDSet1 As TextBox
    Friend WithEvents txtMACDSet2 As TextBox
    Friend WithEvents txtMACDSet3 As TextBox
    Friend WithEvents txtRSISet2 As TextBox
    Friend WithEvents txtStochSet1 As TextBox
    Friend WithEvents txtStochSet2 As TextBox
    Friend WithEvents txtStochSet3 As TextBox
    Friend WithEvents txtRSISet1 As TextBox
    Friend WithEvents txtCCISet1 As TextBox
    Friend WithEvents Panel4 As Panel
    Friend WithEvents radSmoothedRSI As RadioButton
    Friend WithEvents radSimpleRSI As RadioButton
    Friend WithEvents Panel5 As Panel
    Friend WithEvents radMACDExponential As RadioButton
    Friend WithEvents radMACDSimple As RadioButton
    Friend WithEvents chkMDIHammer As CheckBox
    Friend WithEvents chkMDIShootingStar As CheckBox
End Class
