#Region " Option Statements "

Option Explicit On
Option Infer Off

#End Region

#Region " Imports Statements "

Imports SWRplotter.modCommon
Imports SWRplotter.modAsciiDef
Imports SWRplotter.modSWRplotter
Imports SWRplotter.modData
Imports SWRplotter.frmSetup

#End Region

''' <summary>
''' Main window. Plots 0 to 4 each tie chart series i to btnStart(i+1), lstSWR(i+1) and tab page
''' i+1. tmrMain polls the transceiver's power state over the CAT link and enables controls from it.
''' A sweep runs on the UI thread and keeps the form responsive with Application.DoEvents.
''' </summary>
Public Class frmSWRplotter

#Region " Windows Form Code "

#Region " Control Event Handlers "

    Private Sub frmSWRplotter_FormClosed(ByVal sender As Object, _
                                         ByVal e As System.Windows.Forms.FormClosedEventArgs) _
                                         Handles Me.FormClosed

        ' Exit program.
        ExitProgram(False)

    End Sub 'frmSWRplotter_FormClosed

    ''' <summary>
    ''' Setup data and the window position are saved here, before FormClosed runs ExitProgram.
    ''' </summary>
    Private Sub frmSWRplotter_FormClosing(ByVal sender As Object, _
                                          ByVal e As System.Windows.Forms.FormClosingEventArgs) _
                                          Handles Me.FormClosing

        ' Save setup data.
        SaveXMLdata(SetupFileName, dsSetup)

        ' Save form settings.
        My.Settings.MainWindowPosition = If(Me.WindowState = FormWindowState.Normal, Me.Location, Me.RestoreBounds.Location)
        My.Settings.Save()

    End Sub 'frmSWRplotter_FormClosing

    Private Sub frmSWRplotter_Load(ByVal sender As System.Object, _
                                   ByVal e As System.EventArgs) _
                                   Handles MyBase.Load

        ' Any exception during startup is shown as a fatal error, and the form is closed.
        Try
            Dim strErrMsg As String = ""

            ' Don't allow other events to fire.
            ' The timer stays off until setup finishes. Its tick reads tsbtnPrint and
            ' tsbtnPreview, which exist only after SetupToolStrip, and it queries the serial port,
            ' which is opened later in this method.
            tmrMain.Enabled = False

            ' Initialize ASCII characters.
            InitASCII()

            ' Initialize program data.
            InitializeProgramInfo(3)

            ' Display donation screen.
            DisplayDonationScreen(True, True)

            ' Display splash screen.
            frmSplash.Display(MyName, _
                              "Version " & MyVersion, _
                              MyDescription, _
                              MyCopyright, _
                              5.0#, _
                              False, _
                              False)

            ' Load program setup data from XML file, checking first to see if the
            ' setup file exists and, if not, creating one.
            SetupFileName = String.Concat(MyDataPath, MyName, ".xml")
            If Not My.Computer.FileSystem.FileExists(SetupFileName) Then

                ' File does not exist--create it.
                If Not CreateSetupFile(SetupFileName, strErrMsg) Then

                    ' Error creating file.
                    Throw New ApplicationException( _
                        String.Concat("Error creating setup data file!", vbCrLf, vbCrLf, strErrMsg))

                End If

            End If

            ' Load setup data from the XML file.
            If Not LoadXMLdata(SetupFileName, dsSetup, Nothing, strErrMsg) Then

                ' Error loading XML data.
                Throw New ApplicationException( _
                    String.Concat("Error loading setup data!", vbCrLf, vbCrLf, strErrMsg))

            End If

            ' Setup toolstrip.
            SetupToolStrip()

            ' Load band limits XML file.
            Dim strBandLimitsFileName As String = String.Concat(MyDataPath, "BandLimits.xml")
            ' SetupToolStrip above must run after the setup data is loaded, because it reads
            ' MaxSWR. It must also run before ITU_Region is assigned, because that setter writes
            ' tslblRegion. The band limits loaded here must be present before any band is chosen,
            ' since GetBandLimits reads dsBandLimits.
            If Not My.Computer.FileSystem.FileExists(strBandLimitsFileName) Then

                ' Band Limits data file not found.
                Throw New ApplicationException("Band limits data file not found!")

            End If

            If Not LoadXMLdata(strBandLimitsFileName, dsBandLimits, Nothing, strErrMsg) Then

                ' Error loading XML data.
                Throw New ApplicationException( _
                    String.Concat("Error loading band limits data!", vbCrLf, vbCrLf, strErrMsg))

            End If

            ' Get COM port.
            If COMport = "" Then

                ' No COM port defined.  Open setup screen...
                frmSetup.ShowDialog()

                ' If user clicked the Cancel button, exit the program...
                If frmSetup.DialogResult = Windows.Forms.DialogResult.Cancel Then
                    Me.Close()

                End If

            Else

                ' COM port already defined.
                comCAT.PortName = COMport

            End If

            ' Open the CAT COM port.
            Do While Not OpenCOMport(COMport, "9600", "None", "8", "2", strErrMsg)

                ' Serial port couldn't be opened.
                If MsgBox("Error opening CAT serial port!" & vbCrLf & _
                          vbCrLf & _
                          "Do you want to re-seelect the serial port?", _
                          MsgBoxStyle.Exclamation Or vbCritical Or vbYesNo, _
                          "COM PORT ERROR!") = MsgBoxResult.No Then

                    ' Exit the program.
                    Me.Close()
                    End

                End If

                ' Open the setup screen.
                frmSetup.ShowDialog()

                ' If user clicked the Cancel button, exit the program...
                If frmSetup.DialogResult = Windows.Forms.DialogResult.Cancel Then
                    Me.Close()
                    End

                End If

            Loop

            ' Initialize the frequency band data and ITU region.
            ITU_Region = ITU_Region
            ' The ITU_Region self-assignment above runs its setter, which shows the region on the
            ' tool strip and clears Band. Clearing Band again here also clears all plots.
            Band = ""

            ' Setup the chart.
            FormatYaxis(MaxSWR)
            ' Index i ties series i, btnStart(i+1), lstSWR(i+1) and the print brush in
            ' pd_PrintPage to the same PlotColor(i).
            chartSWR.Series(0).Color = PlotColor(0)
            chartSWR.Series(1).Color = PlotColor(1)
            chartSWR.Series(2).Color = PlotColor(2)
            chartSWR.Series(3).Color = PlotColor(3)
            chartSWR.Series(4).Color = PlotColor(4)

            btnStart1.ForeColor = PlotColor(0)
            btnStart2.ForeColor = PlotColor(1)
            btnStart3.ForeColor = PlotColor(2)
            btnStart4.ForeColor = PlotColor(3)
            btnStart5.ForeColor = PlotColor(4)

            lstSWR1.ForeColor = PlotColor(0)
            lstSWR2.ForeColor = PlotColor(1)
            lstSWR3.ForeColor = PlotColor(2)
            lstSWR4.ForeColor = PlotColor(3)
            lstSWR5.ForeColor = PlotColor(4)

            ' Load saved form settings.
            Me.Location = My.Settings.MainWindowPosition

            ' Close splash screen.
            frmSplash.Dispose()

            ' Display version number in title bar.
            Me.Text = String.Concat("SWR Plotter by N0CALL (Version ", MyVersion, ")")

            ' Allow other events to fire.
            tmrMain.Enabled = True

        Catch ex As Exception

            ' Display error message.
            MsgBox(ex.Message, MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, "Fatal Startup Error!")
            Me.Close()

        End Try

    End Sub 'frmSWRplotter_Load

    Private Sub tsMain_ItemClicked(ByVal sender As Object, _
                                   ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) _
                                   Handles tsMain.ItemClicked

        ' The timer is held off while a dialog is open or the serial port is being reopened, so no
        ' tick sends a power query in the meantime.
        tmrMain.Enabled = False

        Dim strErrMsg As String = ""

        ' Items are matched by the Name given to them in SetupToolStrip; renaming an item there
        ' breaks its case here.
        Select Case e.ClickedItem.Name

            Case "tsbtnAbout"
                frmAboutWithDonations.ShowDialog()
                ' The default form instance is disposed after it closes, so the next ShowDialog
                ' works on a fresh instance.
                frmAboutWithDonations.Dispose()

            Case "tsbtnExit"
                ExitProgram(False)

            Case "tsbtnHelp"
                frmHelp.ShowDialog()
                frmHelp.Dispose()

            Case "tsbtnLoadCSV"
                LoadCSVfile()

            Case "tsbtnMinimize"
                Me.WindowState = FormWindowState.Minimized

            Case "tsbtnPreview"
                If NumberOfPlots() > 0 Then
                    PrintSWRdata(True)
                End If

            Case "tsbtnPrint"
                If NumberOfPlots() > 0 Then
                    PrintSWRdata(False)
                End If

            Case "tsbtnSetup"
                frmSetup.ShowDialog()
                frmSetup.Dispose()

                ' As in Load, the self-assignment runs the ITU_Region setter so that a region
                ' changed in setup takes effect. This also clears the band and all plots.
                ITU_Region = ITU_Region
                Band = ""

                ' Establish communications via the serial port.
                Do While Not OpenCOMport(COMport, "9600", "None", "8", "2", strErrMsg)

                    ' Serial port couldn't be opened.
                    If MsgBox("Error opening CAT serial port!" & vbCrLf & _
                              vbCrLf & _
                              "Do you want to re-seelect the serial port?", _
                              MsgBoxStyle.Exclamation Or vbCritical Or vbYesNo, _
                              "COM PORT ERROR!") = MsgBoxResult.No Then

                        ' Exit the program.
                        Me.Close()

                    End If

                    ' Open the setup screen.
                    frmSetup.ShowDialog()

                    ' If user clicked the Cancel button, exit the program...
                    If frmSetup.DialogResult = Windows.Forms.DialogResult.Cancel Then
                        Me.Close()
                    End If

                Loop

        End Select

        tmrMain.Enabled = True

    End Sub 'tsMain_ItemClicked

    ''' <summary>
    ''' Setting tsudMaxSWR.Value in SetupToolStrip fires this handler, because the handler is
    ''' attached first. IsSetup keeps that initial assignment from being written back and from
    ''' reformatting the axis.
    ''' </summary>
    Private Sub tsudMaxSWR_ValueChanged(ByVal sender As Object, _
                                        ByVal e As System.EventArgs)

        ' Apply the new MaxSWR value if not in setup process.
        If Not IsSetup Then
            MaxSWR = tsudMaxSWR.Value
            FormatYaxis(MaxSWR)
        End If

    End Sub 'tsudMaxSWR_ValueChanged

    ''' <summary>
    ''' The button's Text is the band name. The Band setter and the band limits lookup match on
    ''' these exact strings, "160m" through "6m".
    ''' </summary>
    Private Sub btnBand_Click(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) _
                              Handles btn160m.Click, btn80m.Click, btn40m.Click, btn30m.Click, _
                                      btn20m.Click, btn17m.Click, btn15m.Click, btn12m.Click, _
                                      btn10m.Click, btn6m.Click

        ' Change band.
        Band = CStr(sender.text)

    End Sub 'btnBand_Click

    Private Sub btnClear_Click(ByVal sender As System.Object, _
                               ByVal e As System.EventArgs) _
                               Handles btnClear.Click

        ' Clear plots.
        ClearPlot(-1, True)

    End Sub 'btnClear_Click

    Private Sub btnSave_Click(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) _
                              Handles btnSave.Click

        Try
            ' Initialize error message.
            Dim strErrMsg As String = ""
            ' The header row takes its frequencies from the first present plot, and every plot row
            ' is written against it.
            Dim PlotNr As Integer

            ' Get first active item from list of starting frequencies, or
            ' throw an exception if no items are currently active.
            If HavePlot(0) Then
                PlotNr = 0

            ElseIf HavePlot(1) Then
                PlotNr = 1

            ElseIf HavePlot(2) Then
                PlotNr = 2

            ElseIf HavePlot(3) Then
                PlotNr = 3

            ElseIf HavePlot(4) Then
                PlotNr = 4

            Else
                Throw New ApplicationException("No data to save!")

            End If

            ' Get the start frequency for the output data.
            Dim strData As String = String.Concat("Frequency, ", _
                                                  Format(chartSWR.Series(PlotNr).Points(0).XValue, "#0.000"))

            ' Starts at 1 because point 0 was written with the "Frequency" label.
            For i As Integer = 1 To chartSWR.Series(PlotNr).Points.Count - 1
                strData = String.Concat(strData, ", ", _
                                        Format(chartSWR.Series(PlotNr).Points(i).XValue, "#0.000"))
            Next i

            ' Output layout: "Frequency, 7.000, 7.030, ..." followed by one "Plot #1, 1.5, 1.4,
            ' ..." row per present plot. Frequencies use "#0.000" and SWR values use CStr.
            ' LoadCSVfile expects exactly this layout.
            For PlotNr = 0 To 4
                If HavePlot(PlotNr) Then
                    strData = String.Concat(strData, vbCrLf, _
                                            "Plot #", _
                                            CStr(PlotNr + 1), _
                                            ", ", _
                                            CStr(chartSWR.Series(PlotNr).Points(0).YValues(0)))
                    For i As Integer = 1 To chartSWR.Series(PlotNr).Points.Count - 1
                        strData = String.Concat(strData, ", ", CStr(chartSWR.Series(PlotNr).Points(i).YValues(0)))
                    Next i
                End If
            Next PlotNr
            strData = String.Concat(strData, vbCrLf)

            ' Prompt user for output file name.
            dlgSaveCSV.DefaultExt = "csv"
            dlgSaveCSV.Filter = "CSV files (*.csv)|*.csv|All files (*.*)|*.*"
            dlgSaveCSV.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)

            ' Cancel writes nothing and shows no message.
            If dlgSaveCSV.ShowDialog() = Windows.Forms.DialogResult.OK Then

                If Not WriteTextFile(dlgSaveCSV.FileName, strData, False, strErrMsg) Then
                    Throw New ApplicationException(strErrMsg)
                End If

            End If

        Catch ex As Exception

            MsgBox("Error saving results to .csv file!" & vbCrLf & _
                   vbCrLf & _
                   "ERROR:  " & ex.Message, _
                   MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, _
                   "SAVE FILE ERROR!")

        End Try

    End Sub 'btnSave_Click

    ''' <summary>
    ''' The plot number comes from the button name: "btnStart3" gives 3, minus 1 is plot index 2.
    ''' The buttons must keep the "btnStartN" naming.
    ''' </summary>
    Private Sub btnStart_Click(ByVal sender As System.Object, _
                               ByVal e As System.EventArgs) _
                               Handles btnStart1.Click, btnStart2.Click, btnStart3.Click, btnStart4.Click, _
                                       btnStart5.Click

        ' Save current mouse cursor.
        Dim saveCursor As Cursor = Me.Cursor

        ' Change to a 'wait' cursor.
        Me.Cursor = Cursors.WaitCursor

        ' Get plot number based on name of button.
        Dim PlotNr As Integer = CInt(Val(Replace(sender.name, "btnStart", "")) - 1)
        AnalyzeSWR(PlotNr)

        ' Restore original cursor.
        Me.Cursor = saveCursor

    End Sub 'btnStart_Click

    ''' <summary>
    ''' During a sweep this click is processed only inside AnalyzeSWR's Application.DoEvents calls.
    ''' The sweep loop then sees the flag cleared, aborts, and clears that plot.
    ''' </summary>
    Private Sub btnStop_Click(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) _
                              Handles btnStop.Click

        ' Stop the analysis.
        AnalysisInProgress = False

    End Sub 'btnStop_Click

    Private Sub tmrMain_Tick(ByVal sender As System.Object, _
                             ByVal e As System.EventArgs) _
                             Handles tmrMain.Tick

        ' Turn off timer interval so that additional events don't fire until
        ' processing of this event is completed.
        tmrMain.Enabled = False

        ' CATokay is True when the power query got a recognised reply. PowerOn is True when that
        ' reply reported power on. The chart and the Start buttons below need both True.
        Dim CATokay As Boolean = False
        Dim PowerOn As Boolean = False
        Dim HaveBand As Boolean = (Band <> "")
        Dim HaveRegion As Boolean = (ITU_Region = "1") Or _
                                    (ITU_Region = "2") Or _
                                    (ITU_Region = "3")

        ' Allow other events to fire.
        Application.DoEvents()

        Try
            ' Check if CAT communications are okay.
            If AnalysisInProgress Then
                ' No power query is sent during a sweep, and both flags are forced True. The tick
                ' can run mid-sweep because AnalyzeSWR calls Application.DoEvents. Skipping the
                ' query keeps it off the serial link the sweep is using.
                CATokay = True
                PowerOn = True

            Else
                ' Query power state (verifies comm. link is still working).
                Dim strPowerState As String = CATcommand("ZZPS;", True, Timeout)

                ' Like with no wildcards requires the whole reply to equal "ZZPS1"; any extra
                ' character makes the link count as not working.
                If strPowerState Like "ZZPS1" Then
                    ' CAT comm link is working and power is on...
                    CATokay = True
                    PowerOn = True

                ElseIf strPowerState Like "ZZPS0" Then
                    ' CAT comm link is working but PowerSDR is off...
                    CATokay = True
                    PowerOn = False

                Else
                    ' CAT comm link is not working...
                    CATokay = False
                    PowerOn = False

                End If

            End If

            ' Display communications status.
            If AnalysisInProgress Then
                ' An analysis is underway...

                lblStatus.BackColor = Color.Yellow
                lblStatus.ForeColor = Color.Black
                lblStatus.Text = "Analysis in progress...."

            ElseIf Not CATokay Then
                ' CAT comm link is off...

                lblStatus.BackColor = Color.Red
                lblStatus.ForeColor = Color.Yellow
                lblStatus.Text = "CAT Communications Failure!"

            ElseIf Not PowerOn Then
                ' PowerSDR is off.

                lblStatus.BackColor = Color.Red
                lblStatus.ForeColor = Color.Yellow
                lblStatus.Text = "PowerSDR is Off -- Press 'Start' button to turn on!"

            Else
                ' CAT comm link is working and PowerSDR is on...

                lblStatus.BackColor = Color.LawnGreen
                lblStatus.ForeColor = Color.Black
                lblStatus.Text = "CAT Communications Okay."

            End If

            ' Set visibility of chart build on program status.
            chartSWR.ChartAreas(0).Visible = CATokay And _
                                             PowerOn And _
                                             HaveBand And _
                                             HaveRegion

            ' Enable or disable a Start Analysis button based on program status.
            btnStart1.Enabled = CATokay And _
                                PowerOn And _
                                HaveBand And _
                                HaveRegion And _
                                Not AnalysisInProgress

            btnStart2.Enabled = CATokay And _
                                PowerOn And _
                                HaveBand And _
                                HaveRegion And _
                                Not AnalysisInProgress

            btnStart3.Enabled = CATokay And _
                                PowerOn And _
                                HaveBand And _
                                HaveRegion And _
                                Not AnalysisInProgress

            btnStart4.Enabled = CATokay And _
                                PowerOn And _
                                HaveBand And _
                                HaveRegion And _
                                Not AnalysisInProgress

            btnStart5.Enabled = CATokay And _
                                PowerOn And _
                                HaveBand And _
                                HaveRegion And _
                                Not AnalysisInProgress

            ' Enable/disable the stop button.
            btnStop.Enabled = AnalysisInProgress

            ' Enable/disable other buttons.
            btnSave.Enabled = (NumberOfPlots() > 0) And Not AnalysisInProgress
            ' Save and Clear are held off during a sweep; Print and Preview are not.
            btnClear.Enabled = (NumberOfPlots() > 0) And Not AnalysisInProgress
            tsbtnPrint.Enabled = NumberOfPlots() > 0
            tsbtnPreview.Enabled = NumberOfPlots() > 0

        Catch ex As Exception

        End Try

        ' Allow other events to fire.
        Application.DoEvents()

        ' Turn on timer events.
        tmrMain.Enabled = True

    End Sub 'tmrMain_Tick

    Private Sub txtLimit_KeyPress(ByVal sender As Object, _
                                  ByVal e As System.Windows.Forms.KeyPressEventArgs) _
                                  Handles txtLowLimit.KeyPress, txtHighLimit.KeyPress

        ' Accepts digits, "." and backspace; every other key, including letters and space, is
        ' swallowed.
        FilterKeyPress(e, True, False, False, False, ".")

    End Sub 'txtLimit_KeyPress

    Private Sub txtHighLimit_TextChanged(ByVal sender As System.Object, _
                                         ByVal e As System.EventArgs) _
                                         Handles txtHighLimit.TextChanged

        ' Any change to a limit discards every plot. This includes the Band setter filling in the
        ' band edges. It keeps the plots on screen on one frequency range, and btnSave_Click
        ' writes a single frequency row for all of them.
        ClearPlot(-1, True)

    End Sub 'txtHighLimit_TextChanged

    Private Sub txtLowLimit_TextChanged(ByVal sender As System.Object, _
                                        ByVal e As System.EventArgs) _
                                        Handles txtLowLimit.TextChanged

        ' Same rule as txtHighLimit_TextChanged: any change discards every plot.
        ClearPlot(-1, True)

    End Sub 'txtLowLimit_TextChanged

    Private Sub txtTitle_TextChanged(ByVal sender As System.Object, _
                                     ByVal e As System.EventArgs) _
                                     Handles txtTitle.TextChanged

        chartSWR.Titles(0).Text = txtTitle.Text

    End Sub 'txtTitle_TextChanged

#End Region

#Region " Properties "

    ''' <summary> The COM port # that the CAT serial data comes into. This is saved in the setup file. </summary>
    Friend Property COMport() As String
        Get
            Return SetupDataParameter("COMport", "")
        End Get
        Set(ByVal Value As String)
            SetupDataParameter("COMport", Nothing) = Value
        End Set
    End Property 'COMport

    ''' <summary> The current ITU region selected by the user. This is saved in the setup file. </summary>
    Friend Property ITU_Region() As String
        Get
            Return SetupDataParameter("ITU_Region", Nothing)
        End Get
        Set(ByVal Value As String)
            SetupDataParameter("ITU_Region", Nothing) = Value
            ' This writes tslblRegion, so SetupToolStrip must already have run. Changing the
            ' region also clears the band, which clears all plots.
            tslblRegion.Text = String.Concat("ITU Region ", Value)
            Me.Band = ""

        End Set
    End Property 'ITU_Region

    ''' <summary> The maximum SWR to display. This is saved in the setup file. </summary>
    Friend Property MaxSWR() As Double
        Get
            Return CDbl(SetupDataParameter("MaxSWR", "5"))
        End Get
        Set(ByVal Value As Double)
            SetupDataParameter("MaxSWR", Nothing) = CStr(Value)
        End Set
    End Property 'MaxSWR

    ''' <summary> The number of points in the SWR plot.  This is saved in the setup file. </summary>
    Friend Property NrPoints() As Integer
        Get
            Return CInt(SetupDataParameter("NrPoints", "10"))
        End Get
        Set(ByVal Value As Integer)
            SetupDataParameter("NrPoints", Nothing) = CStr(Value)
            ' HavePlot compares point counts against NrPoints, so all plots are cleared whenever
            ' NrPoints changes.
            ClearPlot(-1, True)
        End Set
    End Property 'NrPoints

    ''' <summary> The output power, in Watts, when running a plot. This is saved in the setup file. </summary>
    Friend Property PowerLevel() As String
        Get
            ' The value is returned as three digits for the TUNE power command. For example, "5"
            ' gives "005", which is sent as "ZZTO005;". Non-numeric text gives "000".
            Return Format(Val(SetupDataParameter("PowerLevel", "5")), "000")
        End Get
        Set(ByVal Value As String)
            SetupDataParameter("PowerLevel", Nothing) = Value
        End Set
    End Property 'PowerLevel

    ''' <summary> Time, in milliseconds, to wait for the reply to a CAT command. This is saved in the setup file. </summary>
    Friend Property Timeout() As Integer
        Get
            Return CInt(SetupDataParameter("Timeout", ""))
        End Get
        Set(ByVal Value As Integer)
            SetupDataParameter("Timeout", Nothing) = CStr(Value)
        End Set
    End Property 'Timeout

    ''' <summary> The Band. </summary>
    Friend Property Band() As String
        Get
            Return propBand
        End Get
        Set(ByVal Value As String)

            ' Change band.
            btn160m.BackColor = Color.Gainsboro
            btn80m.BackColor = Color.Gainsboro
            btn40m.BackColor = Color.Gainsboro
            btn30m.BackColor = Color.Gainsboro
            btn20m.BackColor = Color.Gainsboro
            btn17m.BackColor = Color.Gainsboro
            btn15m.BackColor = Color.Gainsboro
            btn12m.BackColor = Color.Gainsboro
            btn10m.BackColor = Color.Gainsboro
            btn6m.BackColor = Color.Gainsboro

            Dim HaveRegion As Boolean = (ITU_Region = "1") Or _
                                        (ITU_Region = "2") Or _
                                        (ITU_Region = "3")

            ' Without region 1, 2 or 3 no band can be chosen, so the band, both limits and the
            ' title are blanked.
            If Not HaveRegion Then
                ' No region selected...

                propBand = ""
                txtLowLimit.Text = ""
                txtHighLimit.Text = ""
                txtTitle.Text = ""

            Else
                ' Selected region.

                propBand = Value

                ' Every button was reset to grey above, and only the matching one is highlighted.
                ' Any text other than these ten band names leaves the band empty.
                Select Case Value
                    Case "160m"
                        btn160m.BackColor = Color.Aquamarine
                    Case "80m"
                        btn80m.BackColor = Color.Aquamarine
                    Case "40m"
                        btn40m.BackColor = Color.Aquamarine
                    Case "30m"
                        btn30m.BackColor = Color.Aquamarine
                    Case "20m"
                        btn20m.BackColor = Color.Aquamarine
                    Case "17m"
                        btn17m.BackColor = Color.Aquamarine
                    Case "15m"
                        btn15m.BackColor = Color.Aquamarine
                    Case "12m"
                        btn12m.BackColor = Color.Aquamarine
                    Case "10m"
                        btn10m.BackColor = Color.Aquamarine
                    Case "6m"
                        btn6m.BackColor = Color.Aquamarine
                    Case Else
                        propBand = ""

                End Select

                If Band = "" Then
                    ' No band selected...
                    txtLowLimit.Text = ""
                    txtHighLimit.Text = ""
                    txtTitle.Text = ""

                Else
                    ' Selected band.
                    Dim strErrMsg As String = ""
                    ' On success, LowLimit and HighLimit hold the band edges in MHz, which
                    ' AnalyzeSWR later uses as clamp bounds. Filling the text boxes fires their
                    ' TextChanged handlers, which clear all plots.
                    If GetBandLimits(ITU_Region, Band, LowLimit, HighLimit, strErrMsg) Then

                        ' Set text boxes with band limit values.
                        txtLowLimit.Text = Format(LowLimit, "#.000")
                        txtHighLimit.Text = Format(HighLimit, "#.000")
                        txtTitle.Text = Band & " SWR Plot"
                        chartSWR.Titles(0).Text = txtTitle.Text

                        ' Set X-axis limits for selected band.
                        FormatXaxis(ITU_Region, Band, LowLimit, HighLimit)

                    End If

                End If

            End If

            ' Clear plots.
            ClearPlot(-1, True)

        End Set
    End Property 'Band

    ''' <summary> Does the specified plot exist? </summary>
    ''' <param name="PlotNr"> Plot #. </param>
    Default Friend ReadOnly Property HavePlot(ByVal PlotNr As Integer) As Boolean
        Get
            ' A cleared series keeps one placeholder point at (0, 0), so it counts as a plot only
            ' while NrPoints is above 1. A full sweep adds about NrPoints + 1 points. Points whose
            ' GetSWR call failed are skipped, so a sweep with failures can end below NrPoints and
            ' not count as a plot.
            Return chartSWR.Series(PlotNr).Points.Count >= NrPoints

        End Get
    End Property 'HavePlot

