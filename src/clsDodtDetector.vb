''' <summary>
''' The Dodt detector box behind an FTDI chip whose eight data pins are a port in asynchronous
''' bit-bang mode. D0 and D1 are the two digital inputs. D2 and D3 move the filter servo (servo 0)
''' to position 1 and 2, D4 and D5 the mirror servo (servo 1); D6 is the Dodt interlock.
''' </summary>
Public Class clsDodtDetector
    Private Const OutputMask As Byte = &H7C
    Private Const InterlockPin As Byte = &H40

    Private frm As frmMain
    Private ftdi As New FTD2XX_NET.FTDI()
    Private bytOutput As Byte  ' the byte last written to the output pins

    ''' <summary>The status that the last device call returned; FT_OK (0) is success.</summary>
    Public FT_Status As FTD2XX_NET.FTDI.FT_STATUS

    Public Sub New(ByVal frm As frmMain)
        Me.frm = frm
    End Sub

    Public Sub Open_USB_Device_By_Description(ByVal strDescription As String)
        FT_Status = ftdi.OpenByDescription(strDescription)
        If FT_Status = FTD2XX_NET.FTDI.FT_STATUS.FT_OK Then
            FT_Status = ftdi.SetBitMode(OutputMask, FTD2XX_NET.FTDI.FT_BIT_MODES.FT_BIT_MODE_ASYNC_BITBANG)
        End If
    End Sub

    Public Sub Reset_USB_Device()
        FT_Status = ftdi.ResetDevice()
    End Sub

    Public Sub Purge_USB_Device_In()
        FT_Status = ftdi.Purge(FTD2XX_NET.FTDI.FT_PURGE.FT_PURGE_RX)
    End Sub

    Public Sub Purge_USB_Device_Out()
        FT_Status = ftdi.Purge(FTD2XX_NET.FTDI.FT_PURGE.FT_PURGE_TX)
    End Sub

    Public Sub Close_USB_Device()
        FT_Status = ftdi.Close()
    End Sub

    ''' <summary>
    ''' Moves a servo to position 1 or 2 by raising one of its two pins; 0 lowers both, which rests
    ''' the servo at the end of a move.
    ''' </summary>
    Public Sub SetServoPosition(ByVal servo As Integer, ByVal position As Integer)
        Dim pin1 As Integer = &H4 << (2 * servo)  ' position 2 is the next pin up
        Dim value As Integer = bytOutput And Not (pin1 Or pin1 << 1)
        Select Case position
            Case 1
                value = value Or pin1
            Case 2
                value = value Or pin1 << 1
        End Select
        Call WriteOutput(value, "Servo " & servo)
    End Sub

    ''' <summary>Raises (1) or clears (0) the Dodt interlock pin.</summary>
    Public Sub SetDodtInterlock(ByVal state As Integer)
        Call WriteOutput(If(state = 1, bytOutput Or InterlockPin, bytOutput And Not InterlockPin), "Interlock")
    End Sub

    Public Function GetPortState() As Integer
        Dim bytPins As Byte
        FT_Status = ftdi.GetPinStates(bytPins)
        Return bytPins
    End Function

    ' Writes the output byte; a failed write is reported in the status list as a FAIL step.
    Private Sub WriteOutput(ByVal value As Integer, ByVal strCommand As String)
        Dim written As UInteger
        bytOutput = CByte(value)
        FT_Status = ftdi.Write(New Byte() {bytOutput}, 1, written)
        If FT_Status <> FTD2XX_NET.FTDI.FT_STATUS.FT_OK Then
            frm.Invoke(New frmMain.Invoker2(AddressOf frm.DelegateUpdateStatusListBox), 0, strCommand)
            frm.Invoke(New frmMain.Invoker2(AddressOf frm.DelegateUpdateStatusListBox), 1, "FAIL")
        End If
    End Sub
End Class
