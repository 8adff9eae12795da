''' <summary>
''' Saves and loads plots as CSV files and clears them. Saving writes a frequency row and one row
''' per plot. Loading sets the band, the number of points and the plots from the file. A bad file
''' shows a "LOAD FILE ERROR!" box instead. The buttons that open modal file dialogs are pressed
''' through Driver.Later or PressTool, and the dialogs are then answered from the test's thread.
''' </summary>
Public Class CsvTests

    ''' <summary>
    ''' The file lives in the folder that Driver makes the working folder, and each test overwrites
    ''' it.
    ''' </summary>
    Private Shared ReadOnly CsvFile As String = Path.Combine(Driver.Folder, "results.csv")

    ''' <summary> Loads the text as a CSV file through the tool strip; returns the error shown, if any. </summary>
    Private Shared Function LoadCsv(ByVal p As Driver, ByVal Text As String) As String
        File.WriteAllText(CsvFile, Text)
        p.PressTool("tsbtnLoadCSV")
        p.AnswerFile(p.Main.dlgLoadCSV, CsvFile)
        Dim message As String = ""
        ' The wait ends once tmrMain is enabled. Any error box that opens first is closed with OK,
        ' and its text is kept as the result.
        Driver.WaitUntil(Function()
                             If Application.OpenForms.Cast(Of Form)().Any(Function(f) f.Text = "LOAD FILE ERROR!") Then
                                 message = Driver.AnswerMessage("LOAD FILE ERROR!", "OK")
                             End If
                             Return p.UI(Function() p.Main.tmrMain.Enabled)
                         End Function)
        Return message
    End Function

    <Fact>
    Public Sub SaveWritesTheFrequencyRowAndOneRowPerPlot()
        Using p As New Driver()
            p.ChooseBand(p.Main.btn40m)
            p.Click(p.Main.btnStart1)
            p.Click(p.Main.btnStart3)
            ' The old file is deleted so that the File.Exists wait below sees only this save.
            File.Delete(CsvFile)
            Driver.WaitUntil(Function() p.Main.btnSave.Enabled)
            ' Later is used because PerformClick would block until the modal save dialog closes.
            p.Later(Sub() p.Main.btnSave.PerformClick())
            p.AnswerFile(p.Main.dlgSaveCSV, CsvFile)
            Driver.WaitUntil(Function() File.Exists(CsvFile))
            Dim lines As String() = File.ReadAllText(CsvFile).Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
            Assert.Equal(3, lines.Length)
            ' The setup file's NrPoints of 10 gives 11 frequencies, 0.030 MHz apart: (7.300 −
            ' 7.000) / 10.
            Assert.Equal("Frequency, 7.000, 7.030, 7.060, 7.090, 7.120, 7.150, 7.180, 7.210, 7.240, 7.270, 7.300", lines(0))
            Assert.StartsWith("Plot #1, 2, 1.63, 1.33, 1.07, ", lines(1))
            Assert.StartsWith("Plot #3, 2, 1.63, ", lines(2))
            ' Each row has 12 fields: the label and 11 values.
            Assert.Equal(12, lines(2).Split(","c).Length)
        End Using
    End Sub

    <Fact>
    Public Sub LoadSetsBandPointsAndPlotsFromTheFile()
        Using p As New Driver()
            p.ChooseBand(p.Main.btn40m)
            p.Click(p.Main.btnStart1)
            ' Four frequencies make three intervals, so NrPoints becomes 3. Plot #2 fills the
            ' second slot and removes the earlier plot 1.
            Assert.Equal("", LoadCsv(p, "Frequency, 14.000, 14.100, 14.200, 14.350" & vbCrLf & "Plot #2, 1.5, 1.2, 1.25, 2.0" & vbCrLf))
            Assert.Equal("20m", p.UI(Function() p.Main.Band))
            Assert.Equal(3, p.UI(Function() p.Main.NrPoints))
            Assert.Equal({False, True}, {p.UI(Function() p.Main.HavePlot(0)), p.UI(Function() p.Main.HavePlot(1))})
            ' The list shows one decimal, so 1.25 appears as 1.3.
            Assert.Equal({"14.000 MHz =  1.5:1", "14.100 MHz =  1.2:1", "14.200 MHz =  1.3:1", "14.350 MHz =  2.0:1"},
                         p.UI(Function() p.Main.lstSWR2.Items.Cast(Of String)().ToArray()))
            Assert.Equal(14.35, p.Main.chartSWR.Series(1).Points(3).XValue)
        End Using
    End Sub

    <Fact>
    Public Sub LoadRejectsEmptyMalformedAndOutOfBandFiles()
        Using p As New Driver()
            ' The files are, in order: empty, with no plot row, with a wrong first label, with a
            ' row shorter than the frequency row, and at 5 MHz, which is outside every band.
            Assert.Contains("File is empty!", LoadCsv(p, ""))
            Assert.Contains("Invalid file format!", LoadCsv(p, "Frequency, 7.000, 7.100" & vbCrLf))
            Assert.Contains("Invalid file format!", LoadCsv(p, "Freq, 7.000, 7.100" & vbCrLf & "Plot #1, 1.5, 1.6"))
            Assert.Contains("Invalid file format!", LoadCsv(p, "Frequency, 7.000, 7.100" & vbCrLf & "Plot #1, 1.5"))
            Assert.Contains("Invalid frequency range!", LoadCsv(p, "Frequency, 5.000, 5.100" & vbCrLf & "Plot #1, 1.5, 1.6"))
            ' No rejected file sets a band.
            Assert.Equal("", p.UI(Function() p.Main.Band))
        End Using
    End Sub

    <Fact>
    Public Sub ClearRemovesEveryPlotAndList()
        Using p As New Driver()
            p.ChooseBand(p.Main.btn40m)
            p.Click(p.Main.btnStart1)
            p.Click(p.Main.btnStart5)
            Assert.Equal(2, p.PlotCount())
            p.Click(p.Main.btnClear)
            Assert.Equal(0, p.PlotCount())
            Assert.Equal(0, p.UI(Function() p.Main.lstSWR5.Items.Count + p.Main.lstSWR1.Items.Count))
        End Using
    End Sub

End Class
