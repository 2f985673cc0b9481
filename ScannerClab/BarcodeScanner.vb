Imports System.IO.Ports
Imports System.Windows.Forms

''' <summary>
''' Base of the barcode scanner controls: holds the serial connection to the scanner's cradle and
''' exchanges lines with it, each ended by a carriage return. The port is a number n for the port
''' COMn; where the environment variable SCANNER_PORT_COMn is set, it names the device that stands
''' for COMn (on this machine a pty, see stubs/ClabCradle).
''' </summary>
Public Class BarcodeScanner
    Inherits UserControl

    Protected comPort As String = "-1"
    Protected baudRate As Integer = 9600
    Protected comParameter As ScannerInterface.SerialParameters = Nothing
    Protected debugging As Boolean = False
    Protected port As SerialPort = Nothing

    ''' <summary>
    ''' Unset serial settings (-1, StopBits None) keep the port's defaults; without a timeout of its
    ''' own a reply is awaited 3 seconds.
    ''' </summary>
    Protected Function OpenPort() As Boolean
        Dim name As String = "COM" & comPort
        Dim mapped As String = Environment.GetEnvironmentVariable("SCANNER_PORT_" & name)
        If Not String.IsNullOrEmpty(mapped) Then name = mapped
        ClosePort()
        port = New SerialPort(name, baudRate)
        port.ReadTimeout = 3000
        If comParameter IsNot Nothing Then
            If comParameter.spDataBits > 0 Then port.DataBits = comParameter.spDataBits
            If comParameter.spReadBufferSize > 0 Then port.ReadBufferSize = comParameter.spReadBufferSize
            If comParameter.spReadTimeout > 0 Then port.ReadTimeout = comParameter.spReadTimeout
            If comParameter.spStopBitsKind <> ScannerInterface.SerialParameters.spStopBits.None Then port.StopBits = CType(comParameter.spStopBitsKind, StopBits)
            port.Parity = CType(comParameter.spParityBit, Parity)
            port.Handshake = CType(comParameter.spHandshakeProtocol, Handshake)
            port.DiscardNull = comParameter.spDiscardNull
            port.DtrEnable = comParameter.spDTREnable
            port.RtsEnable = comParameter.spRTSEnable
        End If
        port.Open()
        Return True
    End Function

    Protected Function ClosePort() As Boolean
        If port IsNot Nothing Then
            If port.IsOpen Then port.Close()
            port = Nothing
        End If
        Return True
    End Function

    ''' <summary>
    ''' Anything still waiting from the cradle is dropped first, so the next line read is the reply.
    ''' </summary>
    Protected Sub SendCommand(ByVal command As String)
        If port Is Nothing OrElse Not port.IsOpen Then Throw New ScannerInterface.ScannerException("Die Verbindung zum Scanner ist nicht geöffnet.")
        port.DiscardInBuffer()
        port.Write(command & vbCr)
    End Sub

    ''' <summary>
    ''' The next line from the cradle, without its carriage return.
    ''' </summary>
    Protected Function ReadLine() As String
        Try
            Return port.ReadTo(vbCr)
        Catch ex As TimeoutException
            Throw New ScannerInterface.ScannerException("Der Scanner antwortet nicht.", ex)
        End Try
    End Function

End Class
