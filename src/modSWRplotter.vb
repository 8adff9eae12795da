''' <summary>
''' The program's data and its CAT link to PowerSDR: the setup data, the band limits, the plot
''' colours, and the serial port with the commands sent over it.
''' </summary>
Module modSWRplotter

#Region " Data Members "

    ''' <summary> The setup file, SWRplotter.xml in MyDataPath. </summary>
    Public SetupFileName As String
    ''' <summary> The setup data: table Setup with one row, a column for each parameter. </summary>
    Public dsSetup As DataSet
    ''' <summary> The band limits, in kHz: table Band_Limits with a row for each band. </summary>
    Public dsBandLimits As DataSet
    ''' <summary> Colour of plots 0 to 4, shared by the series, Start buttons, lists and printout. </summary>
    Public PlotColor() As Color = {Color.Red, Color.Green, Color.Blue, Color.Brown, Color.Purple}
    ''' <summary> The CAT serial link to PowerSDR. </summary>
    Public comCAT As New IO.Ports.SerialPort

#End Region

#Region " Properties "

    ''' <summary> A parameter of the setup data. </summary>
    ''' <param name="Name">         Parameter name, e.g. "COMport". </param>
    ''' <param name="DefaultValue"> Value read when the setup data has no such parameter. </param>
    Public Property SetupDataParameter(ByVal Name As String, ByVal DefaultValue As String) As String
        Get
            If Not dsSetup.Tables("Setup").Columns.Contains(Name) Then Return DefaultValue
            Return dsSetup.Tables("Setup").Rows(0)(Name).ToString()
        End Get
        Set(ByVal Value As String)
            If Not dsSetup.Tables("Setup").Columns.Contains(Name) Then dsSetup.Tables("Setup").Columns.Add(Name)
            dsSetup.Tables("Setup").Rows(0)(Name) = Value
        End Set
    End Property 'SetupDataParameter

#End Region

#Region " Procedures "

    ''' <summary> Create a new setup file holding every parameter at its default. </summary>
    ''' <param name="FileName"> Setup file to write. </param>
    ''' <param name="ErrMsg">   Error message.  Pass as an empty string ("") or not at all. </param>
    ''' <returns> Returns TRUE if the file was written, FALSE with ERRMSG set if not. </returns>
    Public Function CreateSetupFile(ByVal FileName As String, _
                                    Optional ByRef ErrMsg As String = "") As Boolean

        Dim ds As New DataSet(MyName)
        Dim dt As DataTable = ds.Tables.Add("Setup")
        For Each strName As String In New String() {"COMport", "ITU_Region", "PowerLevel", "NrPoints", "Timeout", "MaxSWR"}
            dt.Columns.Add(strName)
        Next strName
        dt.Rows.Add("", "", "5", "10", "500", "5")

        Return SaveXMLdata(FileName, ds, ErrMsg)

    End Function 'CreateSetupFile

    ''' <summary> (Re)open the CAT serial port. </summary>
    ''' <param name="PortName"> Port name, e.g. "COM3". </param>
    ''' <param name="BaudRate"> Baud rate, e.g. "9600". </param>
    ''' <param name="Parity">   Parity name, e.g. "None". </param>
    ''' <param name="DataBits"> Data bits, e.g. "8". </param>
    ''' <param name="StopBits"> Stop bits, e.g. "2". </param>
    ''' <param name="ErrMsg">   Error message.  Pass as an empty string ("") or not at all. </param>
    ''' <returns> Returns TRUE if the port is open, FALSE with ERRMSG set if not. </returns>
    Public Function OpenCOMport(ByVal PortName As String, _
                                ByVal BaudRate As String, _
                                ByVal Parity As String, _
                                ByVal DataBits As String, _
                                ByVal StopBits As String, _
                                Optional ByRef ErrMsg As String = "") As Boolean

        Try
            comCAT.Close()
            comCAT.PortName = PortName
            comCAT.BaudRate = CInt(BaudRate)
            comCAT.Parity = CType([Enum].Parse(GetType(IO.Ports.Parity), Parity), IO.Ports.Parity)
            comCAT.DataBits = CInt(DataBits)
            comCAT.StopBits = CType(CInt(StopBits), IO.Ports.StopBits)
            comCAT.Open()

        Catch ex As Exception
            ErrMsg = ex.Message
            Return False

        End Try

        Return True

    End Function 'OpenCOMport

    ''' <summary> Send a CAT command to PowerSDR and, if asked, read its reply. </summary>
    ''' <param name="Command">     One or more CAT commands, each ending in ";". </param>
    ''' <param name="ExpectReply"> If True, wait for a reply. </param>
    ''' <param name="TimeoutMs">   Time, in milliseconds, to wait for the reply. </param>
    ''' <returns> Returns the reply without its ";", or "" if none is expected or none came in time. </returns>
    Public Function CATcommand(ByVal Command As String, _
                               ByVal ExpectReply As Boolean, _
                               ByVal TimeoutMs As Integer) As String

        Try
            ' Drop anything left over, so that the reply read is the one to this command.
            comCAT.DiscardInBuffer()
            comCAT.Write(Command)
            If ExpectReply Then
                comCAT.ReadTimeout = TimeoutMs
                Return comCAT.ReadTo(SEMICOLON)
            End If

        Catch ex As Exception
            ' Port closed, or no reply in time.

        End Try

        Return ""

    End Function 'CATcommand

    ''' <summary> Measure the SWR at one frequency: tune VFO A there, key TUNE, read the meter, unkey. </summary>
    ''' <param name="FreqMHz"> Frequency, in MHz. </param>
    ''' <param name="SWR">     The SWR measured. </param>
    ''' <param name="Text">    The point as a line for the plot's list, e.g. " 7.030 MHz =  1.5:1". </param>
    ''' <param name="ErrMsg">  Error message.  Pass as an empty string ("") or not at all. </param>
    ''' <returns> Returns TRUE if a valid reading came, FALSE with ERRMSG set if not. </returns>
    Public Function GetSWR(ByVal FreqMHz As Double, _
                           ByRef SWR As Double, _
                           ByRef Text As String, _
                           Optional ByRef ErrMsg As String = "") As Boolean

        Dim intTimeout As Integer = CInt(SetupDataParameter("Timeout", ""))

        ' VFO A takes the frequency as 11 digits of Hz.
        CATcommand(String.Concat("ZZFA", Format(Math.Round(FreqMHz * 1000000.0#), "00000000000"), SEMICOLON, _
                                 "ZZTU1", SEMICOLON), False, intTimeout)

        ' The meter answers "ZZRM8" and the SWR padded to 20 characters, or "?" when not transmitting.
        Dim strReply As String = CATcommand(String.Concat("ZZRM8", SEMICOLON), True, intTimeout)
        CATcommand(String.Concat("ZZTU0", SEMICOLON), False, intTimeout)

        Dim dblSWR As Double = Val(Mid(strReply, 6))
        If Not strReply.StartsWith("ZZRM8") OrElse dblSWR < 1.0# Then
            ErrMsg = String.Concat("No valid SWR reading at ", Format(FreqMHz, "#0.000"), " MHz!")
            Return False
        End If

        SWR = dblSWR
        Text = Right(Space(6) & Format(FreqMHz, "#0.000"), 6) & " MHz = " & Right(Space(4) & Format(SWR, "#0.0"), 4) & ":1"
        Return True

    End Function 'GetSWR

#End Region

End Module
