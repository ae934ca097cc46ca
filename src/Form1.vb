' Runs a serial monitor that reads text lines from either an inline single-channel module or a
' WiFi module. It splits each line into three fields and drives an air-fuel arc gauge plus two
' thermocouple or status displays. The module saved in My.Settings.ActiveModule decides the baud
' preset, the end trigger set in bStart_Click, the field separator in objPort_OnRead and how
' UpdateGauges reads the second and third fields. Form1_Load must run first: it creates objPort,
' fills the drop-downs and port_list, sets the gauge scales and applies the saved module. Each
' complete line becomes a CDataFrame, which is kept in m_DataFrames for CSV export only while
' logging is checked.
Imports Microsoft.Win32.Registry
Imports SerialNET
Imports System.Collections
Imports DevExpress.XtraGauges.Core.Model
Imports DevExpress.XtraGauges.Core.Drawing
Imports DevExpress.XtraGauges.Win
Imports DevExpress.XtraGauges.Win.Gauges
Imports DevExpress.XtraGauges.Win.Gauges.Digital
Imports DevExpress.XtraGauges.Win.Gauges.Linear
Imports DevExpress.XtraGauges.Win.Gauges.State

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Created in Form1_Load and disposed in Form1_FormClosing. Every handler that touches it
    ''' assumes Load has already run.
    ''' </summary>
    Private WithEvents objPort As SerialNET.Port

#Region " Module Settings "

    Private Sub WiFiUEGOModuleToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles WiFiUEGOModuleToolStripMenuItem.Click

        WiFiClick()

    End Sub

    Private Sub OneChannelUEGOToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OneChannelUEGOToolStripMenuItem.Click

        OneChannelClick()

    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Resets the form for the inline module. StopComms runs first, so the port is disabled and
    ''' Start re-enabled before logging is switched off, the counter zeroed and the frame collection
    ''' replaced. Index 4 of ddBaudRate is "19200" in the order ConfigureDropDowns adds the rates.
    ''' The sync bytes 13 and 10 are carriage return and line feed.
    ''' </summary>
    Private Sub OneChannelClick()

        StopComms()

        chkEnableLogging.Checked = False
        txtRead.Text = 0

        m_DataFrames = New CDataFrames

        My.Settings.ActiveModule = "Inline"

        OneChannelUEGOToolStripMenuItem.Checked = True
        WiFiUEGOModuleToolStripMenuItem.Checked = False

        Me.PanelControl1.Visible = False
        Me.PanelControl2.Visible = True

        ddBaudRate.SelectedIndex = 4

        m_SyncByte1 = 13
        m_SyncByte2 = 10


        lblInline1.Visible = True
        lblWiFi1.Visible = False
        lblWiFi2.Visible = False

    End Sub

    ''' <summary>
    ''' Same reset sequence as OneChannelClick, but for the WiFi module: the other panel and labels
    ''' are shown, and index 8 selects "115200".
    ''' </summary>
    Private Sub WiFiClick()

        StopComms()

        chkEnableLogging.Checked = False

        txtRead.Text = 0

        m_DataFrames = New CDataFrames

        My.Settings.ActiveModule = "WiFi"

        OneChannelUEGOToolStripMenuItem.Checked = False
        WiFiUEGOModuleToolStripMenuItem.Checked = True

        Me.PanelControl1.Visible = True
        Me.PanelControl2.Visible = False

        ddBaudRate.SelectedIndex = 8

        lblWiFi1.Visible = True
        lblWiFi2.Visible = True
        lblInline1.Visible = False


    End Sub

#End Region

