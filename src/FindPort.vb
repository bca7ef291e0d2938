''' <summary>
''' Finds the COM port number of device index 0 through FTD2XX.DLL, then probes that port through
''' MSComm1 on Fm_Bootload for a reply. NewGetPortNum runs DoALL six times. Each pass lists devices,
''' opens device 0, reads its COM port number into the shared ComPortNumber and closes the handle,
''' logging every step to LoggerList. With a nonzero port it opens MSComm1 at 115200 8N1, sends a
''' probe twice and pumps window messages until tmrFindPort is disabled, which tmrFindPort_Handler
''' does before checking the reply and filling btlswid. The function returns the port number, or 0
''' when no port was found, MSComm1 would not open or an error occurred.
''' </summary>
Module FindPort
    ' .... Types

    Public Structure LPSECURITY_ATTRIBUTES
        ''' <summary>
        ''' Passed ByRef to FT_W32_CreateFile; three Integer fields in sequential layout give it a
        ''' fixed 12-byte size.
        ''' </summary>
        Dim nLength As Integer
        Dim lpSecurityDescriptor As Integer
        Dim bInheritHandle As Integer
    End Structure

    ''' <summary>
    ''' Passed ByRef to FT_W32_ReadFile, FT_W32_WriteFile and FT_W32_GetOverlappedResult;
    ''' lpftOverlapped is its one instance here.
    ''' </summary>
    Public Structure lpOverlapped
        Dim Internal As Integer
        Dim InternalHigh As Integer
        Dim Offset As Integer
        Dim OffsetHigh As Integer
        Dim hEvent As Integer
    End Structure

    ''' <summary>
    ''' Passed ByRef to FT_W32_GetCommState and FT_W32_SetCommState; lpftDCB is its one instance
    ''' here.
    ''' </summary>
    Public Structure FTDCB
        Dim DCBlength As Integer        '  sizeof(FTDCB)
        Dim BaudRate As Integer         '  Baudrate at which running
    End Structure

    ' .... Global Constants
    Public Const FT_OK As Short = 0
    ''' <summary>
    ''' Together with FT_OK (0) these are status codes from the FT_ calls, so a call succeeded only
    ''' when it returns 0, which CLOSE_Click relies on when it treats any nonzero result as failure.
    ''' </summary>
    Public Const FT_INVALID_HANDLE As Short = 1
    Public Const FT_DEVICE_NOT_FOUND As Short = 2
    Public Const FT_DEVICE_NOT_OPENED As Short = 3
    Public Const FT_IO_ERROR As Short = 4
    Public Const FT_INSUFFICIENT_RESOURCES As Short = 5
    Public Const FT_INVALID_PARAMETER As Short = 6
    Public Const FT_INVALID_BAUD_RATE As Short = 7

    Public Const FT_DEVICE_NOT_OPENED_FOR_ERASE As Short = 8
    Public Const FT_DEVICE_NOT_OPENED_FOR_WRITE As Short = 9
    Public Const FT_FAILED_TO_WRITE_DEVICE As Short = 10
    Public Const FT_EEPROM_READ_FAILED As Short = 11
    Public Const FT_EEPROM_WRITE_FAILED As Short = 12
    Public Const FT_EEPROM_ERASE_FAILED As Short = 13
    Public Const FT_EEPROM_NOT_PRESENT As Short = 14
    Public Const FT_EEPROM_NOT_PROGRAMMED As Short = 15
    Public Const FT_INVALID_ARGS As Short = 16
    Public Const FT_OTHER_ERROR As Short = 17

    ''' <summary>
    ''' Word length, stop-bit and parity values for FT_SetDataCharacteristics, which takes each as a
    ''' Byte.
    ''' </summary>
    Public Const FT_BITS_8 As Short = 8
    Public Const FT_BITS_7 As Short = 7
    Public Const FT_STOP_BITS_1 As Short = 0
    Public Const FT_STOP_BITS_1_5 As Short = 1
    Public Const FT_STOP_BITS_2 As Short = 2

    Public Const FT_PARITY_NONE As Short = 0
    Public Const FT_PARITY_ODD As Short = 1
    Public Const FT_PARITY_EVEN As Short = 2
    Public Const FT_PARITY_MARK As Short = 3
    Public Const FT_PARITY_SPACE As Short = 4

    ''' <summary>
    ''' Flow-control modes for FT_SetFlowControl; each value other than FT_FLOW_NONE is a distinct
    ''' bit.
    ''' </summary>
    Public Const FT_FLOW_NONE As Integer = &H0
    Public Const FT_FLOW_RTS_CTS As Integer = &H100
    Public Const FT_FLOW_DTR_DSR As Integer = &H200
    Public Const FT_FLOW_XON_XOFF As Integer = &H400

    ''' <summary>
    ''' Purge masks for FT_Purge; being separate bits, OR-ing them gives 3 to purge both directions
    ''' in one call.
    ''' </summary>
    Public Const FT_PURGE_RX As Short = 1
    Public Const FT_PURGE_TX As Short = 2

    ''' <summary>
    ''' Bits of the value FT_GetModemStatus writes back; test one with And, e.g. status And
    ''' FT_MODEM_STATUS_CTS is nonzero when that bit is set.
    ''' </summary>
    Public Const FT_MODEM_STATUS_CTS As Integer = &H10
    Public Const FT_MODEM_STATUS_DSR As Integer = &H20
    Public Const FT_MODEM_STATUS_RI As Integer = &H40
    Public Const FT_MODEM_STATUS_DCD As Integer = &H80
    Public Const FT_EVENT_RXCHAR As Integer = 1
    Public Const FT_EVENT_MODEM_STATUS As Short = 2
    ' .... Local Constants
    Private Const WAIT_ABANDONED As Integer = &H80
    ''' <summary>
    ''' &amp;HFFFFFFFF stored in an Integer is -1.
    ''' </summary>
    Private Const WAIT_FAILED As Integer = &HFFFFFFFF
    Private Const WAIT_OBJECT_0 As Integer = &H0
    Private Const WAIT_TIMEOUT As Integer = &H102

    ''' <summary>
    ''' dwFlags for FT_ListDevices: ListDevices_Click pairs FT_LIST_BY_NUMBER_ONLY with
    ''' FT_GetNumDevices for a count, and ORs FT_LIST_BY_INDEX with an FT_OPEN_BY_ value to ask for
    ''' the description or serial number of one index.
    ''' </summary>
    Public Const FT_LIST_BY_NUMBER_ONLY As Integer = &H80000000
    Public Const FT_LIST_BY_INDEX As Integer = &H40000000
    Public Const FT_LIST_ALL As Integer = &H20000000

    Public Const FT_OPEN_BY_SERIAL_NUMBER As Short = 1
    Public Const FT_OPEN_BY_DESCRIPTION As Short = 2

    Private Const INFINITE As Integer = &H3E8
    ' .... Global Variables
    Dim strDescription As Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString = New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(256)
    Dim strSerialNumber As Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString = New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(256)
    Public hThread As Integer
    Public hThreadID As Integer
    Public hEvent As Integer
    Public EventMask As Integer
    ''' <summary>
    ''' Handle of device 0 set by OPEN_Click and read by COM_Click and CLOSE_Click, all within one
    ''' DoALL pass.
    ''' </summary>
    Public lngHandle As Integer
    Private ftstatus As Integer
    Private ftstatus1 As Integer
    Private ftstatus2 As Integer
    Private ftstatus3 As Integer
    Private ftstatus4 As Integer
    Private ftstatus5 As Integer
    Private lngnumDevs As Integer
    Private lngBytesRead As Integer
    Private lngTotalBytesRead As Integer
    Private strLoggerBuffer As String
    Private buf As Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString = New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(256)
    Private buf1 As Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString = New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(256)
    Private strReadBuffer As Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString = New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(256)
    Private flFailed As Boolean
    Private flTimedout As Boolean
    Private flFatalError As Boolean
    Private lpSecurityAttributes As LPSECURITY_ATTRIBUTES
    Private lpftOverlapped As lpOverlapped
    Private lpftDCB As FTDCB
    ''' <summary>
    ''' Identifier built by tmrFindPort_Handler from a matching reply; NewGetPortNum clears it
    ''' first, so if it is still empty after a search, no matching reply was seen.
    ''' </summary>
    Public btlswid As String
    ' .... API Declarations, FTD2xx.DLL

    Private ret As Integer
    Public Declare Function FT_ListDevices Lib "FTD2XX.DLL" Alias "FT_ListDevices" (ByVal arg1 As Integer, ByVal arg2 As String, ByVal dwFlags As Integer) As Integer  'List devices connected to a system
    ''' <summary>
    ''' Same DLL entry as FT_ListDevices, but the first argument is ByRef so that with
    ''' FT_LIST_BY_NUMBER_ONLY the count is written back into the caller's variable; FT_ListDevices
    ''' passes that argument ByVal as a device index.
    ''' </summary>
    Public Declare Function FT_GetNumDevices Lib "FTD2XX.DLL" Alias "FT_ListDevices" (ByRef arg1 As Integer, ByVal arg2 As String, ByVal dwFlags As Integer) As Integer
    Private mask As Byte
    Private mode As Byte
    Public Declare Function FT_GetComPortNumber Lib "FTD2XX.DLL" Alias "FT_GetComPortNumber" (ByVal lngHandle As Integer, ByRef lpdwCOMPortNumber As Integer) As Integer                                             'Get comport the device is using (Windows 2000/XP)
    ''' <summary>
    ''' Shared result of the search: zeroed at the start of NewGetPortNum, written through
    ''' FT_GetComPortNumber in COM_Click, then used as the MSComm1 port number.
    ''' </summary>
    Private ComPortNumber As Integer
    Public Declare Function FT_Open Lib "FTD2XX.DLL" Alias "FT_Open" (ByVal intDeviceNumber As Short, ByRef lngHandle As Integer) As Integer                                                                            ' Open a device
    Public Declare Function FT_OpenEx Lib "FTD2XX.DLL" Alias "FT_OpenEx" (ByVal arg1 As String, ByVal arg2 As Integer, ByRef lngHandle As Integer) As Integer                                                        ' Open a device by serial number or description
    Public Declare Function FT_Close Lib "FTD2XX.DLL" Alias "FT_Close" (ByVal lngHandle As Integer) As Integer                                                                                                        ' Close the device
    Public Declare Function FT_Read Lib "FTD2XX.DLL" Alias "FT_Read" (ByVal lngHandle As Integer, ByVal lpszBuffer As String, ByVal lngBufferSize As Integer, ByRef lngBytesReturned As Integer) As Integer         ' Read from a device
    Public Declare Function FT_Write Lib "FTD2XX.DLL" Alias "FT_Write" (ByVal lngHandle As Integer, ByVal lpszBuffer As String, ByVal lngBufferSize As Integer, ByRef lngBytesWritten As Integer) As Integer      ' Write to a device
    Public Declare Function FT_SetBaudRate Lib "FTD2XX.DLL" Alias "FT_SetBaudRate" (ByVal lngHandle As Integer, ByVal lngBaudRate As Integer) As Integer                                                            ' Set the baud rate
    Public Declare Function FT_SetDataCharacteristics Lib "FTD2XX.DLL" Alias "FT_SetDataCharacteristics" (ByVal lngHandle As Integer, ByVal byWordLength As Byte, ByVal byStopBits As Byte, ByVal byParity As Byte) As Integer
    Public Declare Function FT_SetFlowControl Lib "FTD2XX.DLL" Alias "FT_SetFlowControl" (ByVal lngHandle As Integer, ByVal intFlowControl As Short, ByVal byXonChar As Byte, ByVal byXoffChar As Byte) As Integer
    Public Declare Function FT_SetDtr Lib "FTD2XX.DLL" Alias "FT_SetDtr" (ByVal lngHandle As Integer) As Integer                                                                                                       ' Set the DT line
    Public Declare Function FT_ClrDtr Lib "FTD2XX.DLL" Alias "FT_ClrDtr" (ByVal lngHandle As Integer) As Integer                                                                                                       ' Clear the DT line
    Public Declare Function FT_SetRts Lib "FTD2XX.DLL" Alias "FT_SetRts" (ByVal lngHandle As Integer) As Integer
    Public Declare Function FT_ClrRts Lib "FTD2XX.DLL" Alias "FT_ClrRts" (ByVal lngHandle As Integer) As Integer
    Public Declare Function FT_GetModemStatus Lib "FTD2XX.DLL" Alias "FT_GetModemStatus" (ByVal lngHandle As Integer, ByRef lngModemStatus As Integer) As Integer                                                     ' Get the modem status
    Public Declare Function FT_SetChars Lib "FTD2XX.DLL" Alias "FT_SetChars" (ByVal lngHandle As Integer, ByVal byEventChar As Byte, ByVal byEventCharEnabled As Byte, ByVal byErrorChar As Byte, ByVal byErrorCharEnabled As Byte) As Integer
    Public Declare Function FT_Purge Lib "FTD2XX.DLL" Alias "FT_Purge" (ByVal lngHandle As Integer, ByVal lngMask As Integer) As Integer                                                                           ' Purge the buffers
    Public Declare Function FT_SetTimeouts Lib "FTD2XX.DLL" Alias "FT_SetTimeouts" (ByVal lngHandle As Integer, ByVal lngReadTimeout As Integer, ByVal lngWriteTimeout As Integer) As Integer                        ' Set device timeouts

    Public Declare Function FT_GetQueueStatus Lib "FTD2XX.DLL" Alias "FT_GetQueueStatus" (ByVal lngHandle As Integer, ByRef lngRxBytes As Integer) As Integer                                                          ' Check the queue status
    Public Declare Function FT_SetBreakOn Lib "FTD2XX.DLL" Alias "FT_SetBreakOn" (ByVal lngHandle As Integer) As Integer
    Public Declare Function FT_SetBreakOff Lib "FTD2XX.DLL" Alias "FT_SetBreakOff" (ByVal lngHandle As Integer) As Integer
    Public Declare Function FT_GetStatus Lib "FTD2XX.DLL" Alias "FT_GetStatus" (ByVal lngHandle As Integer, ByRef lngRxBytes As Integer, ByRef lngTxBytes As Integer, ByRef lngEventsDWord As Integer) As Integer     ' Get device status
    Public Declare Function FT_SetEventNotification Lib "FTD2XX.DLL" Alias "FT_SetEventNotification" (ByVal lngHandle As Integer, ByVal dwEventMask As Integer, ByVal pVoid As Integer) As Integer                   ' Set up event to hEvent
    Public Declare Function FT_ResetDevice Lib "FTD2XX.DLL" Alias "FT_ResetDevice" (ByVal lngHandle As Integer) As Integer                                                                                             ' Reset the device
    Public Declare Function FT_GetBitMode Lib "FTD2XX.DLL" Alias "FT_GetBitMode" (ByVal lngHandle As Integer, ByRef intData As Integer) As Integer                                                                   ' Get the device I/O pin state
    Public Declare Function FT_SetBitMode Lib "FTD2XX.DLL" Alias "FT_SetBitMode" (ByVal lngHandle As Integer, ByVal intMask As Byte, ByVal intMode As Byte) As Integer

    Public Declare Function FT_W32_CreateFile Lib "FTD2XX.DLL" Alias "FT_W32_CreateFile" (ByVal lpszName As String, ByVal dwAccess As Integer, ByVal dwShareMode As Integer, ByRef lpSecurityAttributes As LPSECURITY_ATTRIBUTES, ByVal dwCreate As Integer, ByVal dwAttrsAndFlags As Integer, ByVal hTemplate As Integer) As Integer
    Public Declare Function FT_W32_CloseHandle Lib "FTD2XX.DLL" Alias "FT_W32_CloseHandle" (ByVal ftHandle As Integer) As Integer
    Public Declare Function FT_W32_ReadFile Lib "FTD2XX.DLL" Alias "FT_W32_ReadFile" (ByVal lngHandle As Integer, ByVal lpszBuffer As String, ByVal lngBufferSize As Integer, ByRef lngBytesReturned As Integer, ByRef lpftOverlapped As lpOverlapped) As Integer
    Public Declare Function FT_W32_WriteFile Lib "FTD2XX.DLL" Alias "FT_W32_WriteFile" (ByVal lngHandle As Integer, ByVal lpszBuffer As String, ByVal lngBufferSize As Integer, ByRef lngBytesWritten As Integer, ByRef lpftOverlapped As lpOverlapped) As Integer
    Public Declare Function FT_W32_GetOverlappedResult Lib "FTD2XX.DLL" Alias "FT_W32_GetOverlappedResult" (ByVal lngHandle As Integer, ByRef lpftOverlapped As lpOverlapped, ByRef lpdwBytesTransferred As Integer, ByVal bWait As Boolean) As Integer
    Public Declare Function FT_W32_GetCommState Lib "FTD2XX.DLL" Alias "FT_W32_GetCommState" (ByVal lngHandle As Object, ByRef lpftDCB As FTDCB) As Integer
    Public Declare Function FT_W32_SetCommState Lib "FTD2XX.DLL" Alias "FT_W32_SetCommState" (ByVal lngHandle As Object, ByRef lpftDCB As FTDCB) As Integer
    ' .... API Declarations, Win32

    Public Declare Sub Sleep Lib "kernel32" Alias "Sleep" (ByVal dwMilliseconds As Integer)
    Public Declare Function CreateEvent Lib "kernel32" Alias "CreateEventA" (ByVal lpEventAttributes As Integer, ByVal bManualReset As Integer, ByVal bInitialState As Integer, ByVal lpName As String) As Integer
    Public Declare Function WaitForSingleObject Lib "kernel32" Alias "WaitForSingleObject" (ByVal hHandle As Integer, ByVal dwMilliseconds As Integer) As Integer
    Public Declare Function SetEvent Lib "kernel32" Alias "SetEvent" (ByVal hHandle As Integer) As Integer
    Public Declare Function CreateThread Lib "kernel32" Alias "CreateThread" (ByRef lpThreadAttributes As Long, ByVal dwStackSize As Integer, ByVal lpStartAddress As Integer, ByRef lpParameter As Long, ByVal dwCreationFlags As Integer, ByRef lpThreadID As Integer) As Integer
    Public Declare Function TerminateThread Lib "kernel32" Alias "TerminateThread" (ByVal hThread As Integer, ByVal dwExitCode As Integer) As Integer
    Public Declare Function CloseHandle Lib "kernel32" Alias "CloseHandle" (ByVal hObject As Integer) As Integer
    Private Declare Function agGetAddressForObject Lib "apigid32.dll" Alias "agGetAddressForObject" (ByRef obj As Object) As Integer

    ''' <summary>
    ''' Returns the COM port of device index 0 when it was found and MSComm1 opened on it, else 0.
    ''' On success MSComm1 is left open, and btlswid shows whether the probe was answered; the
    ''' return value does not depend on it.
    ''' </summary>
    Public Function NewGetPortNum() As Short
        ' The version string and the port number are cleared so a value from an earlier search is
        ' not reported for this one.
        btlswid = ""
        ComPortNumber = 0
        With Fm_Bootload
            ' Any run-time error from here on jumps to NotFound, which closes MSComm1 and
            ' returns 0.
            On Error GoTo NotFound
            ' Clearing the log leaves only this search's DoALL output in it.
            Fm_Bootload.LoggerList.Items.Clear()
            'Find com port num with some VB5 code and the FTD2xxDLL
            Call DoALL()
            Call Sleep(50)
            Call DoALL()
            Call Sleep(50)
            Call DoALL()
            Call Sleep(50)
            Call DoALL()
            Call Sleep(50)
            Call DoALL()
            Sleep(50)
            Call DoALL()
            ' ComPortNumber holds what a COM_Click of this search last wrote, or 0 when none did.
            ' Zero means no port was found: NotFound closes a port still open from an earlier
            ' search, and the function returns 0.
            If ComPortNumber = 0 Then GoTo NotFound

            'Start looking for bootcipper bootloader
            .MSComm1.Settings = "115200,N,8,1"
            .MSComm1.CommPort = CShort(ComPortNumber)
            .MSComm1.PortOpen = True
            If Err.Number = 8005 Then
                .MSComm1.PortOpen = False
            End If
            ' If the port is not open here, control falls out of the With block into NotFound and
            ' 0 is returned.
            If .MSComm1.PortOpen = True Then
                ' The probe is sent twice, 100 ms apart, and the timer is started only after the
                ' second send.
                Call SendCommand("X11Y")
                Sleep(100)
                Call SendCommand("X11Y")
                Sleep(100)
                ' The loop ends only once something sets tmrFindPort.Enabled to False;
                ' tmrFindPort_Handler does so as its first step, whether or not the reply passes
                ' its checks. DoEvents keeps the form processing messages meanwhile, so other
                ' Fm_Bootload handlers can also run inside this loop.
                .tmrFindPort.Enabled = True
                While (.tmrFindPort.Enabled)
                    Application.DoEvents()
                End While
                ' MSComm1 stays open on the found port, and its number is returned even when
                ' btlswid stayed empty.
                NewGetPortNum = CShort(ComPortNumber)
                Exit Function
            End If
        End With
' Reached from the error handler, from a zero port number, or when MSComm1 did not open.
NotFound:
        If Fm_Bootload.MSComm1.PortOpen Then
            Fm_Bootload.MSComm1.PortOpen = False
        End If
        NewGetPortNum = 0

    End Function


    ''' <summary>
    ''' Reads whatever MSComm1 has buffered and sets btlswid if it matches the expected reply.
    ''' Disabling the timer first lets a single call end NewGetPortNum's wait loop and stops further
    ''' ticks.
    ''' </summary>
    Public Sub tmrFindPort_Handler()
        Dim rd As String
        Dim irdlen As Boolean
        Dim ll() As Byte

        Fm_Bootload.tmrFindPort.Enabled = False
        rd = Fm_Bootload.MSComm1.Input
        ' Only replies of 8 to 10 characters go on; a 7-character reply or an empty Input returns
        ' with btlswid unchanged.
        irdlen = Len(rd) = 0
        irdlen = irdlen Or Len(rd) < 8
        irdlen = irdlen Or Len(rd) > 10 '10 is not used and 9 is? 9/18/06
        If irdlen Then Exit Sub
        ' ISO-8859-1 gives one byte per character, each character's own code, so ll(n) is character
        ' n of rd. An 8-character reply gives 8 bytes, so every index used below is in range.
        ll = System.Text.Encoding.GetEncoding("ISO-8859-1").GetBytes(rd)
        ' irdlen is reused as the match flag: bytes 0 and 1 must be &HF and byte 7 must be 4,
        ' while bytes 2 and 6 and any ninth or tenth byte are not checked.
        irdlen = (ll(0) = &HF) And (ll(1) = &HF) And (ll(7) = 4)
        If irdlen Then
            ' Adding 48 turns values 0 to 9 into the characters '0' to '9', so bytes 3, 4 and 5 of
            ' 1, 0 and 2 give "102"; a byte of 10 would give ':'.
            btlswid = Chr(ll(3) + 48) & Chr(ll(4) + 48) & Chr(ll(5) + 48)
        End If
    End Sub
    ''' <summary>
    ''' FT_OK is 0, so any nonzero result from FT_Close is logged as a failure.
    ''' </summary>
    Private Sub CLOSE_Click()
        If FT_Close(lngHandle) Then
            Fm_Bootload.LoggerList.Items.Add("Close Failed")
        Else
            Fm_Bootload.LoggerList.Items.Add("Closed OK")
        End If
    End Sub

    ''' <summary>
    ''' Writes the COM port of the open handle straight into ComPortNumber, the value NewGetPortNum
    ''' later uses; it needs lngHandle from OPEN_Click in the same DoALL pass.
    ''' </summary>
    Private Sub COM_Click()
        ftstatus = FT_GetComPortNumber(lngHandle, ComPortNumber)
        If ftstatus <> FT_OK Then
            Fm_Bootload.LoggerList.Items.Add("FT_GetComPortNumber failed status = " & CStr(ftstatus))
        Else
            Fm_Bootload.LoggerList.Items.Add("Com=" & CStr(ComPortNumber))
        End If

    End Sub

    ''' <summary>
    ''' The order matters: the device is opened before COM_Click reads its port and closed after it.
    ''' No step checks whether the one before succeeded, so a failed open still leads to COM_Click
    ''' and CLOSE_Click with whatever lngHandle last held.
    ''' </summary>
    Public Sub DoALL()
        Call ListDevices_Click()
        Call OPEN_Click()
        Call COM_Click()
        Call CLOSE_Click()
    End Sub


    ''' <summary>
    ''' Logs the device count and the description and serial number of index 0. It queries index 0
    ''' even when the count is 0; those queries then fail and it exits after logging. Its results
    ''' only feed the log, and nothing later in DoALL reads them.
    ''' </summary>
    Private Sub ListDevices_Click()
        Dim ss As String = ""
        ftstatus = FT_GetNumDevices(lngnumDevs, ss, FT_LIST_BY_NUMBER_ONLY)
        If ftstatus <> FT_OK Then
            Fm_Bootload.LoggerList.Items.Add("FT_ListDevices failed status = " & CStr(ftstatus))
            ' Exiting here skips only the rest of this routine; DoALL still goes on to OPEN_Click.
            Exit Sub
        Else
            Fm_Bootload.LoggerList.Items.Add("Number of devices=" & CStr(lngnumDevs))
            ftstatus = FT_ListDevices(0, strDescription.Value, FT_LIST_BY_INDEX Or FT_OPEN_BY_DESCRIPTION)
            If ftstatus <> FT_OK Then Fm_Bootload.LoggerList.Items.Add("ListDevices failed") : Exit Sub
            Fm_Bootload.LoggerList.Items.Add("Device Description " & strDescription.Value)
            ftstatus = FT_ListDevices(0, strSerialNumber.Value, FT_LIST_BY_INDEX Or FT_OPEN_BY_SERIAL_NUMBER)
            If ftstatus <> FT_OK Then Fm_Bootload.LoggerList.Items.Add("ListDevices failed") : Exit Sub
            Fm_Bootload.LoggerList.Items.Add("Serial Number " & strSerialNumber.Value)
        End If
    End Sub
    Private Sub OPEN_Click()
        ' Opens device index 0, the same index ListDevices_Click describes, and puts the handle in
        ' the module-level lngHandle shared with COM_Click and CLOSE_Click.
        ftstatus = FT_Open(0, lngHandle)
        If ftstatus <> FT_OK Then
            Fm_Bootload.LoggerList.Items.Add("Open Failed status=" & CStr(ftstatus))
        Else
            Fm_Bootload.LoggerList.Items.Add("Open OK")
        End If

    End Sub

End Module
