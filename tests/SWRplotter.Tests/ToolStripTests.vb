Imports System.Drawing.Printing
Imports System.Reflection

''' <summary>
''' Tests the toolbar buttons through the Driver by checking what each produces: PDF pages, preview
''' pixels, dialog text, window state, and the setup saved on exit.
''' </summary>
Public Class ToolStripTests

    ''' <summary>
    ''' Printed pages are expected as PDF files in this folder under $HOME.
    ''' </summary>
    Private Shared ReadOnly PdfFolder As String = Path.Combine(Environment.GetEnvironmentVariable("HOME"), "PDF")

    ''' <summary>
    ''' Runs both plots and waits until Print is enabled. The caller owns the returned Driver and
    ''' must dispose it.
    ''' </summary>
    Private Shared Function TwoPlots() As Driver
        Dim p As New Driver()
        p.ChooseBand(p.Main.btn40m)
        p.Click(p.Main.btnStart1)
        p.Click(p.Main.btnStart2)
        Driver.WaitUntil(Function() p.ToolButton("tsbtnPrint").Enabled)
        Return p
    End Function

    <Fact>
    Public Sub PrintGivesAPageForEachPlotWithItsPointsAndTheFooter()
        Using p As Driver = TwoPlots()
            ' Takes a snapshot of the existing PDFs so that only the files this print creates are
            ' counted.
            Dim before As String() = PdfFiles()
            p.PressTool("tsbtnPrint")
            Driver.Press(Driver.WaitForm(Of Form)(Function(f) f.Text = "Print"), "OK")
            Dim pages As String() = Nothing
            ' Waits for exactly two new files, one per plot. It also requires each file to be
            ' non-empty, so a file still being written is not read.
            Driver.WaitUntil(Function()
                                 pages = PdfFiles().Except(before).ToArray()
                                 Return pages.Length = 2 AndAlso pages.All(Function(f) New FileInfo(f).Length > 0)
                             End Function)
            Dim texts As String() = pages.Select(AddressOf PdfText).ToArray()
            For Each text As String In texts
                Assert.Contains("40m SWR Plot", text)
                Assert.Contains("7.000 MHz = 2.0:1", text)
                Assert.Contains("SWRplotter.exe by John Doe, N0CALL", text)
                Assert.Contains("Copyright © John Doe, N0CALL -- Example Radio Works", text)
            Next text
        End Using
    End Sub

    ''' <summary> The PDFs in ~/PDF, which cups-pdf creates when it writes its first job. </summary>
    Private Shared Function PdfFiles() As String()
        ' Returns an empty array until the folder exists, so Except in the print test works before
        ' the first job.
        Return If(Directory.Exists(PdfFolder), Directory.GetFiles(PdfFolder, "*.pdf"), New String() {})
    End Function

    ''' <summary>
    ''' Runs pdftotext in raw mode with its output sent to standard output. Runs of whitespace are
    ''' collapsed to single spaces so that phrases split across line breaks still match.
    ''' </summary>
    Private Shared Function PdfText(ByVal FileName As String) As String
        Dim info As New ProcessStartInfo("pdftotext", "-raw """ & FileName & """ -") With {
            .UseShellExecute = False, .RedirectStandardOutput = True}
        Using proc As Process = Process.Start(info)
            Return System.Text.RegularExpressions.Regex.Replace(proc.StandardOutput.ReadToEnd(), "\s+", " ")
        End Using
    End Function

    <Fact>
    Public Sub PrintPreviewShowsTheChartAndThePoints()
        Using p As New Driver()
            p.ChooseBand(p.Main.btn40m)
            p.Click(p.Main.btnStart2)
            ' Preview becomes available only after a plot has data.
            Driver.WaitUntil(Function() p.ToolButton("tsbtnPreview").Enabled)
            p.PressTool("tsbtnPreview")
            Dim preview As PrintPreviewDialog = Driver.WaitForm(Of PrintPreviewDialog)()
            Dim pages As PreviewPageInfo() = Nothing
            Driver.WaitUntil(Function()
                                 ' The preview control's private page_infos field stays Nothing
                                 ' until the pages are rendered, so the wait keeps reading it
                                 ' through reflection.
                                 pages = CType(GetType(PrintPreviewControl).GetField("page_infos", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(preview.PrintPreviewControl), PreviewPageInfo())
                                 Return pages IsNot Nothing
                             End Function)
            Assert.Equal(1, pages.Length)
            ' The page image is copied into a Bitmap so that GetPixel can read it.
            Dim page As New Bitmap(pages(0).Image)
            Dim curve As Color = PlotColor(1)
            Dim colours As New HashSet(Of Integer)
            ' Plot 1 is empty: the points in the lower half are plot 2's, in its colour.
            Dim coloursBelow As New HashSet(Of Integer)
            ' Samples every second pixel in both directions and sorts the colours into the upper
            ' and lower halves of the page.
            For y As Integer = 0 To page.Height - 1 Step 2
                For x As Integer = 0 To page.Width - 1 Step 2
                    If y < page.Height \ 2 Then colours.Add(page.GetPixel(x, y).ToArgb()) Else coloursBelow.Add(page.GetPixel(x, y).ToArgb())
                Next x
            Next y
            ' The upper half must contain plot 2's curve colour and DarkGray.
            Assert.Contains(curve.ToArgb(), colours)
            Assert.Contains(Color.DarkGray.ToArgb(), colours)
            Assert.Contains(curve.ToArgb(), coloursBelow)
            ' The dialog runs on the program's thread, so it is closed through Invoke.
            preview.Invoke(Sub() preview.Close())
        End Using
    End Sub

    <Fact>
    Public Sub HelpShowsHowToUseTheProgram()
        Using p As New Driver()
            p.PressTool("tsbtnHelp")
            Dim help As frmHelp = Driver.WaitForm(Of frmHelp)()
            ' Help text is read through Invoke because the form belongs to the program's thread.
            Assert.Contains("START ANALYSIS", CStr(help.Invoke(Function() help.txtHelp.Text)))
            help.Invoke(Sub() help.btnClose.PerformClick())
            ' Waits for disposal so the Driver is torn down only after the form is gone.
            Driver.WaitUntil(Function() help.IsDisposed)
        End Using
    End Sub

    <Fact>
    Public Sub AboutShowsTheProgramAndItsVersion()
        Using p As New Driver()
            p.PressTool("tsbtnAbout")
            Dim about As frmAboutWithDonations = Driver.WaitForm(Of frmAboutWithDonations)()
            Assert.Equal({"SWRplotter", "Version 1.0.0", "Copyright © John Doe, N0CALL"},
                         about.Invoke(Function() {about.lblName.Text, about.lblVersion.Text, about.lblCopyright.Text}))
            about.Invoke(Sub() about.btnOK.PerformClick())
            Driver.WaitUntil(Function() about.IsDisposed)
        End Using
    End Sub

    <Fact>
    Public Sub MinimizeMinimizesTheWindow()
        Using p As New Driver()
            p.PressTool("tsbtnMinimize")
            ' With no window manager, Xvfb leaves the window as it is: the form's own state is the one set.
            Dim state As FieldInfo = GetType(Form).GetField("window_state", BindingFlags.NonPublic Or BindingFlags.Instance)
            ' Polls the form's private window_state field instead of the on-screen window.
            Driver.WaitUntil(Function() CType(state.GetValue(p.Main), FormWindowState) = FormWindowState.Minimized)
        End Using
    End Sub

    <Fact>
    Public Sub ExitSavesTheSetupAndWindowPositionAndEndsTheProgram()
        ' This test and the next use different regions and positions, so a setup file left by one
        ' cannot make the other pass.
        CloseSavesTheSetupAndWindowPosition(Sub(p) p.PressTool("tsbtnExit"), "3", New Point(40, 30))
    End Sub

    <Fact>
    Public Sub ClosingTheWindowSavesTheSetupAndWindowPosition()
        ' Closed while a sweep runs, whose Application.DoEvents takes the close: the message loop
        ' reads the quit only after the sweep, with the window gone and, when the sweep ran inside
        ' a tick, tmrMain restarted.
        CloseSavesTheSetupAndWindowPosition(Sub(p)
                                                p.ChooseBand(p.Main.btn40m)
                                                p.Later(Sub()
                                                            ' The close is queued with BeginInvoke before Start
                                                            ' is pressed, so it is taken during the sweep rather
                                                            ' than before it.
                                                            p.Main.BeginInvoke(Sub() p.Main.Close())
                                                            p.Main.btnStart1.PerformClick()
                                                        End Sub)
                                            End Sub, "1", New Point(50, 20))
    End Sub

    ''' <summary>
    ''' Sets the region and location on the program's thread and runs the given close action. It
    ''' then waits for the form to be disposed and for the program thread to end, and checks the
    ''' serial port, the setup file and the saved window position.
    ''' </summary>
    Private Shared Sub CloseSavesTheSetupAndWindowPosition(ByVal Close As Action(Of Driver), ByVal Region As String, ByVal Position As Point)
        Using p As New Driver()
            p.UI(Sub()
                     p.Main.ITU_Region = Region
                     p.Main.Location = Position
                 End Sub)
            Close(p)
            Driver.WaitUntil(Function() p.Main.IsDisposed)
            ' Main returns by itself: the driver aborts the program's thread only after 3 s more.
            Assert.True(p.ProgramThread.Join(3000), "The program did not end.")
            Assert.False(comCAT.IsOpen)
            Assert.Contains("<ITU_Region>" & Region & "</ITU_Region>", File.ReadAllText(Driver.SetupFile))
            ' Reload reads the settings back from storage, so the comparison uses the saved
            ' position rather than the value held in memory.
            SWRplotter.My.MySettings.Default.Reload()
            Assert.Equal(Position, SWRplotter.My.MySettings.Default.MainWindowPosition)
        End Using
    End Sub

End Class
