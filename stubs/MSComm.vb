' Stand-in for the MSComm ActiveX control (AxMSCommLib.AxMSComm and the MSCommLib constants), which
' is not to be had here. Port n is the serial device COM<n> in the working folder, such as a
' pseudo-terminal link made by socat; only the members FWU1768 calls.
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Threading

Namespace MSCommLib
    ''' <summary>
    ''' Only comEvReceive is ever raised by this stub, so none of these error events reach OnComm;
    ''' MSComm, by contrast, reports framing, overrun and parity faults through CommEvent.
    ''' </summary>
    Public Enum CommEventConstants
        comEventBreak = 1001
        comEventFrame = 1004
        comEventOverrun = 1006
        comEventRxOver = 1008
        comEventRxParity = 1009
        comEventTxFull = 1010
        comEventDCB = 1011
    End Enum

    Public Enum OnCommConstants
        comEvSend = 1
        comEvReceive = 2
        comEvCTS = 3
        comEvDSR = 4
        comEvCD = 5
        comEvRing = 6
        comEvEOF = 7
    End Enum
End Namespace

Namespace AxMSCommLib
    Public Class AxMSComm
        Inherits Control
        Implements ISupportInitialize

        Private Declare Function sys_open Lib "libc" Alias "open" (ByVal path As String, ByVal flags As Integer) As Integer
        Private Declare Function sys_read Lib "libc" Alias "read" (ByVal fd As Integer, ByVal buf() As Byte, ByVal count As Long) As Long
        Private Declare Function sys_write Lib "libc" Alias "write" (ByVal fd As Integer, ByVal buf() As Byte, ByVal count As Long) As Long
        Private Declare Function sys_close Lib "libc" Alias "close" (ByVal fd As Integer) As Integer
        Private Const O_RDWR_NOCTTY_NONBLOCK As Integer = &H902
        Private Const EAGAIN As Integer = 11

        Private fd As Integer = -1
        Private reader As Thread
        Private ReadOnly inbuf As New StringBuilder
        Private posted As Boolean

        Public Event OnComm As EventHandler
        Public Property OcxState As AxHost.State
        ''' <summary>
        ''' Settings is kept but never applied to the device, so the link keeps whatever speed and
        ''' framing it already has; MSComm sets baud rate, parity, data bits and stop bits from it
        ''' when the port opens.
        ''' </summary>
        Public Property Settings As String
        Public Property CommPort As Short
        ''' <summary>How many characters Input takes at most; 0 takes all that wait.</summary>
        Public Property InputLen As Short
        ''' <summary>OnComm is raised while this many characters wait; 0 raises none.</summary>
        Public Property RThreshold As Short
        Public Property CommEvent As Short

        Public Property PortOpen As Boolean
            Get
                Return fd >= 0
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    If fd >= 0 Then Err.Raise(8005, , "Port already open")
                    fd = sys_open("COM" & CommPort, O_RDWR_NOCTTY_NONBLOCK)
                    If fd < 0 Then Err.Raise(8002, , "Invalid port number")
                    inbuf.Clear()
                    reader = New Thread(AddressOf Receive) With {.IsBackground = True}
                    reader.Start()
                ElseIf fd >= 0 Then
                    Dim f As Integer = fd
                    fd = -1
                    reader.Join()
                    sys_close(f)
                End If
            End Set
        End Property

        Public ReadOnly Property Input As String
            Get
                SyncLock inbuf
                    Dim n As Integer = inbuf.Length
                    If InputLen > 0 AndAlso InputLen < n Then n = InputLen
                    Input = inbuf.ToString(0, n)
                    inbuf.Remove(0, n)
                End SyncLock
            End Get
        End Property

        Public WriteOnly Property Output As String
            Set(ByVal value As String)
                For Each c As Char In value
                    Dim b() As Byte = {CByte(AscW(c) And &HFF)}
                    Do While sys_write(fd, b, 1) < 1 AndAlso Marshal.GetLastWin32Error() = EAGAIN
                        Thread.Sleep(1)
                    Loop
                Next
            End Set
        End Property

        ' Runs on its own thread while the port is open, and hands what arrives to the form's thread.
        Private Sub Receive()
            Dim b(255) As Byte
            Do While fd >= 0
                Dim n As Integer = CInt(sys_read(fd, b, b.Length))
                If n > 0 Then
                    SyncLock inbuf
                        For i As Integer = 0 To n - 1
                            inbuf.Append(ChrW(b(i)))
                        Next
                        If Not posted Then
                            posted = True
                            BeginInvoke(New MethodInvoker(AddressOf Notify))
                        End If
                    End SyncLock
                Else
                    Thread.Sleep(5)
                End If
            Loop
        End Sub

        ' Raises OnComm on the form's thread, once a message, while RThreshold characters wait.
        Private Sub Notify()
            SyncLock inbuf
                posted = fd >= 0 AndAlso RThreshold > 0 AndAlso inbuf.Length >= RThreshold
                If Not posted Then Return
            End SyncLock
            CommEvent = MSCommLib.OnCommConstants.comEvReceive
            RaiseEvent OnComm(Me, EventArgs.Empty)
            BeginInvoke(New MethodInvoker(AddressOf Notify))
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
