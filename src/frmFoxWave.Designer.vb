<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmFoxWave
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

    Friend WithEvents cmdClose As Button1ForRamp.Button1ForRamp
    Friend WithEvents cmdStartScan As Button1ForRamp.Button1ForRamp
    Friend WithEvents cmdSaveSettings As Button1ForRamp.Button1ForRamp
    Friend WithEvents cmdDefaultSettings As Button1ForRamp.Button1ForRamp
    Friend WithEvents cmdHelp As Button1ForRamp.Button1ForRamp
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents txtLastPivotRetraceMax As TextBox
    Friend WithEvents txtLastPivotRetraceMin As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents lblLastPivotRetracemntLevel As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents TextBox4 As TextBox
    Friend WithEvents TextBox5 As TextBox
    Friend WithEvents TextBox6 As TextBox
    Friend WithEvents TextBox7 As TextBox
    Friend WithEvents lblScanning As Label
    Friend WithEvents chkBullishOriginalFoxWave As CheckBox
    Friend WithEvents chkBullishInsideFoxWave As CheckBox
    Friend WithEvents chkBullishOutsideFoxWave As CheckBox
    Friend WithEvents chkBearishOriginalFoxWave As CheckBox
    Friend WithEvents chkBearishInsideFoxWave As CheckBox
    Friend WithEvents chkBearishOutsideFoxWave As CheckBox
    Friend WithEvents CheckBox7 As CheckBox
    Friend WithEvents Label8 As Label
    Friend WithEvents cmdStopScan As Button1ForRamp.Button1ForRamp
    Friend WithEvents Button1ForRamp2 As Button1ForRamp.Button1ForRamp
    Friend WithEvents Button1ForRamp3 As Button1ForRamp.Button1ForRamp
    Friend WithEvents cmdStartup As Button1ForRamp.Button1ForRamp
    Friend WithEvents RadioButton1 As RadioButton
    Friend WithEvents RadioButton2 As RadioButton
    Friend WithEvents RadioButton3 As RadioButton
    Friend WithEvents RadioButton4 As RadioButton
    Friend WithEvents RadioButton5 As RadioButton
    Friend WithEvents RadioButton6 As RadioButton
    Friend WithEvents RadioButton7 As RadioButton
    Friend WithEvents cmbMaxSwingSize As ComboBox
    Friend WithEvents chkSupport3 As CheckBox
    Friend WithEvents chkSupport2 As CheckBox
    Friend WithEvents chkSupport1 As CheckBox
    Friend WithEvents chkResistance3 As CheckBox
    Friend WithEvents chkResistance2 As CheckBox
    Friend WithEvents chkResistance1 As CheckBox
    Friend WithEvents cmbRequiredPercFromTarget As ComboBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
End Class
