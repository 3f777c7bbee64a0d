' Stand-in for the rig's WITS instrument at the other end of the serial line, a device this
' machine lacks. It puts the serial port into raw mode and the UART's internal loopback, so what
' it writes into the port comes back to the program reading it, and sends one WITS level-0 record
' a line of the table it is given (depth, ROP, gas), once, then holds the line open until stopped:
'   mono WitsStandIn.exe /dev/ttyS0 table.txt [milliseconds between records]
Imports System.Runtime.InteropServices

Module WitsStandIn
    Private Const O_RDWR As Integer = 2
    Private Const O_NOCTTY As Integer = &H100
    Private Const TIOCMBIS As UInteger = &H5416
    Private Const TIOCM_LOOP As Integer = &H8000
    Private Const TCFLSH As UInteger = &H540B
    Private Const TCIOFLUSH As Integer = 2
    Private Const TCSANOW As Integer = 0

    <DllImport("libc", SetLastError:=True)>
    Private Function open(ByVal Path As String, ByVal Flags As Integer) As Integer
    End Function

    <DllImport("libc", SetLastError:=True)>
    Private Function ioctl(ByVal Fd As Integer, ByVal Request As UInteger, ByRef Bits As Integer) As Integer
    End Function

    <DllImport("libc", EntryPoint:="ioctl", SetLastError:=True)>
    Private Function ioctlValue(ByVal Fd As Integer, ByVal Request As UInteger, ByVal Value As Integer) As Integer
    End Function

    <DllImport("libc", SetLastError:=True)>
    Private Function tcgetattr(ByVal Fd As Integer, <[In], Out> ByVal Termios() As Byte) As Integer
    End Function

    <DllImport("libc")>
    Private Sub cfmakeraw(<[In], Out> ByVal Termios() As Byte)
    End Sub

    <DllImport("libc", SetLastError:=True)>
    Private Function tcsetattr(ByVal Fd As Integer, ByVal Actions As Integer, ByVal Termios() As Byte) As Integer
    End Function

    <DllImport("libc", SetLastError:=True)>
    Private Function write(ByVal Fd As Integer, ByVal Buffer() As Byte, ByVal Count As IntPtr) As IntPtr
    End Function

    ''' <summary>
    ''' One record: bit and hole depth, ROP, gas and its lagged depth, one item a line, each
    ''' item's code followed by its value, between the &amp;&amp; and !! lines.
    ''' </summary>
    Function Record(ByVal Depth As String, ByVal Rop As String, ByVal Gas As String) As String
        Return "&&" & vbCrLf & "0108" & Depth & vbCrLf & "0110" & Depth & vbCrLf & "0113" & Rop & vbCrLf &
               "0140" & Gas & vbCrLf & "0139" & Depth & vbCrLf & "!!" & vbCrLf
    End Function

    Function Main(ByVal Args() As String) As Integer
        Dim Fd As Integer = open(Args(0), O_RDWR Or O_NOCTTY)
        If Fd < 0 Then
            Console.Error.WriteLine("cannot open " & Args(0) & ": error " & Marshal.GetLastWin32Error)
            Return 1
        End If
        ' A device sends exactly its bytes: the port goes into raw mode (no echo, no CR/LF
        ' translation) before anything is written, whatever mode the machine left it in. The
        ' termios structure is handed to libc as an opaque buffer, larger than any libc's.
        Dim Termios(255) As Byte
        tcgetattr(Fd, Termios)
        cfmakeraw(Termios)
        tcsetattr(Fd, TCSANOW, Termios)
        ' What an earlier run left in the port is dropped, as a device that starts anew sends none.
        ioctlValue(Fd, TCFLSH, TCIOFLUSH)
        Dim Pause As Integer = If(Args.Length > 2, CInt(Args(2)), 200)
        Dim Lines() As String = IO.File.ReadAllLines(Args(1))
        For Each Line As String In Lines
            Dim Fields() As String = Line.Split(New Char() {" "c, ","c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
            If Fields.Length < 3 Then Continue For
            ' The program's port settings may reset the modem lines, so loopback is set each time.
            ioctl(Fd, TIOCMBIS, TIOCM_LOOP)
            Dim Bytes() As Byte = Text.Encoding.ASCII.GetBytes(Record(Fields(0), Fields(1), Fields(2)))
            write(Fd, Bytes, New IntPtr(Bytes.Length))
            Threading.Thread.Sleep(Pause)
        Next
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
        Return 0
    End Function
End Module