#End Region

#Region " Procedures "

    Private Sub FilterKeyPress(ByRef e As System.Windows.Forms.KeyPressEventArgs, _
                               ByVal AllowNumeric As Boolean, _
                               ByVal AllowAlpha As Boolean, _
                               ByVal ForceUpperCase As Boolean, _
                               ByVal ForceLowerCase As Boolean, _
                               ByVal strAllowed As String)

        If ForceLowerCase Then
            ' Convert upper case to lower case.

            Select Case e.KeyChar
                Case "A"c To "Z"c
                    e.KeyChar = LCase(e.KeyChar)

                Case Else

            End Select

        End If

        If ForceUpperCase Then
            ' Convert lower case to upper case.

            Select Case e.KeyChar
                Case "a"c To "z"c
                    e.KeyChar = UCase(e.KeyChar)

                Case Else

            End Select

        End If

        ' Characters in strAllowed are let through before any other check. That is how "." passes,
        ' although Case Else would otherwise swallow it.
        If (strAllowed <> "") And (InStr(strAllowed, e.KeyChar) > 0) Then
            ' Value is in STR_ALLOWED.

            Exit Sub
        End If

        Select Case e.KeyChar

            Case "A"c To "Z"c, "a"c To "z"c
                ' Value is an upper- or lower-case letter.

                If Not AllowAlpha Then
                    e.KeyChar = Chr(0)
                    e.Handled = True
                End If

            Case "0"c To "9"c
                ' Value is a digit.

                If Not AllowNumeric Then
                    e.KeyChar = Chr(0)
                    e.Handled = True
                End If

            Case ControlChars.Back
                ' Value is backspace.

                Exit Sub

            Case " "c
                ' Value is a space.

                e.KeyChar = Chr(0)
                e.Handled = True

            Case Else
                e.KeyChar = Chr(0)
                e.Handled = True

        End Select

    End Sub 'FilterKeyPress

    ''' <summary> Determine the band based on the frequency passed as an argument. </summary>
    ''' <param name="f"> Frequency to determine band for. </param>
    ''' <returns> Returns the band as a string. </returns>
    Private Function GetBand(ByVal f As Double) As String

        Dim BandLow As Double
        Dim BandHigh As Double

        ' Check for 160 meter band.
        GetBand = "160m"
        ' Bands are tried in this fixed order, and the first whose inclusive limits contain f
        ' wins. The function name holds the result, so Exit Function returns the band just tried.
        GetBandLimits(ITU_Region, GetBand, BandLow, BandHigh)
        If (BandLow <= f) And (f <= BandHigh) Then
            Exit Function
        End If

        ' Check for 80 meter band.
        GetBand = "80m"
        GetBandLimits(ITU_Region, GetBand, BandLow, BandHigh)
        If (BandLow <= f) And (f <= BandHigh) Then
            Exit Function
        End If

        ' Check for 40 meter band.
        GetBand = "40m"
        GetBandLimits(ITU_Region, GetBand, BandLow, BandHigh)
        If (BandLow <= f) And (f <= BandHigh) Then
            Exit Function
        End If

        ' Check for 30 meter band.
        GetBand = "30m"
        GetBandLimits(ITU_Region, GetBand, BandLow, BandHigh)
        If (BandLow <= f) And (f <= BandHigh) Then
            Exit Function
        End If

        ' Check for 20 meter band.
        GetBand = "20m"
        GetBandLimits(ITU_Region, GetBand, BandLow, BandHigh)
        If (BandLow <= f) And (f <= BandHigh) Then
            Exit Function
        End If

        ' Check for 17 meter band.
        GetBand = "17m"
        GetBandLimits(ITU_Region, GetBand, BandLow, BandHigh)
        If (BandLow <= f) And (f <= BandHigh) Then
            Exit Function
        End If

        ' Check for 15 meter band.
        GetBand = "15m"
        GetBandLimits(ITU_Region, GetBand, BandLow, BandHigh)
        If (BandLow <= f) And (f <= BandHigh) Then
            Exit Function
        End If

        ' Check for 12 meter band.
        GetBand = "12m"
        GetBandLimits(ITU_Region, GetBand, BandLow, BandHigh)
        If (BandLow <= f) And (f <= BandHigh) Then
            Exit Function
        End If

        ' Check for 10 meter band.
        GetBand = "10m"
        GetBandLimits(ITU_Region, GetBand, BandLow, BandHigh)
        If (BandLow <= f) And (f <= BandHigh) Then
            Exit Function
        End If

        ' Check for 6 meter band.
        GetBand = "6m"
        GetBandLimits(ITU_Region, GetBand, BandLow, BandHigh)
        If (BandLow <= f) And (f <= BandHigh) Then
            Exit Function
        End If

        ' Didn't find a band match.
        GetBand = ""

    End Function 'GetBand

    ''' <summary> Return the low- and high-frequency limits for a given ITU Region and band. </summary>
    ''' <param name="strRegion">   ITU Region at the location where the analysis is being done. </param>
    ''' <param name="strBand">     Ham band to analyze (i.e. 80m, 40m, etc). </param>
    ''' <param name="dblLowLimit"> Frequency, in MHz, at the low end of the band. </param>
    ''' <param name="dblHighLimit"> Frequency, in MHz, at the high end of the band. </param>
    ''' <param name="ErrMsg">      Error message.  Pass as an empty string ("") or not at all. </param>
    ''' <returns> Returns TRUE if no error occurred in retrieving the search frequency range for the
    ''' specified band.  Returns FALSE if an error occurred; "ERRMSG" should be checked for additional
    ''' information about the error. </returns>
    Private Function GetBandLimits(ByVal strRegion As String, _
                                   ByVal strBand As String, _
                           ByRef dblLowLimit As Double, _
                           ByRef dblHighLimit As Double, _
                           Optional ByRef ErrMsg As String = "") As Boolean

        Try
            Dim dr() As DataRow
            ' The band name goes into a DataTable.Select filter. A band with no row makes dr(0)
            ' throw, which is caught and returns False with the message.
            dr = dsBandLimits.Tables("Band_Limits").Select(String.Concat("Band = '", strBand, "'"))
            Select Case strRegion
                Case "1"
                    ' Limits are stored in kHz in the band limits file and returned in MHz, so
                    ' 7000 becomes 7.0.
                    dblLowLimit = CDbl(dr(0)("Region1_Low_Limit") / 1000)
                    dblHighLimit = CDbl(dr(0)("Region1_High_Limit") / 1000)

                Case "2"
                    dblLowLimit = CDbl(dr(0)("Region2_Low_Limit") / 1000)
                    dblHighLimit = CDbl(dr(0)("Region2_High_Limit") / 1000)

                Case "3"
                    dblLowLimit = CDbl(dr(0)("Region3_Low_Limit") / 1000)
                    dblHighLimit = CDbl(dr(0)("Region3_High_Limit") / 1000)

                ' An unknown region returns False with both limits set to zero and ErrMsg left
                ' unchanged.
                Case Else
                    dblLowLimit = 0.0#
                    dblHighLimit = 0.0#
                    Return False

            End Select

        Catch ex As Exception
            ErrMsg = ex.Message
            Return False

        End Try


        Return True

    End Function 'GetBandLimits

    ''' <summary>
    ''' Counts series 0 to 4 that HavePlot accepts; series holding only the placeholder point are
    ''' not counted.
    ''' </summary>
    Private Function NumberOfPlots() As Integer

        NumberOfPlots = 0
        For i As Integer = 0 To 4
            If HavePlot(i) Then
                NumberOfPlots += 1
            End If
        Next i

    End Function 'NumberOfPlots

    ''' <summary> Analyze the SWR for the specified plot #. </summary>
    ''' <param name="PlotNr"> Plot number (0-4). </param>
    ''' <param name="ErrMsg"> Error message.  Pass as an empty string ("") or not at all. </param>
    Private Sub AnalyzeSWR(ByVal PlotNr As Integer, _
                           Optional ByRef ErrMsg As String = "")

        ' Initialize some variables.
        Dim FreqStart As Double
        Dim FreqStep As Double
        Dim CurrentFrequency As String = ""
        Dim CurrentMode As String = ""
        Dim CurrentMeter As String = ""
        Dim CurrentTune As String = ""
        Dim tmpSWR As Double
        Dim tmpSWRstr As String

        ' Set flag so that if the analysis is aborted, the code will stop running.
        AnalysisInProgress = True

        ' Clear the existing plot (if any).
        ClearPlot(PlotNr, False)

        ' Get the CAT timeout.
        Dim intTimeout As Integer = Timeout

        ' The plot was cleared without a placeholder point, so the first measured point is the
        ' series' first point. Any failure from here clears this plot, including a non-numeric
        ' limit in a text box or the exception thrown after a stopped sweep. The settings restore
        ' and the flag reset below still run because they sit outside the Try.
        Try
            ' Get the Current CAT settings.
            CurrentFrequency = CATcommand("ZZFA;", True, intTimeout)
            ' Each reply gets a trailing ";" if it lacks one, so the four replies can be joined
            ' into one command string when the settings are restored at the end. An empty reply
            ' becomes a bare ";".
            If Microsoft.VisualBasic.Right(CurrentFrequency, 1) <> ";" Then CurrentFrequency &= ";"

            CurrentMode = CATcommand("ZZMD;", True, intTimeout)
            If Microsoft.VisualBasic.Right(CurrentMode, 1) <> ";" Then CurrentMode &= ";"

            CurrentMeter = CATcommand("ZZMT;", True, intTimeout)
            If Microsoft.VisualBasic.Right(CurrentMeter, 1) <> ";" Then CurrentMeter &= ";"

            CurrentTune = CATcommand("ZZTO;", True, intTimeout)
            If Microsoft.VisualBasic.Right(CurrentTune, 1) <> ";" Then CurrentTune &= ";"

            ' Set starting and ending frequencies.
            Dim limit1 As Double = CDbl(txtLowLimit.Text)
            Dim limit2 As Double = CDbl(txtHighLimit.Text)

            ' Check if limits are within allowable range.
            ' Both limits are clamped into [LowLimit, HighLimit]. On a 7.000 to 7.300 band,
            ' entries of 6.900 and 7.400 become 7.000 and 7.300.
            limit1 = Math.Max(limit1, LowLimit)
            limit1 = Math.Min(limit1, HighLimit)

            limit2 = Math.Max(limit2, LowLimit)
            limit2 = Math.Min(limit2, HighLimit)

            ' Check if starting and ending frequencies are too close together.
            Do While Math.Abs(limit2 - limit1) < 0.001
                ' Frequencies are too close together!
                ' Each pass moves the limits 0.0005 MHz apart on each side, staying inside the
                ' band, until they are at least 0.001 MHz apart. For example, 7.100 and 7.100
                ' become 7.0995 and 7.1005. The loop ends only if HighLimit - LowLimit is at least
                ' 0.001.
                limit1 = Math.Max(limit1 - 0.0005, LowLimit)
                limit2 = Math.Min(limit2 + 0.0005, HighLimit)

            Loop

            ' Sort limits.
            If limit1 > limit2 Then
                ' Reverse the limits.
                ' Reversed limits are accepted and swapped here, after the gap check, which tests
                ' only the absolute difference.
                Dim tmpLimit As Double = limit1
                limit1 = limit2
                limit2 = tmpLimit

            End If

            ' Set the X-axis points, increment and ending frequency.
            FreqStep = Math.Round((limit2 - limit1) / NrPoints, 6)

            ' Format text boxes.
            txtLowLimit.Text = Format(limit1, "#.000")
            txtHighLimit.Text = Format(limit2, "#.000")
            ' A limit changed here clears every plot and leaves a placeholder point in this one, so
            ' this plot is cleared again without it.
            ClearPlot(PlotNr, False)

            ' Reformat X-axis, based on selected frequency range.
            FormatXaxis(ITU_Region, Band, limit1, limit2)

            ' Set TUNE power level for plot start and set bandwidth
            ' scan frequency.
            CATcommand("ZZOW1;ZZSW0;ZZMT10;ZZTO" & PowerLevel & ";ZZMD04;", _
                         False, 1)

            ' Retrieve SWR data points at start of plot (hit both extreme bandwidth limits).
            tmpSWRstr = "" 'Clear print string.
            ' The end points are taken 0.000001 MHz inside the range, so 7.000 becomes 7.000001.
            ' The chart X value keeps the offset. btnSave_Click formats X with "#0.000", so the
            ' saved file shows 7.000.
            FreqStart = limit1 + 0.000001
            If GetSWR(FreqStart, _
                      tmpSWR, _
                      tmpSWRstr, _
                      ErrMsg) Then

                ' Plot the new point.
                chartSWR.Series(PlotNr).Points.AddXY(FreqStart, tmpSWR)

                ' Print value.
                ' Each measured point adds one chart point and one line to the matching list,
                ' which the printout reads back.
                Select Case PlotNr
                    Case 0 : lstSWR1.Items.Add(tmpSWRstr)
                    Case 1 : lstSWR2.Items.Add(tmpSWRstr)
                    Case 2 : lstSWR3.Items.Add(tmpSWRstr)
                    Case 3 : lstSWR4.Items.Add(tmpSWRstr)
                    Case 4 : lstSWR5.Items.Add(tmpSWRstr)
                End Select


                ' Refresh screen.
                Me.Refresh()

                ' Allow other events to fire.
                Application.DoEvents()

            Else
                ' An error occurred.  Display error message.
                lblStatus.BackColor = Color.Red
                lblStatus.ForeColor = Color.Yellow
                lblStatus.Text = "CAT Communications Timeout!"

            End If

            ' Retrieve SWR data points between end points.
            FreqStart = Math.Round(limit1 + FreqStep, 6)
            ' Interior points run from limit1 + FreqStep, in steps of FreqStep, up to limit2 -
            ' FreqStep. With the two end points this gives about NrPoints + 1 points. Example:
            ' 7.000 to 7.300 MHz with NrPoints 10 gives FreqStep 0.03 and points 7.000001, 7.03,
            ' 7.06 ... 7.27, 7.299999. The loop also ends when btnStop clears AnalysisInProgress.
            ' That click can only be processed inside the Application.DoEvents calls below.
            Do While AnalysisInProgress And (FreqStart <= limit2 - FreqStep)
                If GetSWR(FreqStart, _
                          tmpSWR, _
                          tmpSWRstr, _
                          ErrMsg) Then

                    ' Plot the new point.
                    chartSWR.Series(PlotNr).Points.AddXY(FreqStart, tmpSWR)

                    ' Print value.
                    Select Case PlotNr
                        Case 0 : lstSWR1.Items.Add(tmpSWRstr)
                        Case 1 : lstSWR2.Items.Add(tmpSWRstr)
                        Case 2 : lstSWR3.Items.Add(tmpSWRstr)
                        Case 3 : lstSWR4.Items.Add(tmpSWRstr)
                        Case 4 : lstSWR5.Items.Add(tmpSWRstr)
                    End Select

                    ' Refresh screen.
                    Me.Refresh()

                    ' Allow other events to fire.
                    Application.DoEvents()

                Else
                    ' An error occurred.  Display error message.
                    lblStatus.BackColor = Color.Red
                    lblStatus.ForeColor = Color.Yellow
                    lblStatus.Text = "CAT Communications Timeout!"

                End If

                ' Increment starting frequency.
                FreqStart = Math.Round(FreqStart + FreqStep, 6)

            Loop

            ' If the loop exited abnormally, throw an exception.
            If Not AnalysisInProgress Then
                ' Loop exit abnormally.

                ' Throw an exception.
                Throw New ApplicationException

            End If

            ' Retrieve SWR data points at end of plot.
            FreqStart = limit2 - 0.000001
            ' This is reached only when the loop ran to completion; a stop request has already
            ' thrown into the Catch.
            If GetSWR(FreqStart, _
                      tmpSWR, _
                      tmpSWRstr) Then

                ' Plot the new point.
                chartSWR.Series(PlotNr).Points.AddXY(FreqStart, tmpSWR)

                ' Print value.
                Select Case PlotNr
                    Case 0 : lstSWR1.Items.Add(tmpSWRstr)
                    Case 1 : lstSWR2.Items.Add(tmpSWRstr)
                    Case 2 : lstSWR3.Items.Add(tmpSWRstr)
                    Case 3 : lstSWR4.Items.Add(tmpSWRstr)
                    Case 4 : lstSWR5.Items.Add(tmpSWRstr)
                End Select

                ' Refresh screen.
                Me.Refresh()

                ' Allow other events to fire.
                Application.DoEvents()

            Else
                ' An error occurred.  Display error message.
                lblStatus.BackColor = Color.Red
                lblStatus.ForeColor = Color.Yellow
                lblStatus.Text = "CAT Communications Timeout!"

            End If

        Catch

            ' Clear the plot if an error occurred.
            ClearPlot(PlotNr, True)

        End Try

        ' Restore the original CAT settings.
        CATcommand(CurrentMeter & _
                   CurrentTune & _
                   CurrentMode & _
                   CurrentFrequency, _
                   False, _
                   intTimeout)

        ' Clear the analysis flag.
        AnalysisInProgress = False

    End Sub 'AnalyzeSWR

    ''' <summary> Clear the specified plot. </summary>
    ''' <param name="PlotNr"> Plot number to clear.  Set to -1 to clear all plots. </param>
    ''' <param name="AddEmptyPoint"> If True, add an empty point to the plot (this clears any
    ''' existing points displayed on the plot). </param>
    Private Sub ClearPlot(ByVal PlotNr As Integer, ByVal AddEmptyPoint As Boolean)

        If PlotNr = -1 Then
            ' Clear all plots.

            For i As Integer = 0 To 4
                chartSWR.Series(i).Points.Clear()
                If AddEmptyPoint Then chartSWR.Series(i).Points.AddXY(0.0#, 0.0#)

            Next i
            lstSWR1.Items.Clear()
            lstSWR2.Items.Clear()
            lstSWR3.Items.Clear()
            lstSWR4.Items.Clear()
            lstSWR5.Items.Clear()

        Else
            ' Clear the selected plot.

            chartSWR.Series(PlotNr).Points.Clear()
            ' AnalyzeSWR and LoadCSVfile pass False so their first real point is not preceded by
            ' (0, 0).
            If AddEmptyPoint Then chartSWR.Series(PlotNr).Points.AddXY(0.0#, 0.0#)

            Select Case PlotNr
                Case 0 : lstSWR1.Items.Clear()
                Case 1 : lstSWR2.Items.Clear()
                Case 2 : lstSWR3.Items.Clear()
                Case 3 : lstSWR4.Items.Clear()
                Case 4 : lstSWR5.Items.Clear()

            End Select

        End If

    End Sub 'ClearPlot

    Private Sub FormatXaxis(ByVal strRegion As String, _
                            ByVal strBand As String, _
                            ByVal dblLowLimit As Double, _
                            ByVal dblHighLimit As Double)

        ' Check if a band is selected.
        Dim HaveBand As Boolean = (Band <> "")

        ' Check if inputs are valid.
        Dim HaveRegion As Boolean = (strRegion = "1") Or (strRegion = "2") Or (strRegion = "3")

        ' Does nothing unless Band is set and strRegion is 1, 2 or 3.
        If HaveRegion And HaveBand Then
            ' Need both Region and Band...

            ' Calculate difference between low and high limits.
            Dim delta As Integer = CInt(Math.Round(1000 * dblHighLimit) - _
                                        Math.Round(1000 * dblLowLimit))

            ' Define size of tickmark based on delta value.
            Dim tickmark As Integer
            ' delta is the span in kHz after rounding each limit to whole kHz. For example, 7.000
            ' to 7.300 gives 300, which selects a 50 kHz tick: labels every 0.05 MHz and minor
            ' grid every 0.025 MHz. The cases cover every integer, so tickmark is always set.
            Select Case delta
                Case Is < 100    ' < 100 KHz
                    tickmark = 10

                Case 100 To 199  ' 100 - 199 KHz
                    tickmark = 25

                Case 200 To 500  ' 200 - 500 KHz
                    tickmark = 50

                Case 501 To 2000 ' 501 - 2000 KHz
                    tickmark = 200

                Case Is > 2000   ' > 2000 KHz
                    tickmark = 500

            End Select

            ' Set data limits and tickmark intervals for the X-axis.
            chartSWR.ChartAreas(0).AxisX.Minimum = dblLowLimit
            chartSWR.ChartAreas(0).AxisX.Maximum = dblHighLimit
            ' Intervals are in MHz: tickmark is in kHz, so it is divided by 1000, and by 2000 for
            ' half steps.
            chartSWR.ChartAreas(0).AxisX.LabelStyle.Interval = tickmark / 1000.0#
            chartSWR.ChartAreas(0).AxisX.MajorGrid.Interval = tickmark / 1000.0#
            chartSWR.ChartAreas(0).AxisX.MinorGrid.Interval = tickmark / 2000.0#
            chartSWR.ChartAreas(0).AxisX.MinorTickMark.Interval = tickmark / 2000.0#
            chartSWR.ChartAreas(0).AxisX.MajorTickMark.Interval = tickmark / 1000.0#

        End If

    End Sub 'FormatXaxis

    Private Sub FormatYaxis(ByVal dblMaxSWR As Double)

        ' Set values for Y axis.
        chartSWR.ChartAreas(0).AxisY.Title = "SWR"
        chartSWR.ChartAreas(0).AxisY.Minimum = 1.0#
        chartSWR.ChartAreas(0).AxisY.Maximum = dblMaxSWR
        chartSWR.ChartAreas(0).AxisY.LabelStyle.Format = "#.0#"
        ' The Y axis runs from 1.0 to dblMaxSWR, with labels every quarter of the span and major
        ' grid every eighth. For example, 5 gives labels every 1.0 and grid every 0.5. dblMaxSWR
        ' must exceed 1 for the intervals to be positive; the tool strip control's range is 2 to
        ' 10.
        chartSWR.ChartAreas(0).AxisY.LabelStyle.Interval = (dblMaxSWR - 1.0#) / 4.0#
        chartSWR.ChartAreas(0).AxisY.MajorGrid.Interval = (dblMaxSWR - 1.0#) / 8.0#
        chartSWR.ChartAreas(0).AxisY.MajorTickMark.Interval = (dblMaxSWR - 1.0#) / 4.0#

    End Sub 'FormatYaxis

    Private Sub LoadCSVfile()

        Try
            ' Initialize error string.
            Dim strErrMsg As String = ""

            ' Ask user for .csv file name.
            dlgLoadCSV.DefaultExt = "csv"
            dlgLoadCSV.Filter = "CSV files (*.csv)|*.csv|All files (*.*)|*.*"
            dlgLoadCSV.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
            If dlgLoadCSV.ShowDialog() = Windows.Forms.DialogResult.OK Then

                ' Declare data structures to store info from .csv file.
                ' Create array for starting frequencies and SWR values.
                Dim dblFreq() As Double             ' SWR plot frequency row #0.
                Dim strBand As String               ' Frequency band.
                Dim intPlots() As Integer           ' SWR plot numbers.
                Dim dblSWR(,) As Double             ' SWR data array.
                Dim intNrPoints As Integer          ' Number of points in SWR plot.

                ' Open the .csv file and read contents.
                Dim strFile As String = ""          ' SWR .csv file contents.
                Dim strLines() As String            ' File split into array of lines.
                If Not ReadTextFile(dlgLoadCSV.FileName, strFile, strErrMsg) Then

                    ' Error reading file.
                    Throw New ApplicationException(strErrMsg)

                ElseIf strFile.Length = 0 Then

                    ' No data.
                    Throw New ApplicationException("File is empty!")

                End If

                ' Replace all newline characters with "|".
                strFile = Replace(strFile, vbCrLf, "|")
                ' CRLF pairs were already turned into one "|", so a CRLF is not counted as two
                ' line breaks. Lone CR or LF characters are converted here.
                strFile = Replace(strFile, vbCr, "|")
                strFile = Replace(strFile, vbLf, "|")

                ' Strip trailing '|' characters.
                Do Until Microsoft.VisualBasic.Right(strFile, 1) <> "|"

                    ' Strip last character.
                    strFile = Microsoft.VisualBasic.Left(strFile, strFile.Length - 1)

                Loop

                ' Split data into separate lines.
                strLines = Split(strFile, "|")
                ' Trailing "|" characters were stripped, so blank lines at the end are ignored. A
                ' file holding only line breaks reduces to "" and fails this check.
                If strLines.Length < 2 Then

                    ' Not enough data.
                    Throw New ApplicationException("Invalid file format!")

                End If

                ' Get frequencies in .csv file.
                Dim strItems() As String            ' Frequencies for each SWR.
                strItems = Split(strLines(0), ",")
                ' intNrPoints is one less than the number of frequency values, which matches
                ' NrPoints for a saved sweep. Example: "Frequency, 7.000, ..., 7.300" with 11
                ' values splits into 12 items, giving intNrPoints 10. The arrays below are sized 0
                ' To intNrPoints so they hold all 11.
                intNrPoints = strItems.Length - 2

                ' Make sure line starts out with "frequency, " string.
                If UCase(strItems(0)) <> UCase("Frequency") Then
                    Throw New ApplicationException("Invalid file format!")
                End If

                ' An SWR plot can't start with fewer than 2 frequencies.
                If intNrPoints < 1 Then
                    ' At least two frequency values are required.
                    Throw New ApplicationException("Invalid file format!")
                End If

                ' Allocate data array.
                ReDim dblFreq(intNrPoints)

                For i As Integer = 0 To intNrPoints
                    ' Splitting on "," leaves a leading space on each value, which CDbl accepts. A
                    ' non-numeric value throws and ends the load.
                    dblFreq(i) = CDbl(strItems(i + 1))
                Next i

                ' Get the stored SWR values.
                ReDim intPlots(strLines.Length - 2)
                ReDim dblSWR(strLines.Length - 2, intNrPoints)
                For i As Integer = 1 To strLines.Length - 1
                    ' Split the data around the commas and see if we have the
                    ' correct number of elements.
                    strItems = Split(strLines(i), ",")

                    ' Check validity of Plot label.
                    If Not UCase(strItems(0)) Like UCase("Plot [#]#") Then

                        ' Line doesn't start with "Plot [#]#".
                        Throw New ApplicationException("Invalid file format!")

                    ElseIf strItems.Length - 2 <> intNrPoints Then

                        ' Improper data length.
                        Throw New ApplicationException("Invalid file format!")

                    Else

                        ' Data is good--store it in the array.
                        strItems(0) = Replace(strItems(0), "Plot #", "", Compare:=CompareMethod.Text)
                        ' The pattern "Plot [#]#" accepts "Plot #" followed by one digit, in any
                        ' case. Only digits 1 to 5 map to an existing series, so other digits fail
                        ' when plotted and end the load in the Catch. A plot number that appears
                        ' twice is loaded twice, and the last row wins.
                        intPlots(i - 1) = CInt(strItems(0)) - 1

                        ' Add starting value to the array.
                        For j As Integer = 0 To intNrPoints
                            dblSWR(i - 1, j) = CDbl(strItems(j + 1))
                        Next j

                    End If

                Next i

                ' Verify that the band is correct for the frequency range.
                strBand = GetBand(dblFreq(0))

                If strBand = "" Then
                    Throw New ApplicationException("Invalid frequency range!")
                End If

                ' This second check looks at dblFreq(intNrPoints), the last value, and its band is
                ' the one kept. Band and NrPoints are set before plotting because both
                ' setters clear every plot. Plots absent from the file therefore end up empty.
                strBand = GetBand(dblFreq(intNrPoints))

                If strBand = "" Then
                    Throw New ApplicationException("Invalid frequency range!")
                End If

                ' Change band.
                Band = strBand

                ' Set number of points.
                NrPoints = intNrPoints

                ' Plot the values in .csv file.
                For i As Integer = 0 To intPlots.Length - 1
                    ' Clear the selected plot.
                    ClearPlot(intPlots(i), False)

                    ' Add points to plot.
                    Dim tmpSWRstr As String = ""
                    ' Each loaded plot gets intNrPoints + 1 points, which is enough for HavePlot.
                    ' The frequency is right-aligned in 6 characters and the SWR in 4, so 7.03 and
                    ' 1.5 give " 7.030 MHz =  1.5:1".
                    For j As Integer = 0 To intNrPoints
                        ' Plot the data.
                        chartSWR.Series(intPlots(i)).Points.AddXY(dblFreq(j), dblSWR(i, j))

                        ' Add data to window.
                        tmpSWRstr = Microsoft.VisualBasic.Right(Space(6) & Format(dblFreq(j), "#0.000"), 6) & _
                                    " MHz = " & _
                                    Microsoft.VisualBasic.Right(Space(4) & Format(dblSWR(i, j), "#0.0"), 4) & _
                                    ":1"
                        Select Case intPlots(i)
                            Case 0 : lstSWR1.Items.Add(tmpSWRstr)
                            Case 1 : lstSWR2.Items.Add(tmpSWRstr)
                            Case 2 : lstSWR3.Items.Add(tmpSWRstr)
                            Case 3 : lstSWR4.Items.Add(tmpSWRstr)
                            Case 4 : lstSWR5.Items.Add(tmpSWRstr)
                        End Select

                    Next j

                Next i

                ' Refresh screen.
                Me.Refresh()

                ' Allow other events to fire.
                Application.DoEvents()

            End If

        Catch ex As Exception

            ' Display the error.
            MsgBox("Could not load .csv file!" & vbCrLf & _
                    vbCrLf & _
                    "ERROR:  " & ex.Message, _
                    MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, _
                    "LOAD FILE ERROR!")

        End Try

    End Sub 'LoadCSVfile

    ''' <summary>
    ''' Builds the tool strip items in code. Their Name values are what tsMain_ItemClicked matches
    ''' on.
    ''' </summary>
    Private Sub SetupToolStrip()

        ' Allow toolstrip to setup itself without triggering any event handlers.
        IsSetup = True

        ' Create toolstrip items.
        tslblRegion = New System.Windows.Forms.ToolStripLabel("ITU Region")
        tslblRegion.Name = "tslblRegion"

        Dim tsSeparator1 As New System.Windows.Forms.ToolStripSeparator

        tsbtnPrint = New System.Windows.Forms.ToolStripButton
        tsbtnPrint.Name = "tsbtnPrint"
        tsbtnPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        tsbtnPrint.Image = My.Resources.printer_blue
        tsbtnPrint.Text = "Print"
        tsbtnPrint.ToolTipText = "Print SWR chart."

        tsbtnPreview = New System.Windows.Forms.ToolStripButton
        tsbtnPreview.Name = "tsbtnPreview"
        tsbtnPreview.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        tsbtnPreview.Image = My.Resources.printer_blue_yellow
        tsbtnPreview.Text = "Print Preview"
        tsbtnPreview.ToolTipText = "Preview SWR chart."

        Dim tsSeparator2 As New System.Windows.Forms.ToolStripSeparator

        tslblMaxSWR = New System.Windows.Forms.ToolStripLabel("Max SWR")
        tslblMaxSWR.Name = "tslblMaxSWR"
        tslblMaxSWR.ToolTipText = "Set maximum SWR."

        tsudMaxSWR = New ToolStripNumericUpDown
        ' The handler is attached before Value is assigned below, so that assignment fires it;
        ' IsSetup turns it into a no-op.
        AddHandler tsudMaxSWR.ValueChanged, AddressOf tsudMaxSWR_ValueChanged
        tsudMaxSWR.Name = "tsudMaxSWR"
        tsudMaxSWR.Minimum = 2
        tsudMaxSWR.Maximum = 10
        ' CInt rounds a fractional stored MaxSWR to a whole number.
        tsudMaxSWR.Value = CInt(MaxSWR)
        tsudMaxSWR.ToolTipText = "Set maximum SWR."

        Dim tsSeparator3 As New System.Windows.Forms.ToolStripSeparator

        tsbtnLoadCSV = New System.Windows.Forms.ToolStripButton
        tsbtnLoadCSV.Name = "tsbtnLoadCSV"
        tsbtnLoadCSV.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        tsbtnLoadCSV.Image = My.Resources.floppy_white
        tsbtnLoadCSV.Text = "Load CSV"
        tsbtnLoadCSV.ToolTipText = "Load CSV file."

        tsbtnSetup = New System.Windows.Forms.ToolStripButton
        tsbtnSetup.Name = "tsbtnSetup"
        tsbtnSetup.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        tsbtnSetup.Image = My.Resources.tools_orange
        tsbtnSetup.Text = "Setup"
        tsbtnSetup.ToolTipText = "Setup program."
        ' Right-aligned items stack from the right edge in the order they are added. The AddRange
        ' order below therefore puts Exit rightmost and Setup leftmost of this group.
        tsbtnSetup.Alignment = Windows.Forms.ToolStripItemAlignment.Right

        tsbtnHelp = New System.Windows.Forms.ToolStripButton
        tsbtnHelp.Name = "tsbtnHelp"
        tsbtnHelp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        tsbtnHelp.Image = My.Resources.help_olive
        tsbtnHelp.Text = "Help"
        tsbtnHelp.ToolTipText = "Display on-screen help."
        tsbtnHelp.Alignment = Windows.Forms.ToolStripItemAlignment.Right

        tsbtnAbout = New System.Windows.Forms.ToolStripButton
        tsbtnAbout.Name = "tsbtnAbout"
        tsbtnAbout.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        tsbtnAbout.Image = My.Resources.info_blue
        tsbtnAbout.Text = "About"
        tsbtnAbout.ToolTipText = "Display program information."
        tsbtnAbout.Alignment = Windows.Forms.ToolStripItemAlignment.Right

        tsbtnMinimize = New System.Windows.Forms.ToolStripButton
        tsbtnMinimize.Name = "tsbtnMinimize"
        tsbtnMinimize.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        tsbtnMinimize.Image = My.Resources.minimize_gray
        tsbtnMinimize.Text = "Minimize"
        tsbtnMinimize.ToolTipText = "Minimize window."
        tsbtnMinimize.Alignment = Windows.Forms.ToolStripItemAlignment.Right

        tsbtnExit = New System.Windows.Forms.ToolStripButton
        tsbtnExit.Name = "tsbtnExit"
        tsbtnExit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        tsbtnExit.Image = My.Resources.exit_red
        tsbtnExit.Text = "Exit Program"
        tsbtnExit.ToolTipText = "Exit program."
        tsbtnExit.Alignment = Windows.Forms.ToolStripItemAlignment.Right

        ' Add items to toolstrip.
        tsMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {tslblRegion, _
                                                                        tsSeparator1, _
                                                                        tsbtnPrint, _
                                                                        tsbtnPreview, _
                                                                        tsSeparator2, _
                                                                        tslblMaxSWR, _
                                                                        tsudMaxSWR, _
                                                                        tsSeparator3, _
                                                                        tsbtnLoadCSV, _
                                                                        tsbtnExit, _
                                                                        tsbtnMinimize, _
                                                                        tsbtnAbout, _
                                                                        tsbtnHelp, _
                                                                        tsbtnSetup})

        ' Tidy up the toolstrip.
        tsMain.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden

        ' Setup is done.
        IsSetup = False

    End Sub 'SetupToolStrip

    Private Sub PrintSWRdata(ByVal IsPreview As Boolean)

        ' Create a (new) document to print.
        Dim pd As New System.Drawing.Printing.PrintDocument
        AddHandler pd.PrintPage, AddressOf pd_PrintPage

        ' Create a dialog box widget.
        Dim dlg As Object = Nothing

        ' dlg is typed Object so either dialog type can be used through late binding for Document,
        ' ShowDialog and dispose.
        If IsPreview Then
            ' Display print preview dialog.

            ' Create a print preview dialog widget.
            dlg = New PrintPreviewDialog
            ' Centres a 600 x 800 preview on the primary screen's working area; a 1920 x 1040 area
            ' gives 660, 120.
            Dim wx As Integer = CInt((Screen.PrimaryScreen.WorkingArea.Width - 600) / 2)
            Dim wy As Integer = CInt((Screen.PrimaryScreen.WorkingArea.Height - 800) / 2)
            ' Set the initial dialog size.
            dlg.SetDesktopBounds(wx, wy, 600, 800)

            ' The preview draws its page while it is shown, from the first present plot.
            Me.PlotNumber = 0
            Do While Me.PlotNumber < 4 AndAlso Not HavePlot(Me.PlotNumber)
                Me.PlotNumber += 1
            Loop

        Else
            ' Create a print dialog.

            ' Create a print dialog widget.
            dlg = New PrintDialog

        End If

        dlg.Document = pd

        If dlg.ShowDialog = DialogResult.OK Then
            ' Print the document.

            Dim saveCursor As System.Windows.Forms.Cursor

            ' Set mouse cursor to hourglass.
            saveCursor = Me.Cursor
            Me.Cursor = Cursors.WaitCursor

            Try
                ' Print any plots that are present.
                For PlotNumber As Integer = 0 To 4
                    If HavePlot(PlotNumber) Then
                        ' Each present plot prints as its own one-page document. PlotNumber tells
                        ' pd_PrintPage which list to print, since the PrintPage handler receives
                        ' no other argument for it.
                        Me.PlotNumber = PlotNumber
                        pd.Print()
                    End If
                Next PlotNumber
            Catch ex As Exception

                MsgBox("Error printing SWR data!" & vbCrLf & _
                       vbCrLf & _
                       "ERROR:  " & ex.Message, _
                       MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, _
                       "PRINT ERROR!")

            End Try

            ' Restore mouse cursor.
            Me.Cursor = saveCursor

        End If
        dlg.dispose()

        pd.Dispose()

    End Sub 'PrintSWRdata

    Private Sub pd_PrintPage(ByVal sender As Object, _
                             ByVal ev As System.Drawing.Printing.PrintPageEventArgs)

        Dim xpos As Single = 0.0F
        Dim ypos As Single = 0.0F
        Dim ystart As Integer
        Dim pmleft As Single = ev.MarginBounds.Left
        Dim pmright As Single = ev.MarginBounds.Right
        Dim pmtop As Single = ev.MarginBounds.Top
        Dim pmbottom As Single = ev.MarginBounds.Bottom
        Dim ItemToPrint As String = Nothing
        Dim objSF As New System.Drawing.StringFormat

        ' Print the chart at the top of the page.
        Dim rect1 As Rectangle
        ' The chart is drawn at the top-left margin at its on-screen size. Printer page units
        ' default to hundredths of an inch, so the 680 x 292 chart prints at about 6.8 x 2.92
        ' inches.
        rect1 = New Rectangle(New Point(CInt(pmleft), CInt(pmtop)), chartSWR.Size)

        ' Paint the chart onto the page.
        chartSWR.Printing.PrintPaint(ev.Graphics, rect1)

        ' Set font.
        printFont = New Font("Arial", 12, FontStyle.Regular)

        ' Set the distance from the top of the page to the print area, including 2 blank lines.
        ystart = CInt(pmtop + chartSWR.Height + (2 * printFont.Height))

        ' Get the number of items in the selected plot's list.
        Dim ItemCount As Integer
        Select Case PlotNumber
            Case 0 : ItemCount = lstSWR1.Items.Count
            Case 1 : ItemCount = lstSWR2.Items.Count
            Case 2 : ItemCount = lstSWR3.Items.Count
            Case 3 : ItemCount = lstSWR4.Items.Count
            Case 4 : ItemCount = lstSWR5.Items.Count
        End Select

        ' Print each line of the plot's list.
        For ItemNr As Integer = 0 To ItemCount - 1

            ' Set x position.
            If ItemNr < 25 Then
                ' Up to 50 lines fit. Items 0 to 24 go in a left column at 2.5 times the left
                ' margin. Later items go in a column at 2 times the left margin plus half the
                ' printable width, with rows repeating every 25. With margins at 100 and 750, the
                ' columns start at 250 and 525.
                xpos = CSng(2.5 * pmleft)

            Else
                xpos = 2 * pmleft + ((pmright - pmleft) / 2)

            End If

            ' Set y position.
            ypos = ystart + ((ItemNr Mod 25) * printFont.Height)

            ' Print the data.
            Select Case PlotNumber
                Case 0 : ItemToPrint = CStr(lstSWR1.Items.Item(ItemNr))
                Case 1 : ItemToPrint = CStr(lstSWR2.Items.Item(ItemNr))
                Case 2 : ItemToPrint = CStr(lstSWR3.Items.Item(ItemNr))
                Case 3 : ItemToPrint = CStr(lstSWR4.Items.Item(ItemNr))
                Case 4 : ItemToPrint = CStr(lstSWR5.Items.Item(ItemNr))

            End Select
            objSF.Alignment = System.Drawing.StringAlignment.Near
            PrintString(ev.Graphics, ItemToPrint, printFont, New SolidBrush(PlotColor(PlotNumber)), xpos, ypos, objSF)

        Next ItemNr

        ' Create footer print string.
        ItemToPrint = "SWRplotter.exe by John Doe, N0CALL"

        ' Create footer font.
        printFont = New Font("Times New Roman", 8, FontStyle.Italic)

        ' Create footer string format.
        objSF.Alignment = System.Drawing.StringAlignment.Center

        ' Create footer position.
        xpos = (pmleft + pmright) / 2
        ' Two centred footer lines, the lower one ending at the bottom margin.
        ypos = pmbottom - (2 * printFont.Height)

        ' Print footer string.
        PrintString(ev.Graphics, ItemToPrint, printFont, Brushes.Black, xpos, ypos, objSF)

        ' Create footer trademark string.
        ItemToPrint = String.Concat(MyCopyright, " -- Example Radio Works")

        ' Create footer font.
        printFont = New Font("Times New Roman", 8, FontStyle.Italic)

        ' Create footer string format.
        objSF.Alignment = System.Drawing.StringAlignment.Center

        ' Create footer position.
        xpos = (pmleft + pmright) / 2
        ypos = pmbottom - printFont.Height

        ' Print footer trademark string.
        PrintString(ev.Graphics, ItemToPrint, printFont, Brushes.Black, xpos, ypos, objSF)

        ' Every call produces exactly one page.
        ev.HasMorePages = False

    End Sub 'pd_PrintPage

    ''' <summary>
    ''' Draw a string on a printed page at (x, y). It is drawn at the origin of a moved page, because
    ''' Mono's printer graphics take a string's own position in points, not in the page unit.
    ''' </summary>
    Private Sub PrintString(ByVal g As Graphics, _
                            ByVal strText As String, _
                            ByVal TextFont As Font, _
                            ByVal TextBrush As Brush, _
                            ByVal x As Single, _
                            ByVal y As Single, _
                            ByVal TextFormat As StringFormat)

        Dim state As System.Drawing.Drawing2D.GraphicsState = g.Save()
        g.TranslateTransform(x, y)
        g.DrawString(strText, TextFont, TextBrush, 0, 0, TextFormat)
        g.Restore(state)

    End Sub 'PrintString

#End Region

#End Region

#Region " Data Members "

    Private ts As System.Windows.Forms.ToolStrip
    Private tmr As System.Windows.Forms.Timer
    ''' <summary>
    ''' Band edges in MHz for the current band, from GetBandLimits; AnalyzeSWR clamps the sweep
    ''' limits to them.
    ''' </summary>
    Private LowLimit As Double
    Private HighLimit As Double
    ''' <summary>
    ''' True from the start of AnalyzeSWR until after its settings restore. The timer tick reads it,
    ''' and btnStop clears it to abort a sweep.
    ''' </summary>
    Private AnalysisInProgress As Boolean = False
    Private IsSetup As Boolean = False
    Private tslblRegion As System.Windows.Forms.ToolStripLabel
    Private tsbtnPrint As System.Windows.Forms.ToolStripButton
    Private tsbtnPreview As System.Windows.Forms.ToolStripButton
    Private tslblMaxSWR As System.Windows.Forms.ToolStripLabel
    Private tsudMaxSWR As ToolStripNumericUpDown
    Private tsbtnLoadCSV As System.Windows.Forms.ToolStripButton
    Private tsbtnSetup As System.Windows.Forms.ToolStripButton
    Private tsbtnHelp As System.Windows.Forms.ToolStripButton
    Private tsbtnAbout As System.Windows.Forms.ToolStripButton
    Private tsbtnMinimize As System.Windows.Forms.ToolStripButton
    Private tsbtnExit As System.Windows.Forms.ToolStripButton
    Private printFont As Font
    Private SWRchartGraphics As System.Drawing.Graphics
    Private ChartImage As Bitmap
    Private propBand As String = ""
    ''' <summary>
    ''' Plot index handed to pd_PrintPage for the page being printed.
    ''' </summary>
    Private PlotNumber As Integer

#End Region

End Class
