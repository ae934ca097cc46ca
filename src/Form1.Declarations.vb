' Declares the designer-created controls of Form1 and two form-wide values that the event code in
' the other partial file reads. The controls are the port and baud selectors, the handshake check
' boxes, the status labels and the gauge layers. The two values are the sync-byte count and the
' list of detected port numbers.
Option Explicit On

Imports System.IO.Ports

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Private WithEvents LinearScaleBackgroundLayerComponent1 As DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleBackgroundLayerComponent
    Private WithEvents LinearScaleComponent1 As DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleComponent
    Private WithEvents LinearScaleLevelComponent1 As DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleLevelComponent
    Private WithEvents LinearScaleComponent2 As DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleComponent
    Private WithEvents LinearScaleBackgroundLayerComponent2 As DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleBackgroundLayerComponent
    Private WithEvents LinearScaleComponent3 As DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleComponent
    Private WithEvents LinearScaleLevelComponent2 As DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleLevelComponent
    Private WithEvents LinearScaleComponent4 As DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleComponent
    Private WithEvents ArcScaleBackgroundLayerComponent1 As DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleBackgroundLayerComponent
    Private WithEvents ArcScaleComponent1 As DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleComponent
    Private WithEvents ArcScaleNeedleComponent1 As DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleNeedleComponent
    Private WithEvents ArcScaleComponent2 As DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleComponent
    Private WithEvents DigitalBackgroundLayerComponent2 As DevExpress.XtraGauges.Win.Gauges.Digital.DigitalBackgroundLayerComponent
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents label8 As System.Windows.Forms.Label
    ''' <summary>
    ''' Filled at startup with nine rates. The module resets pick index 4 ("19200") or index 8
    ''' ("115200"), and bStart_Click passes the selected text as the baud rate.
    ''' </summary>
    Friend WithEvents ddBaudRate As System.Windows.Forms.ComboBox
    Friend WithEvents label7 As System.Windows.Forms.Label
    ''' <summary>
    ''' Shows "COMn" names in the same order as port_list, so its index, not its text, selects the
    ''' port number.
    ''' </summary>
    Friend WithEvents ddPort As System.Windows.Forms.ComboBox
    Friend WithEvents lblFrameLength As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    ''' <summary>
    ''' Shows each received line's length minus gNumberSyncBytes.
    ''' </summary>
    Friend WithEvents lblRxFrameLength As System.Windows.Forms.Label
    Friend WithEvents label1 As System.Windows.Forms.Label
    Friend WithEvents label2 As System.Windows.Forms.Label
    ''' <summary>
    ''' cbRTS and cbDTR write their checked state to the port's RTS and DTR lines on every change,
    ''' and port errors there are ignored.
    ''' </summary>
    Friend WithEvents cbRTS As System.Windows.Forms.CheckBox
    Friend WithEvents cbDTR As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents bStart As DevExpress.XtraEditors.SimpleButton
#End Region

#Region "Globals"

    ''' <summary>
    ''' Count of end-trigger characters taken off each received line's length before it is
    ''' displayed.
    ''' </summary>
    Private Const gNumberSyncBytes As Integer = 2
    ''' <summary>
    ''' Refilled by Port.List on every ddPort click. Each entry's position matches its item in
    ''' ddPort.
    ''' </summary>
    Private port_list() As Byte                     'Stores a list of valid COM ports

#End Region

End Class
