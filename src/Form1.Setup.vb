Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Dim gFrameLength As Integer = 3 '3 byte length for GALRILOR device.


    Dim m_DataFrames As New CDataFrames

    ''' <summary>
    ''' These sync bytes belong to the three-byte frame length, so change them together.
    ''' </summary>
    Dim m_SyncByte1 As Byte = &HD 'for GALRILOR device (sync byte for 3 byte frames).
    Dim m_SyncByte2 As Byte = &HA


    Private WithEvents ArcScaleComponent4 As DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleComponent

    Public Sub New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base form must still dispose its controls.
        MyBase.Dispose(disposing)
    End Sub

End Class
