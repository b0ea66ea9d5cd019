' RadioStub: a stand-in for the radio hardware, which these machines lack.
' It serves a pseudo-terminal linked as "COMn" in a folder, echoes every byte twice and answers
' the program's commands (see ../shared/RADIO.md and src/Comm.vb) from a real memory image
' (Memory) and a firmware flash array (Flash). Nothing is canned.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Threading

Public Class Radio

    Public Memory(511) As Byte      ' the radio's EEPROM image: *08 returns it, *02 writes change it
    Public Flash(65535) As Byte     ' the firmware flash: 0x89 frames write it, J/0x1A read it
    Public Heard As New List(Of Byte)   ' every byte received, in order
    Public Off As Boolean           ' switched off: hears nothing, answers nothing
    Public Locked As Boolean        ' write-protected memory: *02 writes do not stick
    Public OffAfter As String = ""  ' switches Off once it has heard these bytes (as chars) in a row

    Private ReadOnly typeCode As Byte, modelCode As Byte, firmware As String

    ' Parser state, all changed only inside Feed/Handle (under SyncLock Me).
    ' Normal mode: Idle, Code1/Code2 (after '*'), Addr/Data (in *02).
    ' Firmware loading mode: FwIdle, FwWrite (0x89 frame), FwReadHi/FwReadLo (J), FwEnd (I 0 5 0).
    Private Enum St
        Idle
        Code1
        Code2
        Addr
        Data
        FwIdle
        FwWrite
        FwReadHi
        FwReadLo
        FwEnd
    End Enum
    Private state As St = St.Idle
    Private code As String = ""
    Private addr As Integer, count As Integer, nibble As Integer = -1
    Private fwAddr As Integer, fwHi As Integer, readPtr As Integer = -1

    ' Pseudo-terminal and serving thread.
    Private master As Integer = -1, slave As Integer = -1
    Private linkPath As String, worker As Thread, running As Boolean
    Private ReadOnly trace As Boolean = Environment.GetEnvironmentVariable("RADIOSTUB_TRACE") = "1"
    Private _slavePath As String

    Public Sub New(ByVal typeCode As Byte, ByVal modelCode As Byte, ByVal firmware As String)
        Me.typeCode = typeCode
        Me.modelCode = modelCode
        Me.firmware = firmware
    End Sub

    ''' <summary>The /dev/pts path the COMn link points at (after Start).</summary>
    Public ReadOnly Property SlavePath As String
        Get
            Return _slavePath
        End Get
    End Property

    ''' <summary>Copies Buf (512 bytes at offset 48) out of a File>Save .rdf file into Memory.</summary>
    Public Sub LoadRdf(ByVal path As String)
        Dim f() As Byte = File.ReadAllBytes(path)
        If f.Length < 48 + 512 Then Throw New InvalidDataException(path & " is too short for an .rdf file")
        SyncLock Me
            Array.Copy(f, 48, Memory, 0, 512)
        End SyncLock
    End Sub

    ''' <summary>Radio type number as Read_Model decodes the type code (B0 -> 30, 0B -> 11).</summary>
    Private Function RadioType() As Integer
        If typeCode < 128 Then Return typeCode
        Dim s As String = Hex(typeCode And &H7F)
        Dim n As Integer
        If Integer.TryParse(s, n) Then Return n
        Return -1
    End Function

    Private Shared Function HexVal(ByVal b As Byte) As Integer
        Return "0123456789ABCDEF".IndexOf(Char.ToUpperInvariant(ChrW(b)))
    End Function

    ''' <summary>One byte in: returns what the radio writes back (two echoes, then any reply).</summary>
    Public Function Feed(ByVal b As Byte) As Byte()
        SyncLock Me
            If Off Then Return New Byte() {}
            Heard.Add(b)
            If OffAfter <> "" AndAlso New String(Heard.Skip(Heard.Count - OffAfter.Length).Select(Function(x) ChrW(x)).ToArray()) = OffAfter Then Off = True
            Dim reply() As Byte = Handle(b)
            Dim out(reply.Length + 1) As Byte
            out(0) = b : out(1) = b
            reply.CopyTo(out, 2)
            Return out
        End SyncLock
    End Function

    ' The command parser: returns the reply payload that follows the echoes of b.
    Private Function Handle(ByVal b As Byte) As Byte()
        Dim none(-1) As Byte
        Select Case state
            Case St.Idle
                If b = AscW("*"c) Then state = St.Code1
            Case St.Code1
                If b = AscW("*"c) Then Return none
                code = ChrW(b) : state = St.Code2
            Case St.Code2
                If b = AscW("*"c) Then state = St.Code1 : Return none
                code &= ChrW(b) : state = St.Idle
                Select Case code
                    Case "06" : Return Encoding.ASCII.GetBytes(firmware & vbCr)
                    Case "07" : Return Encoding.ASCII.GetBytes(Hex(typeCode).PadLeft(2, "0"c) & Hex(modelCode).PadLeft(2, "0"c) & vbCr)
                    Case "08" : Return Dump()
                    Case "02" : state = St.Addr : addr = 0 : count = 0
                    Case "04" : state = St.FwIdle : readPtr = -1
                End Select
            Case St.Addr, St.Data
                Dim v As Integer = HexVal(b)
                If b = AscW("*"c) Then
                    state = St.Code1
                ElseIf b = 13 Then
                    state = St.Idle
                ElseIf v < 0 Then
                    ' LF and other non-hex characters are ignored
                ElseIf state = St.Addr Then
                    addr = addr * 16 + v : count += 1
                    If count = 4 Then addr = addr Mod 512 : nibble = -1 : state = St.Data
                ElseIf nibble < 0 Then
                    nibble = v
                Else
                    If Not Locked Then Memory(addr) = CByte(nibble * 16 + v)
                    addr = (addr + 1) Mod 512 : nibble = -1
                End If
            Case St.FwIdle
                If b = &H89 Then
                    state = St.FwWrite : count = 0
                ElseIf b = AscW("J"c) Then
                    state = St.FwReadHi
                ElseIf b = AscW("I"c) Then
                    state = St.FwEnd : count = 1
                ElseIf b = &H1A AndAlso readPtr >= 0 Then
                    Dim r() As Byte = {Flash(readPtr), Flash((readPtr + 1) And &HFFFF)}
                    readPtr = (readPtr + 2) And &HFFFF
                    Return r
                End If
            Case St.FwWrite                      ' hi, lo, then 8 data bytes: count, never interpret
                If count = 0 Then
                    fwAddr = b * 256
                ElseIf count = 1 Then
                    fwAddr += b
                Else
                    Flash((fwAddr + count - 2) And &HFFFF) = b
                End If
                count += 1
                If count = 10 Then state = St.FwIdle
            Case St.FwReadHi
                fwHi = b : state = St.FwReadLo
            Case St.FwReadLo
                Dim a As Integer = fwHi * 256 + b
                readPtr = (a + 1) And &HFFFF
                state = St.FwIdle
                Return New Byte() {Flash(a)}
            Case St.FwEnd                        ' "I", 0, "5", 0 ends loading
                Dim expect() As Byte = {AscW("I"c), 0, AscW("5"c), 0}
                If b <> expect(count) Then state = St.FwIdle : Return Handle(b)
                count += 1
                If count = 4 Then state = St.Idle
        End Select
        Return none
    End Function

    ' *08: 256 data bytes, checksum, 3 fillers for the small types; else 512 data bytes, checksum.
    Private Function Dump() As Byte()
        Dim t As Integer = RadioType()
        Dim n As Integer = If(t = 7 OrElse t = 11 OrElse t = 21 OrElse t = 22, 256, 512)
        Dim out(If(n = 256, 259, 512)) As Byte
        Dim sum As Integer = 0
        For i As Integer = 0 To n - 1
            out(i) = Memory(i) : sum += Memory(i)
        Next
        out(n) = CByte(sum Mod 256)
        Return out
    End Function

    ' ---------------- pseudo-terminal (libc) ----------------

    <StructLayout(LayoutKind.Sequential)>
    Private Structure PollFd
        Public fd As Integer
        Public events As Short
        Public revents As Short
    End Structure

    Private Const O_RDWR As Integer = 2, O_NOCTTY As Integer = &H100, POLLIN As Short = 1, TCSANOW As Integer = 0

    <DllImport("libc", SetLastError:=True)> Private Shared Function posix_openpt(ByVal flags As Integer) As Integer
    End Function
    <DllImport("libc", SetLastError:=True)> Private Shared Function grantpt(ByVal fd As Integer) As Integer
    End Function
    <DllImport("libc", SetLastError:=True)> Private Shared Function unlockpt(ByVal fd As Integer) As Integer
    End Function
    <DllImport("libc", SetLastError:=True)> Private Shared Function ptsname(ByVal fd As Integer) As IntPtr
    End Function
    <DllImport("libc", SetLastError:=True)> Private Shared Function open(ByVal path As String, ByVal flags As Integer) As Integer
    End Function
    <DllImport("libc", SetLastError:=True)> Private Shared Function close(ByVal fd As Integer) As Integer
    End Function
    <DllImport("libc", SetLastError:=True)> Private Shared Function tcgetattr(ByVal fd As Integer, ByVal termios() As Byte) As Integer
    End Function
    <DllImport("libc", SetLastError:=True)> Private Shared Sub cfmakeraw(ByVal termios() As Byte)
    End Sub
    <DllImport("libc", SetLastError:=True)> Private Shared Function tcsetattr(ByVal fd As Integer, ByVal actions As Integer, ByVal termios() As Byte) As Integer
    End Function
    <DllImport("libc", SetLastError:=True)> Private Shared Function symlink(ByVal target As String, ByVal link As String) As Integer
    End Function
    <DllImport("libc", SetLastError:=True)> Private Shared Function unlink(ByVal path As String) As Integer
    End Function
    <DllImport("libc", SetLastError:=True)> Private Shared Function poll(ByRef fds As PollFd, ByVal nfds As UIntPtr, ByVal timeout As Integer) As Integer
    End Function
    <DllImport("libc", SetLastError:=True)> Private Shared Function read(ByVal fd As Integer, ByVal buf() As Byte, ByVal count As IntPtr) As IntPtr
    End Function
    <DllImport("libc", SetLastError:=True)> Private Shared Function write(ByVal fd As Integer, ByVal buf() As Byte, ByVal count As IntPtr) As IntPtr
    End Function

    Private Shared Sub Check(ByVal r As Integer, ByVal what As String)
        If r < 0 Then Throw New IOException(what & " failed, errno " & Marshal.GetLastWin32Error())
    End Sub

    ''' <summary>Opens a raw pseudo-terminal, links folder/COMport to it and serves it.</summary>
    Public Sub Start(ByVal folder As String, ByVal port As Integer)
        If master >= 0 Then Throw New InvalidOperationException("already started")
        master = posix_openpt(O_RDWR Or O_NOCTTY) : Check(master, "posix_openpt")
        Check(grantpt(master), "grantpt")
        Check(unlockpt(master), "unlockpt")
        _slavePath = Marshal.PtrToStringAnsi(ptsname(master))
        ' Kept open for the stub's whole life, so master reads never fail with EIO while the
        ' program has the port closed, and the raw settings stay.
        slave = open(_slavePath, O_RDWR Or O_NOCTTY) : Check(slave, "open " & _slavePath)
        Dim tio(255) As Byte                     ' struct termios is 60 bytes on glibc
        Check(tcgetattr(slave, tio), "tcgetattr")
        cfmakeraw(tio)
        Check(tcsetattr(slave, TCSANOW, tio), "tcsetattr")
        linkPath = Path.Combine(Path.GetFullPath(folder), "COM" & port)
        unlink(linkPath)                         ' replace any existing entry
        Check(symlink(_slavePath, linkPath), "symlink " & linkPath)
        running = True
        worker = New Thread(AddressOf Serve) With {.IsBackground = True, .Name = "RadioStub COM" & port}
        worker.Start()
    End Sub

    ''' <summary>Stops serving, closes the fds and removes the link.</summary>
    Public Sub [Stop]()
        running = False
        If worker IsNot Nothing Then worker.Join(2000) : worker = Nothing
        If linkPath IsNot Nothing Then unlink(linkPath) : linkPath = Nothing
        If slave >= 0 Then close(slave) : slave = -1
        If master >= 0 Then close(master) : master = -1
    End Sub

    Private Sub Serve()
        Dim buf(4095) As Byte
        While running
            Dim p As New PollFd With {.fd = master, .events = POLLIN}
            If poll(p, New UIntPtr(1UI), 100) <= 0 OrElse (p.revents And POLLIN) = 0 Then
                If p.revents <> 0 Then Thread.Sleep(20) ' e.g. POLLHUP: do not spin
                Continue While
            End If
            Dim n As Integer = read(master, buf, New IntPtr(buf.Length)).ToInt32()
            If n <= 0 Then Thread.Sleep(20) : Continue While
            ' Everything answering this chunk goes out in one write(): echoes, then any reply.
            Dim out As New List(Of Byte)
            For i As Integer = 0 To n - 1
                out.AddRange(Feed(buf(i)))
            Next
            If trace Then Console.Error.WriteLine("rx " & BitConverter.ToString(buf, 0, n) & "  tx " & BitConverter.ToString(out.ToArray()))
            Dim data() As Byte = out.ToArray()
            While data.Length > 0 AndAlso running
                Dim w As Integer = write(master, data, New IntPtr(data.Length)).ToInt32()
                If w < 0 Then Exit While
                data = data.Skip(w).ToArray()
            End While
        End While
    End Sub

End Class
