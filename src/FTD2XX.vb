''' <summary>
''' The calls into FTDI's D2XX driver that Form1 makes, and the state it keeps between them.
''' </summary>
Module FTD2XX

    ''' <summary>
    ''' D2XX calls return a status, and zero means success; callers compare ftstatus with this.
    ''' </summary>
    Public Const FT_OK As Integer = 0
    ''' <summary>
    ''' Flag for FT_ListDevices that asks only for the number of attached devices, returned through
    ''' lngNumDevs.
    ''' </summary>
    Public Const FT_LIST_NUMBER_ONLY As Integer = &H80000000
    Private Const FT_OPEN_BY_SERIAL_NUMBER As Integer = 1

    ' The serial number of the board's FT245.
    Public My_serial As String = "DDS34"

    Public ftstatus As Integer
    ''' <summary>
    ''' FT_Open or FT_OpenEx fills this ByRef, and every later call takes it, including the FT_Write
    ''' in DDS.SetFrequency.
    ''' </summary>
    Public lngHandle As IntPtr
    Public numDevs As Integer
    Public lngBytesWritten As Integer
    Public LoggerList As String

    Public Declare Function FT_ListDevices Lib "FTD2XX.DLL" (ByRef lngNumDevs As Integer, ByVal lpszBuffer As String, ByVal dwFlags As Integer) As Integer
    Public Declare Function FT_Open Lib "FTD2XX.DLL" (ByVal intDeviceNumber As Integer, ByRef lngHandle As IntPtr) As Integer
    Private Declare Function FT_OpenEx Lib "FTD2XX.DLL" (ByVal lpszSerial As String, ByVal dwFlags As Integer, ByRef lngHandle As IntPtr) As Integer
    Public Declare Function FT_SetBitMode Lib "FTD2XX.DLL" (ByVal lngHandle As IntPtr, ByVal intMask As Byte, ByVal intEnable As Byte) As Integer
    Public Declare Function FT_SetBaudRate Lib "FTD2XX.DLL" (ByVal lngHandle As IntPtr, ByVal lngBaudRate As Integer) As Integer
    Public Declare Function FT_Write Lib "FTD2XX.DLL" (ByVal lngHandle As IntPtr, ByVal lpszBuffer As String, ByVal lngBufferSize As Integer, ByRef lngBytesWritten As Integer) As Integer
    Public Declare Function FT_Close Lib "FTD2XX.DLL" (ByVal lngHandle As IntPtr) As Integer

    Public Function Open_USB_Device_By_Serial_Number(ByVal serial As String) As Integer

        ' Opening by serial number rather than by index picks out the board's FT245 among other
        ' FTDI devices, and the handle lands in the shared lngHandle.
        Return FT_OpenEx(serial, FT_OPEN_BY_SERIAL_NUMBER, lngHandle)

    End Function

End Module
