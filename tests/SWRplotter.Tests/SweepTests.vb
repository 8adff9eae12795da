''' <summary>
''' Runs sweeps through the test Driver after pressing btn40m, then checks the chart series, the
''' lists of points and the radio settings that remain. Each test opens its own Driver in a Using
''' block and reads controls through p.UI, so the reads run on the program's thread. The third test
''' uses two timers so that Stop is pressed while the sweep is still running.
''' </summary>
Public Class SweepTests

    <Fact>
    Public Sub SweepPlotsAndListsEachPointAndRestoresTheRadio()
        Using p As New Driver()
            p.ChooseBand(p.Main.btn40m)
            p.Click(p.Main.btnStart1)
            Dim points As DataPointCollection = p.Main.chartSWR.Series(0).Points
            ' The default sweep gives 11 points, and lstSWR1 must list the same number.
            Assert.Equal(11, points.Count)
            Assert.Equal(11, p.UI(Function() p.Main.lstSWR1.Items.Count))
            ' The first list entry is the sweep's start frequency, in the padded text format the
            ' list uses.
            Assert.Equal(" 7.000 MHz =  2.0:1", p.UI(Function() p.Main.lstSWR1.Items(0)))
            ' Sorting by the first Y value puts the lowest SWR point first, and its frequency must
            ' fall between 7.07 and 7.13.
            Dim lowest As DataPoint = points.OrderBy(Function(pt) pt.YValues(0)).First()
            Assert.InRange(lowest.XValue, 7.07, 7.13)
            Assert.Equal(1, p.PlotCount())
            ' Each setting is queried with its first four characters followed by ";", and the
            ' reply must equal the whole string. This shows the sweep left those values on the
            ' radio.
            For Each setting As String In {"ZZFA00007100000", "ZZMD00", "ZZMT01", "ZZTO050"}
                Assert.Equal(setting, p.UI(Function() CATcommand(Left(setting, 4) & ";", True, 500)))
            Next setting
        End Using
    End Sub

    <Fact>
    Public Sub SweepClampsItsLimitsToTheBandSwapsThemAndKeepsThemApart()
        Using p As New Driver()
            p.ChooseBand(p.Main.btn40m)
            p.UI(Sub()
                     p.Main.txtLowLimit.Text = "7.250"
                     p.Main.txtHighLimit.Text = "6.900"
                 End Sub)
            ' Low 7.250 and high 6.900 are first swapped to 6.900 and 7.250, then the low limit is
            ' raised to 7.000, which gives "7.000 7.250".
            p.Click(p.Main.btnStart1)
            Assert.Equal("7.000 7.250", p.UI(Function() p.Main.txtLowLimit.Text & " " & p.Main.txtHighLimit.Text))

            ' Setting high equal to low (7.000) leaves no span. The sweep still starts at 7.000
            ' but covers about 0.001 to 0.002, so the limits are pushed apart.
            p.UI(Sub() p.Main.txtHighLimit.Text = "7.000")
            p.Click(p.Main.btnStart2)
            Dim points As DataPointCollection = p.Main.chartSWR.Series(1).Points
            Assert.Equal(7.0, points(0).XValue, 5)
            Assert.InRange(points(points.Count - 1).XValue - points(0).XValue, 0.00099, 0.002)
        End Using
    End Sub

    <Fact>
    Public Sub StopEndsTheSweepAndClearsThatPlot()
        Using p As New Driver()
            p.ChooseBand(p.Main.btn40m)
            ' 49 points make the sweep long enough for Stop to arrive partway through.
            p.UI(Sub() p.Main.NrPoints = 49)
            ' Start is pressed from a timer of the test's own when the program's timer is on: a click
            ' taken inside the program's tick, which holds that timer off, would run the sweep with no
            ' tick to enable Stop. Stop is pressed from the program's tick once it has enabled it.
            Dim started, finished As Boolean
            Dim starter As Timer = p.UI(Function() New Timer With {.Interval = 30})
            AddHandler starter.Tick, Sub()
                                         If started OrElse Not p.Main.tmrMain.Enabled Then Exit Sub
                                         started = True
                                         starter.Stop()
                                         p.Main.btnStart2.PerformClick()
                                         ' This line is reached only after PerformClick returns,
                                         ' that is, after the sweep has ended, and WaitUntil below
                                         ' polls this flag.
                                         finished = True
                                     End Sub
            p.UI(Sub()
                     AddHandler p.Main.tmrMain.Tick, Sub() If started And Not finished And p.Main.btnStop.Enabled Then p.Main.btnStop.PerformClick()
                     starter.Start()
                 End Sub)
            Driver.WaitUntil(Function() finished)
            ' The stopped plot keeps one point in its series, its list is emptied, and PlotCount
            ' drops to 0.
            Assert.Equal(1, p.Main.chartSWR.Series(1).Points.Count)
            Assert.Equal(0, p.UI(Function() p.Main.lstSWR2.Items.Count))
            Assert.Equal(0, p.PlotCount())
        End Using
    End Sub

End Class
