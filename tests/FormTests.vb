Imports System.IO
Imports System.Reflection
Imports WiFiSerialMonitor

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Each test opens Form1 as the program does, from default settings, with the device stand-in
''' (stubs/device.sh) as COM3 in a port folder of its own.
''' </summary>
Public Class FormTests
    Implements IDisposable

    ''' <summary>
    ''' This is the one shared settings instance that Form1 also reads, and every test changes it,
    ''' which is why the assembly turns off parallel test runs.
    ''' </summary>
    Private ReadOnly Settings As WiFiSerialMonitor.My.MySettings = WiFiSerialMonitor.My.MySettings.Default
    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test gets its own randomly named temp
    ''' folder, and its port list holds only the COM file that its own device makes.
    ''' </summary>
    Private ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    ''' <summary>
    ''' Device is Nothing when no device runs; StopDevice and Dispose rely on that to skip it.
    ''' </summary>
    Private Device As Process
    Private Form As Form1

    Public Sub New()
        ' SerialNET.Port reads SERIALNET_PORTS every time it lists or opens a port, so setting the
        ' variable here points both at this test's folder.
        Directory.CreateDirectory(Folder)
        Environment.SetEnvironmentVariable("SERIALNET_PORTS", Folder)
        ' As at a first start: Mono's settings provider keeps its folders in static fields, and the
        ' saved file there goes.
        Dim provider As Type = GetType(Configuration.SettingsProvider).Assembly.GetType("System.Configuration.CustomizableFileSettingsProvider")
        ' A folder that is not set yet is skipped; deleting user.config in the folders that are
        ' set drops whatever an earlier test saved.
        For Each name As String In {"userLocalPath", "userRoamingPath"}
            Dim saved As String = CStr(provider.GetField(name, BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing))
            If saved IsNot Nothing Then File.Delete(Path.Combine(saved, "user.config"))
        Next
        ' Once the saved file is gone, Reload leaves Settings at its defaults, so each test starts
        ' as a first run.
        Settings.Reload()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' A test that already closed the form through Exit leaves it disposed, and closing a
        ' disposed form throws, so that case is skipped; the form goes first so it releases the
        ' port before the device ends.
        If Form IsNot Nothing AndAlso Not Form.IsDisposed Then Form.Close()
        StopDevice()
    End Sub

    Private Sub StartDevice(ByVal mode As String)
        ' The script is found four folders above the test output folder, so moving the output
        ' folder breaks this path.
        Dim script As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../stubs/device.sh")
        ' The arguments are the port folder, port number 3 and the mode, each path quoted so that
        ' spaces survive. Standard input is redirected so the test can feed lines and also end the
        ' device.
        Device = Process.Start(New ProcessStartInfo("sh", String.Format("""{0}"" ""{1}"" 3 {2}", script, Folder, mode)) With {.UseShellExecute = False, .RedirectStandardInput = True})
        ' The script creates COM3 itself, so waiting for the file keeps the form from listing or
        ' opening a port that does not exist yet.
        Assert.True(Wait(Function() File.Exists(Path.Combine(Folder, "COM3"))))
    End Sub

    ' The device goes away when its input ends.
    Private Sub StopDevice()
        If Device Is Nothing Then Return
        ' Closing stdin is the signal the device ends on.
        Device.StandardInput.Close()
        Device.WaitForExit(5000)
        ' Clearing Device turns a second call into a no-op, as when Dispose runs after a test has
        ' already stopped the device.
        Device = Nothing
    End Sub

    Private Sub Send(ByVal line As String)
        Device.StandardInput.Write(line & vbLf)
        ' Without the flush the line could stay in the writer's buffer, and the test's Wait would
        ' time out.
        Device.StandardInput.Flush()
    End Sub

    ' Pumps the form's messages until the condition holds, five seconds at most.
    Private Function Wait(ByVal condition As Func(Of Boolean)) As Boolean
        Dim limit As Date = Date.Now.AddSeconds(5)
        Do Until condition() OrElse Date.Now > limit
            ' DoEvents runs the BeginInvoke calls queued by the port's reader thread, and that is
            ' the only way received lines reach the form while a test waits.
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        ' The condition is checked once more after the loop, so a result that arrives right at the
        ' limit still counts.
        Return condition()
    End Function

    Private Sub OpenForm()
        Form = New Form1
        Form.Show()
        ' Lets the form's load work and first paint finish before the test reads any control.
        Application.DoEvents()
    End Sub

    ' Opens the form, chooses COM3 and starts reading.
    Private Sub Reading(ByVal mode As String)
        StartDevice(mode)
        OpenForm()
        ' The device starts before the form opens, so the port list filled at load already holds
        ' COM3 as its only entry.
        Form.ddPort.SelectedIndex = 0
        Form.bStart.PerformClick()
        ' A disabled Start button shows that the port opened.
        Assert.False(Form.bStart.Enabled)
    End Sub

    ' Sends a line and waits until the form has shown it.
    Private Sub Receive(ByVal line As String, ByVal shown As Func(Of Boolean))
        Send(line)
        Assert.True(Wait(shown), "not shown: " & line)
    End Sub

    ' Form1's Private WithEvents members.
    Private Function Member(ByVal name As String) As Object
        ' The member is looked up as a non-public instance property and returned as Object, so
        ' callers read its members late-bound, e.g. Member("objPort").Enabled.
        Return GetType(Form1).GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Form)
    End Function

    ' A choice as a user commits it.
    Private Shared Sub Choose(ByVal list As ComboBox, ByVal item As String)
        list.SelectedItem = item
        ' Setting SelectedItem alone raises only the index-change events. The protected
        ' OnSelectionChangeCommitted also raises SelectionChangeCommitted, the event a user's pick
        ' raises, which the port test shows Form1 acting on when it saves COMPort.
        GetType(ComboBox).GetMethod("OnSelectionChangeCommitted", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(list, {EventArgs.Empty})
    End Sub

    ' A click as a user makes it.
    Private Shared Sub UserClick(ByVal target As Control)
        ' PerformClick exists only on buttons, so the protected OnClick is invoked to raise Click
        ' on combo boxes and check boxes as a real click would.
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, {EventArgs.Empty})
    End Sub

    ' Clicks, and answers the modal dialog that the click opens.
    Private Shared Sub ClickModal(ByVal click As Action, ByVal answer As Action)
        ' A modal dialog opened by click blocks this thread in a nested message loop. The timer,
        ' started before click, fires inside that loop about 300 ms later to answer it, and it
        ' stops itself first so it answers only once.
        Using timer As New Timer With {.Interval = 300}
            AddHandler timer.Tick, Sub()
                                       timer.Stop()
                                       answer()
                                   End Sub
            timer.Start()
            click()
        End Using
    End Sub

    <Fact>
    Public Sub StartOpensTheFormWithListsFilledAndTheSavedModule()
        OpenForm()
        Assert.Equal("WiFi Serial Monitor v1.13", Form.Text)
        Assert.Equal(9, Form.ddBaudRate.Items.Count)
        Assert.Equal("115200", Form.ddBaudRate.SelectedItem)
        Assert.Equal({"Gasoline", "Lambda", "Ethanol", "Methanol", "CNG"}, Form.ddFuel.Items.Cast(Of String)())
        Assert.Equal("Gasoline", Form.ddFuel.SelectedItem)
        Assert.Equal("degF", Form.ddTC1.SelectedItem)
        Assert.Equal("degF", Form.ddTC2.SelectedItem)
        Assert.True(Form.PanelControl1.Visible)
        Assert.False(Form.PanelControl2.Visible)
        Assert.True(Form.WiFiUEGOModuleToolStripMenuItem.Checked)
    End Sub

    <Fact>
    Public Sub PortListIsReadAgainOnClickAndTheChoiceIsSaved()
        OpenForm()
        Assert.Empty(Form.ddPort.Items)
        StartDevice("wifi")
        UserClick(Form.ddPort)
        Assert.Equal({"COM3"}, Form.ddPort.Items.Cast(Of String)())
        Choose(Form.ddPort, "COM3")
        Assert.Equal("COM3", Settings.COMPort)
    End Sub

    <Fact>
    Public Sub StartWithNoPortChosenSaysSoAndOpensNothing()
        OpenForm()
        Dim message As String = Nothing
        ClickModal(AddressOf Form.bStart.PerformClick,
                   Sub()
                       ' On Mono a message box is a form of type MessageBoxForm, and its text is
                       ' read from the private field msgbox_text.
                       Dim box As Form = Application.OpenForms.Cast(Of Form)().First(Function(f) f.GetType().Name = "MessageBoxForm")
                       message = CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box))
                       box.Close()
                   End Sub)
        Assert.Equal("Please Select A Valid COM Port.", message)
        Assert.True(Form.bStart.Enabled)
        ' The port stays disabled, so refusing the start opened nothing.
        Assert.False(Member("objPort").Enabled)
    End Sub

    <Fact>
    Public Sub WiFiLineUpdatesTheGaugesAndAnotherFieldCountIsRefused()
        Reading("wifi")
        Receive("0.9,212,-5", Function() Form.lblStatus.Text = "Status:     Receiving Data")
        ' Gasoline gives lambda × 14.7: 0.9 × 14.7 = 13.23.
        Assert.Equal("13.23", Form.DigitalGauge1.Text)
        Assert.Equal(13.23F, Member("ArcScaleComponent3").Value, 3)
        Assert.Equal("212", Form.DigitalGauge2.Text)
        Assert.Equal(212.0F, Member("LinearScaleComponent5").Value)
        ' The third field, -5, is shown as Err rather than as a number.
        Assert.Equal("Err", Form.DigitalGauge3.Text)
        ' The frame length counts the line's characters: "0.9,212,-5" is 3 + 1 + 3 + 1 + 2 = 10.
        Assert.Equal("10", Form.lblRxFrameLength.Text)
        ' A line with two fields instead of three is refused with this status.
        Receive("0.9,212", Function() Form.lblStatus.Text = "Status:     Packet too small/big")
    End Sub

    <Fact>
    Public Sub AirFuelIsClampedToTheFuelScaleAndLambdaHasThreeDecimals()
        Reading("wifi")
        ' Lambda 2.0 × 14.7 is 29.4, which shows as 18.00, the top of the gasoline scale. With
        ' Lambda chosen, 0.95 is shown as it is, to three decimals.
        Receive("2.0,32,32", Function() Form.DigitalGauge1.Text = "18.00")
        Choose(Form.ddFuel, "Lambda")
        Receive("0.95,32,32", Function() Form.DigitalGauge1.Text = "0.950")
    End Sub

    <Fact>
    Public Sub OneChannelLineShowsTheStatusAndItsIndicators()
        ' Set before the form opens, so the form starts in the one-channel layout.
        Settings.ActiveModule = "Inline"
        Reading("inline")
        ' The fields are tab-separated: lambda, status and error text; 1.0 × 14.7 gives 14.70.
        Receive("1.0" & vbTab & "Ready" & vbTab & "No-errors", Function() Form.lblStatus2.Text = "No-errors")
        Assert.Equal("Ready", Form.lblStatus1.Text)
        Assert.Equal("14.70", Form.DigitalGauge1.Text)
        ' Ready and No-errors each put an indicator in State4, which the gauge paints green.
        Assert.Equal("State4", Member("StateIndicatorComponent1").StateName)
        Assert.Equal("State4", Member("StateIndicatorComponent2").StateName)
        Receive("1.0" & vbTab & "Heating" & vbTab & "Sensor-open", Function() Form.lblStatus2.Text = "Sensor-open")
        ' Heating and Sensor-open give State2, which is painted red.
        Assert.Equal("State2", Member("StateIndicatorComponent1").StateName)
        Assert.Equal("State2", Member("StateIndicatorComponent2").StateName)
    End Sub

    <Fact>
    Public Sub StopThenStartReadsTheNextLine()
        Reading("wifi")
        Receive("1.0,100,100", Function() Form.DigitalGauge2.Text = "100")
        Form.bStop.PerformClick()
        Assert.Equal("Status:     Not Connected", Form.lblStatus.Text)
        Assert.False(Member("objPort").Enabled)
        Form.bStart.PerformClick()
        ' After Stop, Start must open the device file again, and reading must go on from the next
        ' line.
        Receive("1.0,200,100", Function() Form.DigitalGauge2.Text = "200")
    End Sub

    <Fact>
    Public Sub DeviceGoneForcesThePortClosed()
        Reading("wifi")
        Receive("1.0,100,100", Function() Form.DigitalGauge2.Text = "100")
        ' Ending the device makes the port's read fail, which raises the port's forced close on
        ' the form's thread.
        StopDevice()
        Assert.True(Wait(Function() Form.txtRead.Text = "Port forced to close"))
        Assert.True(Form.bStart.Enabled)
        Assert.False(Form.bStop.Enabled)
    End Sub

    <Fact>
    Public Sub DtrAndRtsBoxesSetThePortLines()
        OpenForm()
        ' Each click toggles the box, and the form passes the new state to the port's line even
        ' though no port is open.
        UserClick(Form.cbDTR)
        UserClick(Form.cbRTS)
        Assert.True(Member("objPort").DTR)
        Assert.True(Member("objPort").RTS)
        UserClick(Form.cbDTR)
        Assert.False(Member("objPort").DTR)
    End Sub

    <Fact>
    Public Sub ModuleSwitchStopsClearsAndSwapsPanelsAndBaud()
        Reading("wifi")
        Form.chkEnableLogging.Checked = True
        ' With logging on, txtRead holds the count of logged frames, here 1.
        Receive("1.0,100,100", Function() Form.txtRead.Text = "1")
        Form.OneChannelUEGOToolStripMenuItem.PerformClick()
        Assert.False(Member("objPort").Enabled)
        Assert.True(Form.bStart.Enabled)
        ' Switching module stops reading and resets the log: the count goes back to 0 and logging
        ' is turned off.
        Assert.Equal("0", Form.txtRead.Text)
        Assert.False(Form.chkEnableLogging.Checked)
        Assert.True(Form.PanelControl2.Visible)
        Assert.False(Form.PanelControl1.Visible)
        Assert.True(Form.lblInline1.Visible)
        Assert.False(Form.lblWiFi1.Visible)
        ' The one-channel module uses 19200 baud, and switching back restores the WiFi module's
        ' 115200.
        Assert.Equal("19200", Form.ddBaudRate.SelectedItem)
        Assert.Equal("Inline", Settings.ActiveModule)
        Form.WiFiUEGOModuleToolStripMenuItem.PerformClick()
        Assert.True(Form.PanelControl1.Visible)
        Assert.True(Form.lblWiFi2.Visible)
        Assert.Equal("115200", Form.ddBaudRate.SelectedItem)
        Assert.Equal("WiFi", Settings.ActiveModule)
    End Sub

    <Fact>
    Public Sub FuelAndUnitsRescaleTheGauges()
        Reading("wifi")
        Choose(Form.ddFuel, "CNG")
        ' CNG's air-fuel scale runs from 9.5 to 23.5.
        Assert.Equal(9.5F, Member("ArcScaleComponent3").MinValue)
        Assert.Equal(23.5F, Member("ArcScaleComponent3").MaxValue)
        Choose(Form.ddTC1, "degC")
        Assert.Equal(1000.0F, Member("LinearScaleComponent5").MaxValue)
        ' In degC, TC1's scale tops out at 1000. The line's 1832 °F gives (1832 − 32) × 5 / 9 =
        ' 1000, while TC2, still in degF, shows 1832 unchanged.
        Receive("1.0,1832,1832", Function() Form.DigitalGauge2.Text = "1000")
        ' CNG gives lambda × 17.2, so 1.0 shows as 17.20.
        Assert.Equal("17.20", Form.DigitalGauge1.Text)
        Assert.Equal("1832", Form.DigitalGauge3.Text)
    End Sub

    <Fact>
    Public Sub ChoicesAreThereAgainAfterExitAndANewStart()
        StartDevice("wifi")
        OpenForm()
        Choose(Form.ddPort, "COM3")
        Choose(Form.ddFuel, "CNG")
        Choose(Form.ddTC1, "degC")
        Choose(Form.ddTC2, "degC")
        Form.OneChannelUEGOToolStripMenuItem.PerformClick()
        Form.ExitToolStripMenuItem.PerformClick()
        Assert.True(Form.IsDisposed)
        ' What the program's shutdown does, then a new start reading the saved file.
        Settings.Save()
        Settings.Reload()
        OpenForm()
        Assert.Equal("WiFi Serial Monitor v1.13", Form.Text)
        Assert.Equal("COM3", Form.ddPort.SelectedItem)
        Assert.Equal("CNG", Form.ddFuel.SelectedItem)
        Assert.Equal("degC", Form.ddTC1.SelectedItem)
        Assert.Equal("degC", Form.ddTC2.SelectedItem)
        Assert.True(Form.PanelControl2.Visible)
        Assert.Equal("19200", Form.ddBaudRate.SelectedItem)
    End Sub

    <Fact>
    Public Sub LoggingKeepsCompleteLinesOnlyWhenCheckedAndClearEmptiesIt()
        Reading("wifi")
        Receive("1.0,100,100", Function() Form.DigitalGauge2.Text = "100")
        ' With logging off, a frame is shown but not counted.
        Assert.Equal("0", Form.txtRead.Text)
        Form.chkEnableLogging.Checked = True
        Receive("1.0,101,100", Function() Form.txtRead.Text = "1")
        ' A refused line is not logged, so the count only moves from 1 to 2 with the next whole
        ' line.
        Receive("1.0,102", Function() Form.lblStatus.Text = "Status:     Packet too small/big")
        Receive("1.0,103,100", Function() Form.txtRead.Text = "2")
        ' Clear empties the log, and counting starts again at 1.
        Form.btnClear.PerformClick()
        Assert.Equal("0", Form.txtRead.Text)
        Receive("1.0,104,100", Function() Form.txtRead.Text = "1")
    End Sub

    <Fact>
    Public Sub CsvWritesTheHeaderAndARowPerLoggedFrame()
        Dim csv As String = Path.Combine(Folder, "log.csv")
        Reading("wifi")
        Form.chkEnableLogging.Checked = True
        Receive("0.9,212,-5", Function() Form.txtRead.Text = "1")
        Receive("1.1,300,310", Function() Form.txtRead.Text = "2")
        ClickModal(AddressOf Form.btnToCSV.PerformClick,
                   Sub()
                       Dim dialog As FileDialog = Form.SaveFileDialog1
                       ' These are Mono FileDialog private fields: the file-name box and the save
                       ' button. Pressing the button saves to csv and closes the dialog.
                       CType(GetType(FileDialog).GetField("fileNameComboBox", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dialog), ComboBox).Text = csv
                       CType(GetType(FileDialog).GetField("openSaveButton", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dialog), Button).PerformClick()
                   End Sub)
        ' Time is the logged frame's index, starting at 0, and every row, the header included,
        ' ends with a comma.
        Assert.Equal({"Time,Lambda,TC1,TC2,", "0,0.9,212,-5,", "1,1.1,300,310,"}, File.ReadAllLines(csv))
    End Sub

    <Fact>
    Public Sub AboutOpensAndExitClosesAndReleasesThePort()
        Reading("wifi")
        Form.AboutToolStripMenuItem.PerformClick()
        Dim about As Form = Application.OpenForms.OfType(Of AboutBox)().Single()
        Assert.Contains("1.13", about.Controls.OfType(Of Label)().Single().Text)
        about.Close()
        ' The port is fetched before Exit so that it can still be checked after the form is
        ' disposed.
        Dim port As Object = Member("objPort")
        Form.ExitToolStripMenuItem.PerformClick()
        Assert.True(Form.IsDisposed)
        ' Exit disables the port, which releases the device file.
        Assert.False(port.Enabled)
    End Sub

End Class
