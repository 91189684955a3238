' Stand-in for FTDI's managed D2XX wrapper (FTD2XX_NET) with the USB driver and the detector box
' behind it, a device that is not rebuilt here. The attached devices are the descriptions listed
' in the environment variable FTDI_DEVICES, separated by ";". An open device keeps its pin byte:
' Write sets the output pins and prints the new byte; GetPinStates reads it, inputs low.
Namespace FTD2XX_NET
    Public Class FTDI
        Public Enum FT_STATUS
            FT_OK = 0
            FT_INVALID_HANDLE = 1
            FT_DEVICE_NOT_FOUND = 2
            FT_DEVICE_NOT_OPENED = 3
            FT_IO_ERROR = 4
        End Enum

        Public Enum FT_PURGE
            FT_PURGE_RX = 1
            FT_PURGE_TX = 2
        End Enum

        Public Enum FT_BIT_MODES
            FT_BIT_MODE_ASYNC_BITBANG = 1
        End Enum

        Private _description As String   ' Nothing while no device is open
        Private _outputMask As Byte
        Private _pins As Byte

        Public Function OpenByDescription(description As String) As FT_STATUS
            Dim attached As String() = If(Environment.GetEnvironmentVariable("FTDI_DEVICES"), "").Split(";"c)
            If Array.IndexOf(attached, description) < 0 Then Return FT_STATUS.FT_DEVICE_NOT_FOUND
            _description = description
            _outputMask = 0
            _pins = 0
            Return FT_STATUS.FT_OK
        End Function

        Public Function SetBitMode(mask As Byte, bitMode As Byte) As FT_STATUS
            If _description IsNot Nothing Then _outputMask = mask
            Return Status()
        End Function

        Public Function ResetDevice() As FT_STATUS
            Return Status()
        End Function

        Public Function Purge(purgeMask As UInteger) As FT_STATUS
            Return Status()
        End Function

        Public Function Close() As FT_STATUS
            Dim result As FT_STATUS = Status()
            _description = Nothing
            Return result
        End Function

        Public Function Write(dataBuffer As Byte(), numBytesToWrite As Integer, ByRef numBytesWritten As UInteger) As FT_STATUS
            numBytesWritten = 0
            If _description Is Nothing Then Return FT_STATUS.FT_DEVICE_NOT_OPENED
            For i As Integer = 0 To numBytesToWrite - 1
                _pins = (_pins And Not _outputMask) Or (dataBuffer(i) And _outputMask)
                Console.WriteLine("{0} pins 0x{1:X2}", _description, _pins)
                numBytesWritten += 1UI
            Next
            Return FT_STATUS.FT_OK
        End Function

        Public Function GetPinStates(ByRef pinStates As Byte) As FT_STATUS
            If _description IsNot Nothing Then pinStates = _pins And _outputMask
            Return Status()
        End Function

        Private Function Status() As FT_STATUS
            Return If(_description Is Nothing, FT_STATUS.FT_DEVICE_NOT_OPENED, FT_STATUS.FT_OK)
        End Function
    End Class
End Namespace