#Region " WiFi Serial Form Events "

    ''' <summary>
    ''' Logged frames are dropped here, and nothing offers to export them before the form closes.
    ''' </summary>
    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        m_DataFrames = Nothing

        ' disconnect once the app is closing
        objPort.Enabled = False

        ' Disconnect from parent
        objPort.Parent = Nothing

        ' Dispose of the resources
        objPort.Dispose()

        'resolves problem in VNET where com port is not released.
        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Order matters here. The port must exist before any handler uses it, and ConfigureDropDowns
    ''' must fill ddBaudRate before a module reset sets its SelectedIndex. SetGaugeScales leaves
    ''' both state indicators at State2, so UpdateGauges runs last to show the initial values.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        objPort = New Port
        objPort.Parent = Me

        bStop.Enabled = False
        bStart.Enabled = True

        ConfigureDropDowns()

        SetGaugeScales(Displays.All)

        ' If ActiveModule holds neither value, no module reset runs and the panels keep their
        ' designer visibility.
        Select Case My.Settings.ActiveModule

            Case Is = "Inline"

                OneChannelClick()

                ' Feeds the expected status words, so both state indicators switch to State4 at
                ' startup.
                UpdateGauges(1, "Ready", "No-errors")

            Case Is = "WiFi"

                WiFiClick()

                ' Feeds lambda 1 and 32 for both temperatures. With degC selected, (32 - 32) * 5/9
                ' shows 0; with degF the gauges show 32.
                UpdateGauges(1, 32, 32)

        End Select

    End Sub

    Private Sub bStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bStart.Click

        Try
            ' port_list and ddPort.Items share one order. For port_list {3, 7}, choosing "COM7"
            ' (index 1) sets ComPort to 7.
            If (ddPort.SelectedItem <> Nothing) Then

                'query the actual com port number from ddPort.SelectedIndex
                objPort.ComPort = port_list(ddPort.SelectedIndex)

                'set the baud 
                objPort.BaudRate = ddBaudRate.SelectedItem

                objPort.Timeout = -1

                ' The end trigger must match the line ending each module sends, because
                ' objPort_OnRead strips those characters (vbCr for inline, vbCrLf for WiFi) from
                ' the last field.
                Select Case My.Settings.ActiveModule

                    Case Is = "Inline"

                        ' Inline lines end in a single carriage return.
                        Dim MyBytes() As Byte = {13}

                        objPort.EndTrigger = Port.ByteArrayToString(MyBytes)

                    Case Is = "WiFi"

                        Dim MyBytes() As Byte = {m_SyncByte1, m_SyncByte2}

                        objPort.EndTrigger = Port.ByteArrayToString(MyBytes)

                End Select

                objPort.Enabled = True
                objPort.Break = False

                ' The buttons swap only if every port setting above succeeded. An exception skips
                ' this and shows its message, leaving Start available.
                bStop.Enabled = True
                bStart.Enabled = False

            Else

                MessageBox.Show("Please Select A Valid COM Port.")

            End If

        Catch ex As Exception

            MessageBox.Show(ex.Message)

        End Try

    End Sub

    Private Sub bStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bStop.Click

        StopComms()

    End Sub

    ''' <summary>
    ''' Shared by Stop and both module switches. It disables the port but keeps objPort for the next
    ''' Start, unlike Form1_FormClosing, which disposes it.
    ''' </summary>
    Private Sub StopComms()

        objPort.Enabled = False

        bStop.Enabled = False
        bStart.Enabled = True

        lblStatus.Text = "Status:     Not Connected"

    End Sub

    Private Sub cbDTR_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbDTR.CheckStateChanged

        ' On Error Resume Next ignores a failed write, and the check box keeps its new state.
        On Error Resume Next

        objPort.DTR = cbDTR.Checked

    End Sub

    Private Sub cbRTS_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbRTS.CheckStateChanged

        On Error Resume Next

        objPort.RTS = cbRTS.Checked

    End Sub

    Private Sub btnToCSV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnToCSV.Click

        With Me.SaveFileDialog1

            .FileName = "data.csv"
            .Filter = "*.csv (Comma Separated Value) |*.csv|*.* (All Files)|*.*"
            .InitialDirectory = "c:\"
            If .ShowDialog() <> DialogResult.OK Then Exit Sub

        End With

        ' Writes only the frames collected while logging was checked since the last Clear or
        ' module switch.
        m_DataFrames.ToCSV(SaveFileDialog1.FileName, CDataFrames.Delimiter.Comma)

    End Sub

    ''' <summary>
    ''' Replacing the collection discards every logged frame, and the counter is reset to match.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click

        txtRead.Text = 0

        m_DataFrames = New CDataFrames

    End Sub

    ''' <summary>
    ''' Swallowing every key press keeps typed text out of the combo. ddPort needs this because
    ''' ConfigureDropDowns switches only the baud, fuel and thermocouple lists to DropDownList.
    ''' </summary>
    Private Sub ddPort_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ddPort.KeyPress

        e.Handled = True

    End Sub

    Private Sub ddFuel_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ddFuel.KeyPress

        e.Handled = True

    End Sub

    Private Sub ddTC1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ddTC1.KeyPress

        e.Handled = True

    End Sub

    Private Sub ddTC2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ddTC2.KeyPress

        e.Handled = True


    End Sub

    ''' <summary>
    ''' The selection is saved before rescaling because SetGaugeScales reads the setting, not the
    ''' combo. Only the changed display is rescaled.
    ''' </summary>
    Private Sub ddFuel_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ddFuel.SelectionChangeCommitted

        My.Settings.Fuel = ddFuel.SelectedItem
        SetGaugeScales(Displays.UEGO)

    End Sub

    Private Sub ddTC2_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ddTC2.SelectionChangeCommitted

        My.Settings.TC2 = ddTC2.SelectedItem
        SetGaugeScales(Displays.TC2)

    End Sub

    Private Sub ddTC1_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ddTC1.SelectionChangeCommitted

        My.Settings.TC1 = ddTC1.SelectedItem
        SetGaugeScales(Displays.TC1)

    End Sub

    Private Sub ddPort_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ddPort.SelectionChangeCommitted

        ' Stores the visible text, such as "COM3". ConfigureDropDowns restores it by matching that
        ' text against the rebuilt list.
        My.Settings.COMPort = ddPort.SelectedItem

    End Sub

    ''' <summary>
    ''' Re-enumerates ports on every click, which clears the items and text, so the port has to be
    ''' picked again from the refreshed list.
    ''' </summary>
    Private Sub ddPort_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ddPort.Click

        UpdateComDropdown()

    End Sub

#End Region

#Region " Port Events "

    ''' <summary>
    ''' Builds a fresh frame for each line, so each logged frame holds its own values. The order
    ''' Lambda, TC1, TC2 is the field order of a received line. TC1 and TC2 are typed Int even in
    ''' inline mode, where OnRead reads their RawString instead of Value.
    ''' </summary>
    Private Function CreateFrame() As CDataFrame

        Dim myParams As New ArrayList

        Dim myParam As CParameter

        myParam = New CParameter(CParameter.eDataType.Float, CParameter.eDisplayType.StripChart, "Lambda", 0, 0)
        myParams.Add(myParam)

        myParam = New CParameter(CParameter.eDataType.Int, CParameter.eDisplayType.StripChart, "TC1", 0, 0)
        myParams.Add(myParam)

        myParam = New CParameter(CParameter.eDataType.Int, CParameter.eDisplayType.StripChart, "TC2", 0, 0)
        myParams.Add(myParam)

        Dim mFrame As CDataFrame

        mFrame = New CDataFrame(gFrameLength, myParams)

        Return mFrame

    End Function

    ''' <summary>
    ''' A Nothing argument is reported as a timeout. Otherwise the line is split according to the
    ''' module, copied into a new frame by position, optionally logged, and shown on the gauges.
    ''' </summary>
    Private Sub objPort_OnRead(ByVal Data As String) Handles objPort.OnRead

        Dim parts() As String = Nothing
        Dim strTemp As String = Nothing

        Dim mFrame As CDataFrame
        Dim I As Integer

        If Data Is Nothing Then

            lblStatus.Text = "Status:     Timeout"

        Else

            ' The received text still ends with the end-trigger characters, so gNumberSyncBytes is
            ' subtracted from its length before it is shown.
            lblRxFrameLength.Text = Data.Length - gNumberSyncBytes

            Select Case My.Settings.ActiveModule

                Case Is = "Inline"

                    ' Inline fields are tab-separated. For example, 1.02, Ready and No-errors
                    ' joined by tabs and ending in a carriage return give three parts once the
                    ' last part is trimmed.
                    parts = Data.Split(vbTab)

                    parts(parts.Length - 1) = Replace(parts(parts.Length - 1), vbCr, "")

                Case Is = "WiFi"

                    ' WiFi fields are comma-separated. For example, "0.98,650,700" followed by CR
                    ' LF gives three parts once vbCrLf is removed from the last one.
                    parts = Data.Split(",")

                    parts(parts.Length - 1) = Replace(parts(parts.Length - 1), vbCrLf, "")

            End Select

            ' Exactly gFrameLength fields are required, because CreateFrame defines that many
            ' parameters and the loop below fills them by position. Any other count drops the line
            ' without updating the gauges.
            If parts.Length = gFrameLength Then

                I = 0
                mFrame = CreateFrame()

                For Each strTemp In parts

                    CType(mFrame.Parameters(I), CParameter).RawString = strTemp
                    I += 1

                Next

                ' Every frame is parsed and displayed; logging only decides whether it is kept.
                ' While logging is off, txtRead keeps showing the same count.
                If chkEnableLogging.Checked = True Then

                    m_DataFrames.Add(mFrame)

                End If

                Select Case My.Settings.ActiveModule
                    Case Is = "Inline"

                        ' Inline passes the status fields as raw text, because UpdateGauges
                        ' compares them with "Ready" and "No-errors".
                        UpdateGauges(CType(mFrame.Parameters(0), CParameter).Value, CType(mFrame.Parameters(1), CParameter).RawString, CType(mFrame.Parameters(2), CParameter).RawString)

                    Case Is = "WiFi"

                        ' WiFi passes numeric temperature values.
                        UpdateGauges(CType(mFrame.Parameters(0), CParameter).Value, CType(mFrame.Parameters(1), CParameter).Value, CType(mFrame.Parameters(2), CParameter).Value)

                End Select

                txtRead.Text = m_DataFrames.Count.ToString

                lblStatus.Text = "Status:     Receiving Data"

            Else

                lblStatus.Text = "Status:     Packet too small/big"

            End If

        End If

    End Sub

    ''' <summary>
    ''' UEGO is converted with the selected fuel's factor, clamped to the arc range set by
    ''' SetGaugeScales, and shown on both the arc gauge and the digital gauge. TC1 and TC2 are
    ''' Object because they carry numbers in WiFi mode and status words in inline mode.
    ''' </summary>
    Private Sub UpdateGauges(ByVal UEGO As Single, ByVal TC1 As Object, ByVal TC2 As Object)

        Dim mWorkingDisplay As Single
        Dim mConversionFactor As Single
        Dim mTC1 As Single
        Dim mTC2 As Single

        ' A Fuel setting outside these five leaves the factor at 0, so the reading becomes 0 and
        ' is then raised to the scale minimum.
        Select Case My.Settings.Fuel
            Case Is = "Gasoline"
                mConversionFactor = 14.7
            Case Is = "Lambda"
                mConversionFactor = 1
            Case Is = "Ethanol"
                mConversionFactor = 9
            Case Is = "Methanol"
                mConversionFactor = 6.4
            Case Is = "CNG"
                mConversionFactor = 17.2
        End Select

        ' Example: lambda 1.2 with Gasoline gives 17.64, inside 9 to 18. Lambda 1.4 gives 20.58,
        ' which is clamped to 18, and the digital gauge shows 18.00 because its text is set after
        ' clamping.
        mWorkingDisplay = UEGO * mConversionFactor

        If mWorkingDisplay > ArcScaleComponent3.MaxValue Then
            mWorkingDisplay = ArcScaleComponent3.MaxValue
        Else
            If mWorkingDisplay < ArcScaleComponent3.MinValue Then
                mWorkingDisplay = ArcScaleComponent3.MinValue
            End If
        End If
        ArcScaleComponent3.Value = mWorkingDisplay

        ' Lambda gets three decimals because its whole scale spans only 0.5 to 2.0.
        If My.Settings.Fuel = "Lambda" Then
            DigitalGauge1.Text = mWorkingDisplay.ToString("F3")
        Else
            DigitalGauge1.Text = mWorkingDisplay.ToString("F2")
        End If

        Select Case My.Settings.ActiveModule

            Case Is = "WiFi"

                TC1 = CSng(TC1)
                TC2 = CSng(TC2)

                ' A negative temperature counts as a sensor error: the bar drops to 0 and the
                ' digital gauge shows Err.
                If TC1 >= 0 Then

                    Select Case My.Settings.TC1

                        Case Is = "degF"
                            mTC1 = CSng(TC1)
                        Case Is = "degC"
                            ' Example: 1472 degF becomes (1472 - 32) * 5/9 = 800 degC, within the
                            ' 0 to 1000 scale.
                            mTC1 = CSng((TC1 - 32) * (5 / 9))

                    End Select
                    LinearScaleComponent5.Value = mTC1
                    DigitalGauge2.Text = mTC1.ToString("F0")
                Else

                    LinearScaleComponent5.Value = 0
                    DigitalGauge2.Text = "Err"
                End If

                ' Same handling as TC1, using the TC2 unit setting and the second bar and digital
                ' gauge.
                If TC2 >= 0 Then
                    Select Case My.Settings.TC2
                        Case Is = "degF"
                            mTC2 = CSng(TC2)
                        Case Is = "degC"
                            mTC2 = CSng((TC2 - 32) * (5 / 9))
                    End Select
                    LinearScaleComponent6.Value = mTC2
                    DigitalGauge3.Text = mTC2.ToString("F0")
                Else
                    LinearScaleComponent6.Value = 0
                    DigitalGauge3.Text = "Err"
                End If

            Case Is = "Inline"

                'this is the condition to detect in the TC1 reading
                TC1 = CType(TC1, String)
                TC2 = CType(TC2, String)

                lblStatus1.Text = CType(TC1, String)
                lblStatus2.Text = CType(TC2, String)


                ' Any text other than "Ready" (or "No-errors" below) sets State2, the same state
                ' SetGaugeScales applies on every rescale.
                If TC1 <> "Ready" Then
                    StateIndicatorComponent1.SetStateByName("State2")
                Else
                    StateIndicatorComponent1.SetStateByName("State4")
                End If

                If TC2 <> "No-errors" Then
                    StateIndicatorComponent2.SetStateByName("State2")
                Else
                    StateIndicatorComponent2.SetStateByName("State4")
                End If


        End Select

    End Sub

    ''' <summary>
    ''' Restores the buttons so Start can reopen the port. The message goes into the frame-count
    ''' box, which the next received line or Clear overwrites.
    ''' </summary>
    Private Sub objPort_OnForceClose(ByVal ErrorCode As Integer) Handles objPort.OnForceClose
        txtRead.Text = "Port forced to close"

        bStop.Enabled = False
        bStart.Enabled = True

    End Sub

#End Region

#Region " USB Device Detection "

    ''' <summary>
    ''' port_list and ddPort.Items are rebuilt together in the same order, which bStart_Click relies
    ''' on when it indexes port_list by the selected position. Clearing Text also drops any previous
    ''' selection.
    ''' </summary>
    Private Sub UpdateComDropdown()

        Dim I As Integer

        port_list = Port.List

        Me.ddPort.Items.Clear()
        Me.ddPort.Text = ""

        For I = 0 To port_list.Length - 1
            ddPort.Items.Add("COM" & port_list(I))
        Next

    End Sub

    ''' <summary>
    ''' Must run before any code sets ddBaudRate.SelectedIndex, since the rates are added only here.
    ''' A second call would append the rates again.
    ''' </summary>
    Private Sub ConfigureDropDowns()

        UpdateComDropdown()

        ddBaudRate.Items.Add("1200")
        ddBaudRate.Items.Add("2400")
        ddBaudRate.Items.Add("4800")
        ddBaudRate.Items.Add("9600")
        ddBaudRate.Items.Add("19200")
        ddBaudRate.Items.Add("14400")
        ddBaudRate.Items.Add("38400")
        ddBaudRate.Items.Add("57600")
        ddBaudRate.Items.Add("115200")

        ' Index 8 is "115200". The module reset in Form1_Load may change it afterwards.
        ddBaudRate.SelectedIndex = 8

        ddBaudRate.DropDownStyle = ComboBoxStyle.DropDownList
        ddFuel.DropDownStyle = ComboBoxStyle.DropDownList
        ddTC1.DropDownStyle = ComboBoxStyle.DropDownList
        ddTC2.DropDownStyle = ComboBoxStyle.DropDownList

        ' Saved selections are restored by text. A saved value missing from the list leaves that
        ' combo's selection unchanged.
        ddPort.SelectedItem = My.Settings.COMPort
        ddFuel.SelectedItem = My.Settings.Fuel
        ddTC1.SelectedItem = My.Settings.TC1
        ddTC2.SelectedItem = My.Settings.TC2

        ' Displays.All in Form1_Load covers only the fuel scale, so the thermocouple scales are
        ' set here.
        SetGaugeScales(Displays.TC1)
        SetGaugeScales(Displays.TC2)

        Me.Text = Me.Text & " v" & My.Settings.Version

    End Sub

