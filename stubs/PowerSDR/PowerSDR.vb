' Stand-in for PowerSDR, the software radio that SWR Plotter drives over its CAT serial link. It
' opens a pseudo-terminal, links it under the port name it is given (in the working folder, where
' Mono opens a port name such as COM3), and answers the CAT commands that SWR Plotter sends. The SWR
' is that of a simple antenna: a series RLC circuit, 50 ohms at the resonance given.
'
' Usage: mono PowerSDR.exe PortName ResonanceMHz [off]     ("off" starts it powered off)

Imports System.Globalization
Imports System.Runtime.InteropServices
Imports System.Text

Module PowerSDR

    <DllImport("libc", SetLastError:=True)>
    Private Function posix_openpt(ByVal flags As Integer) As Integer
    End Function

    <DllImport("libc")>
    Private Function grantpt(ByVal fd As Integer) As Integer
    End Function

    <DllImport("libc")>
    Private Function unlockpt(ByVal fd As Integer) As Integer
    End Function

    <DllImport("libc")>
    Private Function ptsname(ByVal fd As Integer) As IntPtr
    End Function

    <DllImport("libc")>
    Private Function symlink(ByVal target As String, ByVal linkpath As String) As Integer
    End Function

    <DllImport("libc")>
    Private Function unlink(ByVal path As String) As Integer
    End Function

    <DllImport("libc")>
    Private Function read(ByVal fd As Integer, ByVal buf As Byte(), ByVal count As IntPtr) As IntPtr
    End Function

    <DllImport("libc")>
    Private Function write(ByVal fd As Integer, ByVal buf As Byte(), ByVal count As IntPtr) As IntPtr
    End Function

    Private Const O_RDWR As Integer = 2
    Private Const O_NOCTTY As Integer = &H100

    ''' <summary> Quality factor of the antenna's series RLC circuit. </summary>
    Private Const Q As Double = 25.0

    ''' <summary> The radio's settings, by CAT command: power, VFO A in Hz, mode, meter, TUNE power... </summary>
    Private ReadOnly State As New Dictionary(Of String, String) From {
        {"ZZPS", "1"}, {"ZZFA", "00007100000"}, {"ZZMD", "00"}, {"ZZMT", "01"},
        {"ZZTO", "050"}, {"ZZOW", "0"}, {"ZZSW", "0"}, {"ZZTU", "0"}}

    ''' <summary> The settings that can be read back; the others can only be set. </summary>
    Private ReadOnly Readable As String() = {"ZZPS", "ZZFA", "ZZMD", "ZZMT", "ZZTO"}

    Private Resonance As Double

    Function Main(ByVal args As String()) As Integer
        If args.Length < 2 Then
            Console.Error.WriteLine("Usage: mono PowerSDR.exe PortName ResonanceMHz [off]")
            Return 2
        End If
        Resonance = Double.Parse(args(1), CultureInfo.InvariantCulture) * 1000000.0
        If args.Length > 2 AndAlso args(2) = "off" Then State("ZZPS") = "0"

        Dim fd As Integer = posix_openpt(O_RDWR Or O_NOCTTY)
        If fd < 0 OrElse grantpt(fd) <> 0 OrElse unlockpt(fd) <> 0 Then
            Console.Error.WriteLine("Cannot open a pseudo-terminal.")
            Return 1
        End If
        Dim strTerminal As String = Marshal.PtrToStringAnsi(ptsname(fd))
        unlink(args(0))
        If symlink(strTerminal, args(0)) <> 0 Then
            Console.Error.WriteLine("Cannot link " & args(0) & " to " & strTerminal & ".")
            Return 1
        End If
        Console.WriteLine("PowerSDR stand-in on " & args(0) & " (" & strTerminal & "), resonance " & args(1) & " MHz.")

        Dim buf(255) As Byte
        Dim strCommand As New StringBuilder
        Do
            Dim n As Integer = read(fd, buf, New IntPtr(buf.Length)).ToInt32()
            If n <= 0 Then
                ' No program has the port open yet, or it has closed it.
                Threading.Thread.Sleep(50)
                Continue Do
            End If
            For i As Integer = 0 To n - 1
                If buf(i) <> AscW(";"c) Then
                    strCommand.Append(ChrW(buf(i)))
                ElseIf strCommand.Length > 0 Then
                    Dim reply As Byte() = Encoding.ASCII.GetBytes(Answer(strCommand.ToString()))
                    strCommand.Clear()
                    If reply.Length > 0 Then write(fd, reply, New IntPtr(reply.Length))
                End If
            Next i
        Loop
    End Function

    ''' <summary> Carries out one CAT command (without its ";") and returns the reply, "" for none. </summary>
    Private Function Answer(ByVal strCommand As String) As String
        Dim strName As String = Left(strCommand, 4)
        If strCommand = "ZZRM8" Then
            ' The SWR meter reads only while transmitting: powered on, with TUNE keyed.
            If State("ZZPS") <> "1" OrElse State("ZZTU") <> "1" Then Return "?;"
            Return "ZZRM8" & SWR().ToString("0.00", CultureInfo.InvariantCulture).PadLeft(20) & ";"
        ElseIf strCommand.Length = 4 AndAlso Readable.Contains(strName) Then
            Return strName & State(strName) & ";"
        ElseIf strCommand.Length > 4 AndAlso State.ContainsKey(strName) Then
            State(strName) = strCommand.Substring(4)
            Return ""
        End If
        Return "?;"
    End Function

    ''' <summary> SWR on 50 ohms of a series RLC antenna, 50 ohms at resonance, at VFO A's frequency. </summary>
    Private Function SWR() As Double
        Dim f As Double = Double.Parse(State("ZZFA"), CultureInfo.InvariantCulture)
        Dim X As Double = 50.0 * Q * (f / Resonance - Resonance / f)
        Dim rho As Double = Math.Abs(X) / Math.Sqrt(100.0 * 100.0 + X * X)
        Return (1.0 + rho) / (1.0 - rho)
    End Function

End Module
