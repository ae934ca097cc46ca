Partial Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents bStop As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents txtRead As System.Windows.Forms.Label
    Friend WithEvents btnToCSV As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnClear As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents chkEnableLogging As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents lblWiFi2 As System.Windows.Forms.Label
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WiFiUEGOModuleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OneChannelUEGOToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PanelControl3 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents lblWiFi1 As System.Windows.Forms.Label
    Friend WithEvents lblInline1 As System.Windows.Forms.Label
    Friend WithEvents PanelControl2 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents GaugeControl3 As DevExpress.XtraGauges.Win.GaugeControl
    Friend WithEvents StateIndicatorGauge2 As DevExpress.XtraGauges.Win.Gauges.State.StateIndicatorGauge
    Private WithEvents StateIndicatorComponent2 As DevExpress.XtraGauges.Win.Gauges.State.StateIndicatorComponent
    Friend WithEvents GaugeControl2 As DevExpress.XtraGauges.Win.GaugeControl
    Friend WithEvents StateIndicatorGauge1 As DevExpress.XtraGauges.Win.Gauges.State.StateIndicatorGauge
    Private WithEvents StateIndicatorComponent1 As DevExpress.XtraGauges.Win.Gauges.State.StateIndicatorComponent
    Friend WithEvents lblStatus2 As System.Windows.Forms.Label
    Friend WithEvents lblStatus1 As System.Windows.Forms.Label
    Friend WithEvents PanelControl1 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents GaugeControl1 As DevExpress.XtraGauges.Win.GaugeControl
    Friend WithEvents LinearGauge3 As DevExpress.XtraGauges.Win.Gauges.Linear.LinearGauge
    Private WithEvents LinearScaleBackgroundLayerComponent5 As DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleBackgroundLayerComponent
    Private WithEvents LinearScaleComponent6 As DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleComponent
    Private WithEvents LinearScaleLevelComponent5 As DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleLevelComponent
    Friend WithEvents ddTC2 As System.Windows.Forms.ComboBox
    Friend WithEvents ddTC1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents gTCDigital2 As DevExpress.XtraGauges.Win.GaugeControl
    Friend WithEvents DigitalGauge3 As DevExpress.XtraGauges.Win.Gauges.Digital.DigitalGauge
    Private WithEvents DigitalBackgroundLayerComponent3 As DevExpress.XtraGauges.Win.Gauges.Digital.DigitalBackgroundLayerComponent
    Friend WithEvents gTCDigital1 As DevExpress.XtraGauges.Win.GaugeControl
    Friend WithEvents DigitalGauge2 As DevExpress.XtraGauges.Win.Gauges.Digital.DigitalGauge
    Private WithEvents DigitalBackgroundLayerComponent4 As DevExpress.XtraGauges.Win.Gauges.Digital.DigitalBackgroundLayerComponent
    Friend WithEvents gTCAnalog1 As DevExpress.XtraGauges.Win.GaugeControl
    Friend WithEvents LinearGauge1 As DevExpress.XtraGauges.Win.Gauges.Linear.LinearGauge
    Private WithEvents LinearScaleBackgroundLayerComponent3 As DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleBackgroundLayerComponent
    Private WithEvents LinearScaleComponent5 As DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleComponent
    Private WithEvents LinearScaleLevelComponent3 As DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleLevelComponent
    Friend WithEvents ddFuel As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents gUEGOAnalog As DevExpress.XtraGauges.Win.GaugeControl
    Friend WithEvents CircularGauge1 As DevExpress.XtraGauges.Win.Gauges.Circular.CircularGauge
    Private WithEvents ArcScaleBackgroundLayerComponent2 As DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleBackgroundLayerComponent
    Private WithEvents ArcScaleComponent3 As DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleComponent
    Private WithEvents ArcScaleNeedleComponent2 As DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleNeedleComponent
    Friend WithEvents gUEGODigital As DevExpress.XtraGauges.Win.GaugeControl
    Friend WithEvents DigitalGauge1 As DevExpress.XtraGauges.Win.Gauges.Digital.DigitalGauge
    Private WithEvents DigitalBackgroundLayerComponent1 As DevExpress.XtraGauges.Win.Gauges.Digital.DigitalBackgroundLayerComponent
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    'Creates, captions and places every control that Form1's code uses.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.MenuStrip1 = New MenuStrip
        Me.FileToolStripMenuItem = New ToolStripMenuItem("&File")
        Me.ExitToolStripMenuItem = New ToolStripMenuItem("E&xit")
        Me.ToolsToolStripMenuItem = New ToolStripMenuItem("&Tools")
        Me.WiFiUEGOModuleToolStripMenuItem = New ToolStripMenuItem("WiFi UEGO Module")
        Me.OneChannelUEGOToolStripMenuItem = New ToolStripMenuItem("One Channel UEGO")
        Me.HelpToolStripMenuItem = New ToolStripMenuItem("&Help")
        Me.AboutToolStripMenuItem = New ToolStripMenuItem("&About")
        Me.FileToolStripMenuItem.DropDownItems.Add(Me.ExitToolStripMenuItem)
        Me.ToolsToolStripMenuItem.DropDownItems.AddRange(New ToolStripItem() {Me.WiFiUEGOModuleToolStripMenuItem, Me.OneChannelUEGOToolStripMenuItem})
        Me.HelpToolStripMenuItem.DropDownItems.Add(Me.AboutToolStripMenuItem)
        Me.MenuStrip1.Items.AddRange(New ToolStripItem() {Me.FileToolStripMenuItem, Me.ToolsToolStripMenuItem, Me.HelpToolStripMenuItem})

        Me.GroupBox1 = New GroupBox With {.Text = "Port", .Location = New Point(12, 32), .Size = New Size(200, 150)}
        Me.label7 = New Label With {.Text = "Port", .Location = New Point(10, 24), .AutoSize = True}
        Me.ddPort = New ComboBox With {.Location = New Point(60, 20), .Width = 120}
        Me.label8 = New Label With {.Text = "Baud", .Location = New Point(10, 54), .AutoSize = True}
        Me.ddBaudRate = New ComboBox With {.Location = New Point(60, 50), .Width = 120}
        Me.cbDTR = New CheckBox With {.Text = "DTR", .Location = New Point(10, 82), .Width = 70}
        Me.cbRTS = New CheckBox With {.Text = "RTS", .Location = New Point(100, 82), .Width = 70}
        Me.bStart = New DevExpress.XtraEditors.SimpleButton With {.Text = "Start", .Location = New Point(10, 112), .Size = New Size(80, 26)}
        Me.bStop = New DevExpress.XtraEditors.SimpleButton With {.Text = "Stop", .Location = New Point(100, 112), .Size = New Size(80, 26)}
        Me.GroupBox1.Controls.AddRange(New Control() {Me.label7, Me.ddPort, Me.label8, Me.ddBaudRate, Me.cbDTR, Me.cbRTS, Me.bStart, Me.bStop})

        Me.GroupBox2 = New GroupBox With {.Text = "Log", .Location = New Point(12, 190), .Size = New Size(200, 120)}
        Me.chkEnableLogging = New DevExpress.XtraEditors.CheckEdit With {.Text = "logging", .Location = New Point(10, 20)}
        Me.label1 = New Label With {.Text = "Logged:", .Location = New Point(10, 52), .AutoSize = True}
        Me.txtRead = New Label With {.Text = "0", .Location = New Point(80, 52), .Width = 110}
        Me.btnClear = New DevExpress.XtraEditors.SimpleButton With {.Text = "Clear", .Location = New Point(10, 82), .Size = New Size(80, 26)}
        Me.btnToCSV = New DevExpress.XtraEditors.SimpleButton With {.Text = "CSV", .Location = New Point(100, 82), .Size = New Size(80, 26)}
        Me.GroupBox2.Controls.AddRange(New Control() {Me.chkEnableLogging, Me.label1, Me.txtRead, Me.btnClear, Me.btnToCSV})

        Me.lblStatus = New Label With {.Text = "Status:     Not Connected", .Location = New Point(12, 320), .Width = 200}
        Me.lblFrameLength = New Label With {.Text = "Frame length:", .Location = New Point(12, 345), .AutoSize = True}
        Me.lblRxFrameLength = New Label With {.Text = "0", .Location = New Point(110, 345), .Width = 60}
        Me.PictureBox1 = New PictureBox With {.Location = New Point(12, 372), .Size = New Size(200, 86)}
        Me.SaveFileDialog1 = New SaveFileDialog

        Me.PanelControl3 = New DevExpress.XtraEditors.PanelControl With {.Location = New Point(224, 32), .Size = New Size(404, 200), .BorderStyle = BorderStyle.FixedSingle}
        Me.lblWiFi1 = New Label With {.Text = "WiFi UEGO Module", .Location = New Point(10, 8), .AutoSize = True}
        Me.lblInline1 = New Label With {.Text = "One Channel UEGO", .Location = New Point(10, 8), .AutoSize = True}
        Me.Label4 = New Label With {.Text = "Fuel", .Location = New Point(200, 8), .AutoSize = True}
        Me.ddFuel = New ComboBox With {.Location = New Point(240, 4), .Width = 150}
        Me.ddFuel.Items.AddRange(New Object() {"Gasoline", "Lambda", "Ethanol", "Methanol", "CNG"})
        Me.gUEGOAnalog = New DevExpress.XtraGauges.Win.GaugeControl With {.Location = New Point(10, 36), .Size = New Size(220, 150)}
        Me.CircularGauge1 = New DevExpress.XtraGauges.Win.Gauges.Circular.CircularGauge
        Me.ArcScaleComponent3 = New DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleComponent
        Me.CircularGauge1.Scales.Add(Me.ArcScaleComponent3)
        Me.gUEGOAnalog.Gauges.Add(Me.CircularGauge1)
        Me.gUEGODigital = New DevExpress.XtraGauges.Win.GaugeControl With {.Location = New Point(240, 36), .Size = New Size(150, 60)}
        Me.DigitalGauge1 = New DevExpress.XtraGauges.Win.Gauges.Digital.DigitalGauge
        Me.gUEGODigital.Gauges.Add(Me.DigitalGauge1)
        Me.PanelControl3.Controls.AddRange(New Control() {Me.lblWiFi1, Me.lblInline1, Me.Label4, Me.ddFuel, Me.gUEGOAnalog, Me.gUEGODigital})

        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl With {.Location = New Point(224, 240), .Size = New Size(404, 220), .BorderStyle = BorderStyle.FixedSingle}
        Me.lblWiFi2 = New Label With {.Text = "Thermocouples", .Location = New Point(10, 8), .AutoSize = True}
        Me.Label5 = New Label With {.Text = "TC1", .Location = New Point(10, 36), .AutoSize = True}
        Me.ddTC1 = New ComboBox With {.Location = New Point(50, 32), .Width = 80}
        Me.ddTC1.Items.AddRange(New Object() {"degF", "degC"})
        Me.gTCAnalog1 = New DevExpress.XtraGauges.Win.GaugeControl With {.Location = New Point(10, 62), .Size = New Size(220, 40)}
        Me.LinearGauge1 = New DevExpress.XtraGauges.Win.Gauges.Linear.LinearGauge
        Me.LinearScaleComponent5 = New DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleComponent
        Me.LinearGauge1.Scales.Add(Me.LinearScaleComponent5)
        Me.gTCAnalog1.Gauges.Add(Me.LinearGauge1)
        Me.gTCDigital1 = New DevExpress.XtraGauges.Win.GaugeControl With {.Location = New Point(240, 32), .Size = New Size(150, 70)}
        Me.DigitalGauge2 = New DevExpress.XtraGauges.Win.Gauges.Digital.DigitalGauge
        Me.gTCDigital1.Gauges.Add(Me.DigitalGauge2)
        Me.Label6 = New Label With {.Text = "TC2", .Location = New Point(10, 120), .AutoSize = True}
        Me.ddTC2 = New ComboBox With {.Location = New Point(50, 116), .Width = 80}
        Me.ddTC2.Items.AddRange(New Object() {"degF", "degC"})
        Me.GaugeControl1 = New DevExpress.XtraGauges.Win.GaugeControl With {.Location = New Point(10, 146), .Size = New Size(220, 40)}
        Me.LinearGauge3 = New DevExpress.XtraGauges.Win.Gauges.Linear.LinearGauge
        Me.LinearScaleComponent6 = New DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleComponent
        Me.LinearGauge3.Scales.Add(Me.LinearScaleComponent6)
        Me.GaugeControl1.Gauges.Add(Me.LinearGauge3)
        Me.gTCDigital2 = New DevExpress.XtraGauges.Win.GaugeControl With {.Location = New Point(240, 116), .Size = New Size(150, 70)}
        Me.DigitalGauge3 = New DevExpress.XtraGauges.Win.Gauges.Digital.DigitalGauge
        Me.gTCDigital2.Gauges.Add(Me.DigitalGauge3)
        Me.PanelControl1.Controls.AddRange(New Control() {Me.lblWiFi2, Me.Label5, Me.ddTC1, Me.gTCAnalog1, Me.gTCDigital1, Me.Label6, Me.ddTC2, Me.GaugeControl1, Me.gTCDigital2})

        Me.PanelControl2 = New DevExpress.XtraEditors.PanelControl With {.Location = New Point(224, 240), .Size = New Size(404, 220), .BorderStyle = BorderStyle.FixedSingle}
        Me.Label10 = New Label With {.Text = "Status", .Location = New Point(10, 20), .AutoSize = True}
        Me.GaugeControl2 = New DevExpress.XtraGauges.Win.GaugeControl With {.Location = New Point(80, 12), .Size = New Size(30, 30)}
        Me.StateIndicatorGauge1 = New DevExpress.XtraGauges.Win.Gauges.State.StateIndicatorGauge
        Me.StateIndicatorComponent1 = New DevExpress.XtraGauges.Win.Gauges.State.StateIndicatorComponent
        Me.StateIndicatorGauge1.Indicators.Add(Me.StateIndicatorComponent1)
        Me.GaugeControl2.Gauges.Add(Me.StateIndicatorGauge1)
        Me.lblStatus1 = New Label With {.Location = New Point(120, 20), .Width = 270}
        Me.Label11 = New Label With {.Text = "Errors", .Location = New Point(10, 60), .AutoSize = True}
        Me.GaugeControl3 = New DevExpress.XtraGauges.Win.GaugeControl With {.Location = New Point(80, 52), .Size = New Size(30, 30)}
        Me.StateIndicatorGauge2 = New DevExpress.XtraGauges.Win.Gauges.State.StateIndicatorGauge
        Me.StateIndicatorComponent2 = New DevExpress.XtraGauges.Win.Gauges.State.StateIndicatorComponent
        Me.StateIndicatorGauge2.Indicators.Add(Me.StateIndicatorComponent2)
        Me.GaugeControl3.Gauges.Add(Me.StateIndicatorGauge2)
        Me.lblStatus2 = New Label With {.Location = New Point(120, 60), .Width = 270}
        Me.PanelControl2.Controls.AddRange(New Control() {Me.Label10, Me.GaugeControl2, Me.lblStatus1, Me.Label11, Me.GaugeControl3, Me.lblStatus2})

        Me.ClientSize = New Size(640, 470)
        Me.Controls.AddRange(New Control() {Me.MenuStrip1, Me.GroupBox1, Me.GroupBox2, Me.lblStatus, Me.lblFrameLength, Me.lblRxFrameLength, Me.PictureBox1, Me.PanelControl3, Me.PanelControl1, Me.PanelControl2})
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Text = "WiFi Serial Monitor"
    End Sub

End Class