#End Region

#Region " Gauges "

    ''' <summary>
    ''' All shares the UEGO branch in SetGaugeScales and does not rescale the thermocouple bars.
    ''' </summary>
    Public Enum Displays
        UEGO = 0
        TC1 = 1
        TC2 = 2
        All = 3
    End Enum


    ''' <summary>
    ''' Applies the saved fuel or unit setting to one gauge's range and resets its digital text. The
    ''' fuel range is also the clamp UpdateGauges uses. Every call returns both state indicators to
    ''' State2, whichever display is chosen.
    ''' </summary>
    Private Sub SetGaugeScales(ByVal Display As Displays)

        Select Case Display

            Case Is = Displays.UEGO, Displays.All

                Select Case My.Settings.Fuel

                    Case Is = "Gasoline"
                        ArcScaleComponent3.MinValue = 9
                        ArcScaleComponent3.MaxValue = 18

                    Case Is = "Lambda"
                        ArcScaleComponent3.MinValue = 0.5
                        ArcScaleComponent3.MaxValue = 2.0

                    Case Is = "Ethanol"
                        ArcScaleComponent3.MinValue = 5
                        ArcScaleComponent3.MaxValue = 12.5

                    Case Is = "Methanol"
                        ArcScaleComponent3.MinValue = 3.2
                        ArcScaleComponent3.MaxValue = 9

                    Case Is = "CNG"
                        ArcScaleComponent3.MinValue = 9.5
                        ArcScaleComponent3.MaxValue = 23.5

                End Select

                DigitalGauge1.DigitCount = 4
                DigitalGauge1.Text = "0,00"

            Case Is = Displays.TC1

                DigitalGauge2.DigitCount = 4
                DigitalGauge2.Text = "0"

                Select Case My.Settings.TC1

                    Case Is = "degF"
                        LinearScaleComponent5.MinValue = 0
                        LinearScaleComponent5.MaxValue = 2000

                    Case Is = "degC"
                        LinearScaleComponent5.MinValue = 0
                        LinearScaleComponent5.MaxValue = 1000

                End Select

            Case Is = Displays.TC2

                DigitalGauge3.DigitCount = 4
                DigitalGauge3.Text = "0"

                Select Case My.Settings.TC2

                    Case Is = "degF"
                        LinearScaleComponent6.MinValue = 0
                        LinearScaleComponent6.MaxValue = 2000
                    Case Is = "degC"
                        LinearScaleComponent6.MinValue = 0
                        LinearScaleComponent6.MaxValue = 1000

                End Select

        End Select

        StateIndicatorComponent1.SetStateByName("State2")
        StateIndicatorComponent2.SetStateByName("State2")

    End Sub

#End Region

#Region " Help Menu "

    ''' <summary>
    ''' Shows the About form without blocking the main form.
    ''' </summary>
    Private Sub AboutToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        AboutBox.Show()
    End Sub

#End Region


End Class
