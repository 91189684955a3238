''' <summary>
''' Drives frmMain as a user does: the form is shown, buttons are clicked, and the status list, the
''' button texts and the pin bytes that the detector stand-in prints are read back.
''' </summary>
Public Class FrmMainTests
    Implements IDisposable

    Private Const Device As String = "DODT_DETECTOR_0 B"
    Private ReadOnly consoleOut As IO.TextWriter = Console.Out
    Private ReadOnly output As New IO.StringWriter()
    Private ReadOnly form As frmMain

    ''' <summary>
    ''' Runs before each test. The variable is set and the console redirected before the form is
    ''' built and shown, so that both are in place for anything the form does from the start.
    ''' </summary>
    Public Sub New()
        Environment.SetEnvironmentVariable("FTDI_DEVICES", Device)
        Console.SetOut(output)
        form = New frmMain()
        form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
        Console.SetOut(consoleOut)
    End Sub

    ' Raises Click on the control itself, so that frmMain's Handles clauses run.
    Private Sub ClickOn(name As String)
        ' OnClick is protected, so it is reached by reflection. A name that is not a direct child
        ' of the form gives Nothing, and Invoke then throws.
        GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(form.Controls(name), {EventArgs.Empty})
    End Sub

    Private Function ConnectButton() As dragonGB.dragonGB
        Return CType(form.Controls("btnDeviceConnection"), dragonGB.dragonGB)
    End Function

    Private Function StatusItems() As String()
        Return CType(form.Controls("lstStatus"), ListBox).Items.Cast(Of String)().ToArray()
    End Function

    Private Shared Function Reported(name As String, result As String) As String
        ' Pads to 26 characters with dots, for example "Reset" plus 21 dots then "PASS". Longer
        ' names are not cut.
        Return name.PadRight(26, "."c) & result
    End Function

    ' The pin bytes that the detector printed since the last call.
    Private Function PinBytes() As Integer()
        ' Both line endings are accepted. Clearing the buffer makes each call return only new
        ' bytes, which is why tests call PinBytes once after connecting. For example, "…pins 0x50"
        ' parses to 0x50.
        Dim lines As String() = output.ToString().Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
        output.GetStringBuilder().Clear()
        Return lines.Where(Function(l) l.StartsWith(Device & " pins 0x")).Select(Function(l) Convert.ToInt32(l.Substring(l.Length - 2), 16)).ToArray()
    End Function

    Private Function Member(name As String) As Object
        Dim flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic
        Dim field As FieldInfo = GetType(frmMain).GetField(name, flags)
        ' Falls back to a property of that name; if there is neither, GetProperty gives Nothing
        ' and GetValue throws.
        Return If(field IsNot Nothing, field.GetValue(form), GetType(frmMain).GetProperty(name, flags).GetValue(form))
    End Function

    <Fact>
    Public Sub ShownWindowIsTitledWithTheAssemblyTitle()
        Assert.Equal("Dodt Detector Control", form.Text)
    End Sub

    <Fact>
    Public Sub ConnectPassesEachStepRestsTheServosAndPollsThenDisconnectCloses()
        ClickOn("btnDeviceConnection")
        Assert.Equal({"Connect" & New String("."c, 19) & "PASS", Reported("Reset", "PASS"),
                      Reported("Input purge", "PASS"), Reported("Output purge", "PASS")}, StatusItems())
        Assert.Equal("Disconnect", ConnectButton().ButtonText)
        Assert.Equal(Color.FromArgb(255, 199, 255, 203), ConnectButton().ButtonGradientColor1)
        ' Two writes of 0x00: resting each servo clears its pins from an output byte that is still
        ' 0.
        Assert.Equal({0, 0}, PinBytes())
        Assert.True(CType(Member("tmrDigitalInputs"), Timer).Enabled)

        ClickOn("btnDeviceConnection")
        Assert.Equal(Reported("Disconnect", "PASS"), StatusItems().Last())
        Assert.Equal("Connect", ConnectButton().ButtonText)
        Assert.Equal(Color.White, ConnectButton().ButtonGradientColor1)
        Assert.False(CType(Member("tmrDigitalInputs"), Timer).Enabled)
    End Sub

    <Fact>
    Public Sub ConnectWithoutTheDetectorFails()
        Environment.SetEnvironmentVariable("FTDI_DEVICES", "")
        ClickOn("btnDeviceConnection")
        Assert.Equal({Reported("Connect", "FAIL")}, StatusItems())
        Assert.Equal("Connect", ConnectButton().ButtonText)
    End Sub

    <Fact>
    Public Sub FiltersRaiseThenLowerTheirPositionPin()
        ClickOn("btnDeviceConnection")
        PinBytes()
        ClickOn("btnFilter1")
        ' Servo 0 position 1 is &H4 << 0 = &H4, then the rest writes 0; position 2 is &H4 << 1 =
        ' &H8.
        Assert.Equal({&H4, &H0}, PinBytes())
        ClickOn("btnFilter2")
        Assert.Equal({&H8, &H0}, PinBytes())
    End Sub

    <Fact>
    Public Sub MirrorMovesOnlyWhileTheInterlockIsRaised()
        ClickOn("btnDeviceConnection")
        PinBytes()
        ClickOn("btnMirrorIn")
        ' The interlock gives 0x40. Servo 1 position 1 is &H4 << 2 = &H10, so 0x50; the rest goes
        ' back to 0x40. Then GetPortState masks with &H7C and gives 0x40.
        Assert.Equal({&H40, &H50, &H40}, PinBytes())
        Assert.Equal(&H40, CType(Member("clsDD"), clsDodtDetector).GetPortState())
        ClickOn("btnMirrorOut")
        ' Position 2 of servo 1 is &H20, so 0x60; the rest gives 0x40; clearing the interlock
        ' gives 0x00.
        Assert.Equal({&H60, &H40, &H0}, PinBytes())
    End Sub

    <Fact>
    Public Sub FilterWhileDisconnectedReportsFail()
        ClickOn("btnFilter1")
        ' With no device open, Write returns FT_DEVICE_NOT_OPENED. The move and the rest each
        ' fail, and each gives one Servo 0 FAIL line.
        Assert.Equal({Reported("Servo 0", "FAIL"), Reported("Servo 0", "FAIL")}, StatusItems())
    End Sub
End Class
