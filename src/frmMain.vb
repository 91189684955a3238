' Drives a USB device through clsDodtDetector from a Windows Forms window, moves two servos, and
' logs each device step in a status list box. The connect button acts on its own caption:
' ConnectUSB runs open, reset, input purge and output purge in order. It writes each step's name
' with UpdateStatusListBox mode 0, then appends PASS or FAIL with mode 1, and starts the
' input-polling timer only after every step passes. Servo buttons send a position, wait one second
' on the UI thread, then send position 0. Every handler catches exceptions into a message box, and
' all but the timer end by moving focus to the status label.
Imports dragonGL.dragonGL

Public Class frmMain
    Inherits System.Windows.Forms.Form

    Public Delegate Sub Invoker1(ByVal obj1 As Object)
    Public Delegate Sub Invoker2(ByVal obj1 As Object, ByVal obj2 As Object)
    Public Delegate Sub Invoker3(ByVal obj1 As Object, ByVal obj2 As Object, ByVal obj3 As Object)
    ''' <summary>
    ''' Default gradient colours that ChangeButtonColor restores for "OFF".
    ''' </summary>
    Private buttonGradientColor1 As Color = Color.White
    Private buttonGradientColor2 As Color = Color.LightGray
    ''' <summary>
    ''' Built with a reference to this form during field initialization, before Load runs; every
    ''' handler and ConnectUSB use this one instance.
    ''' </summary>
    Private clsDD As New clsDodtDetector(Me)
    ''' <summary>
    ''' CInt and CStr run outside any Try, so an argument that cannot convert throws to the caller
    ''' instead of reaching a message box.
    ''' </summary>
    Public Sub DelegateUpdateStatusListBox(ByVal objData1 As Object, ByVal objData2 As Object)
        Call UpdateStatusListBox(CInt(objData1), CStr(objData2))
    End Sub
    Private Sub btnDeviceConnection_Click(ByVal sender As System.Object, _
                                           ByVal e As System.EventArgs) Handles btnDeviceConnection.Click
        Try
            ' ConnectUSB switches the caption only after a successful open or close, so a failed
            ' attempt leaves the same action on the button; any other caption does nothing.
            Select Case btnDeviceConnection.ButtonText
                Case Is = "Connect"
                    Call ConnectUSB(1)
                Case Is = "Disconnect"
                    Call ConnectUSB(0)
            End Select

            Call AvertControlFocus()

        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & ex.StackTrace)
        End Try
    End Sub
    Private Sub btnFilter1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilter1.Click
        Try
            ' The first argument is 0 for both filter buttons and 1 for both mirror buttons. The
            ' sleep blocks the UI thread, so the form and its timer do not respond for that
            ' second.
            clsDD.SetServoPosition(0, 1)
            System.Threading.Thread.Sleep(1000)
            clsDD.SetServoPosition(0, 0)
            Call AvertControlFocus()
        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & ex.StackTrace)
        End Try
    End Sub
    Private Sub btnFilter2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilter2.Click
        Try
            clsDD.SetServoPosition(0, 2)
            System.Threading.Thread.Sleep(1000)
            clsDD.SetServoPosition(0, 0)
            Call AvertControlFocus()
        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & ex.StackTrace)
        End Try
    End Sub
    Private Sub btnMirrorIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMirrorIn.Click
        Try
            ' The interlock is set to 1 before the mirror moves in; btnMirrorOut reverses the
            ' order, moving first and clearing the interlock last.
            clsDD.SetDodtInterlock(1)
            System.Threading.Thread.Sleep(1000)
            clsDD.SetServoPosition(1, 1)
            System.Threading.Thread.Sleep(1000)
            clsDD.SetServoPosition(1, 0)

            Call AvertControlFocus()
        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & ex.StackTrace)
        End Try
    End Sub
    Private Sub btnMirrorOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMirrorOut.Click
        Try
            clsDD.SetServoPosition(1, 2)
            System.Threading.Thread.Sleep(1000)
            clsDD.SetServoPosition(1, 0)
            clsDD.SetDodtInterlock(0)
            Call AvertControlFocus()
        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & ex.StackTrace)
        End Try
    End Sub
    Private Sub cboConnectionMethod_SelectedIndexChanged(ByVal sender As System.Object, _
                                                          ByVal e As System.EventArgs)
        Try
            Call AvertControlFocus()
        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & ex.StackTrace)
        End Try
    End Sub
    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim asm As AssemblyInfo = New AssemblyInfo()
            Me.Text = asm.Title

            Call AvertControlFocus()
        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & ex.StackTrace)
        End Try
    End Sub
    Private Sub tmrDigitalInputs_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrDigitalInputs.Tick
        Dim bytSendData() As Byte
        Dim bytTemp As Integer

        Try
            ' request digital inputs

            ReDim bytSendData(7)
            bytSendData(0) = &H0
            bytSendData(1) = &H0
            bytSendData(2) = &H0
            bytSendData(3) = &H0
            bytSendData(4) = &H0
            bytSendData(5) = &H0
            bytSendData(6) = &H0
            bytSendData(7) = &H0

            bytTemp = clsDD.GetPortState
            bytSendData(0) = CByte(bytTemp And &H1)
            bytSendData(1) = CByte(bytTemp And &H2)

            Return
        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & ex.StackTrace)
        End Try
    End Sub
    ' ##################################################################################
    ' #                         common low-level functions                             #
    ' ##################################################################################
    Private Sub AvertControlFocus()
        Try
            ' Selecting the label leaves no button focused after a click.
            Me.lblStatus.Select()
            Return
        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' "ON" applies a green gradient, "OFF" restores the form's defaults, and any other string
    ''' leaves the button unchanged.
    ''' </summary>
    Private Sub ChangeButtonColor(ByVal strMode As String, ByRef btn As dragonGB.dragonGB)
        Try
            Select Case strMode
                Case Is = "ON"
                    btn.ButtonGradientColor1 = Color.FromArgb(255, 199, 255, 203)
                    btn.ButtonGradientColor2 = Color.FromArgb(255, 120, 206, 138)
                Case Is = "OFF"
                    btn.ButtonGradientColor1 = Me.buttonGradientColor1
                    btn.ButtonGradientColor2 = Me.buttonGradientColor2
            End Select

            Return
        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & ex.StackTrace & vbNewLine & "Case Is = " & strMode)
        End Try
    End Sub
    Private Function ConnectUSB(ByVal mode As Integer) As Integer
        Try
            ' The device is opened by matching this description string.
            Dim strDeviceDescription As String = "DODT_DETECTOR_0 B"

            Select Case mode  ' connect. disconnect
                Case Is = 0  ' disconnect
                    ' The timer stops before the close, so no tick reads the port while it closes.
                    ' If the close fails, the caption stays "Disconnect".
                    tmrDigitalInputs.Enabled = False
                    clsDD.Close_USB_Device()
                    Call UpdateStatusListBox(0, "Disconnect")
                    If clsDD.FT_Status = FTD2XX_NET.FTDI.FT_STATUS.FT_OK Then
                        Call UpdateStatusListBox(1, "PASS")
                        btnDeviceConnection.ButtonText = "Connect"
                        Call ChangeButtonColor("OFF", btnDeviceConnection)
                    Else
                        Call UpdateStatusListBox(1, "FAIL")
                    End If
                Case Is = 1  ' connect
                    ' Open, reset and purges each set FT_Status, which is checked right after each
                    ' call.
                    clsDD.Open_USB_Device_By_Description(strDeviceDescription)
                    Call UpdateStatusListBox(0, "Connect")
                    ' FT_OK means the last device call succeeded. Each step exits on its
                    ' first failure, so later steps never run and polling stays off.
                    If clsDD.FT_Status = FTD2XX_NET.FTDI.FT_STATUS.FT_OK Then
                        Call UpdateStatusListBox(1, "PASS")
                        btnDeviceConnection.ButtonText = "Disconnect"
                        Call ChangeButtonColor("ON", btnDeviceConnection)
                    Else
                        Call UpdateStatusListBox(1, "FAIL")
                        Exit Function
                    End If

                    ' reset usb
                    clsDD.Reset_USB_Device()
                    ' Failing here or at either purge exits with the caption already set to
                    ' "Disconnect", the button green and polling still off.
                    Call UpdateStatusListBox(0, "Reset")
                    If clsDD.FT_Status = FTD2XX_NET.FTDI.FT_STATUS.FT_OK Then
                        Call UpdateStatusListBox(1, "PASS")
                    Else
                        Call UpdateStatusListBox(1, "FAIL")
                        Exit Function
                    End If

                    ' purge input buffer
                    clsDD.Purge_USB_Device_In()
                    Call UpdateStatusListBox(0, "Input purge")
                    If clsDD.FT_Status = FTD2XX_NET.FTDI.FT_STATUS.FT_OK Then
                        Call UpdateStatusListBox(1, "PASS")
                    Else
                        Call UpdateStatusListBox(1, "FAIL")
                        Exit Function
                    End If
                    ' purge output buffer
                    clsDD.Purge_USB_Device_Out()
                    Call UpdateStatusListBox(0, "Output purge")
                    If clsDD.FT_Status = FTD2XX_NET.FTDI.FT_STATUS.FT_OK Then
                        Call UpdateStatusListBox(1, "PASS")
                    Else
                        Call UpdateStatusListBox(1, "FAIL")
                        Exit Function
                    End If
                    ' Both servo channels go to position 0 before polling begins.
                    clsDD.SetServoPosition(0, 0)
                    clsDD.SetServoPosition(1, 0)

                    ' Polling starts only after all four device steps have passed.
                    tmrDigitalInputs.Enabled = True
            End Select
        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & ex.StackTrace)
        End Try

    End Function
    Private Function FormatLength(ByVal data As Double) As Object
        Try
            ' Rounds to three decimals, so 1.23456 becomes "1.235". If formatting throws, the
            ' result is "0".
            FormatLength = Format(data, "0.000")
        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & ex.StackTrace)
            FormatLength = "0"
        End Try
    End Function
    ''' <summary>
    ''' Mode 0 appends a line and selects it. Mode 1 completes that line with a result, so each mode
    ''' 1 call expects a mode 0 call before it.
    ''' </summary>
    Public Sub UpdateStatusListBox(ByVal mode As Integer, ByVal strText As String)
        Dim strList As String
        Dim iPad As Integer

        Try
            Select Case mode
                Case Is = 0  ' new item
                    Me.lstStatus.Items.Add(strText)

                    ' Selecting the new last item is what lets mode 1 read it back through
                    ' SelectedItem.
                    Me.lstStatus.SelectedIndex = Me.lstStatus.Items.Count - 1

                ' Mode 1 reads the selected item but writes the last item; these match only
                ' because mode 0 selected the last one. With nothing selected, SelectedItem is
                ' Nothing and the exception goes to a message box.
                Case Is = 1  ' update current item
                    ' get current item
                    strList = lstStatus.SelectedItem.ToString

                    ' add padding to pass/fail results
                    iPad = 26  ' 26 + 5 = 31

                    ' PadRight fills with dots up to 26 characters, so "Reset" gets 21 dots and
                    ' then "PASS", 30 characters in all. Text already 26 characters or longer gets
                    ' no dots.
                    strList = strList.PadRight(iPad, "."c) & strText

                    ' its an update to previous item
                    Me.lstStatus.Items(lstStatus.Items.Count - 1) = strList

            End Select
            ' Refresh repaints at once, so each step shows while ConnectUSB is still running on
            ' the UI thread.
            Me.lstStatus.Refresh()
        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & ex.StackTrace)
        End Try
    End Sub
End Class
