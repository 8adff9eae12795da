''' <summary>
''' Checks the band buttons. A band button fills both limit boxes, sets the chart title and the X
''' axis, and highlights itself while the other band buttons stay grey. The limits come from the ITU
''' region, which Driver writes into the setup file ("2" unless a test asks otherwise) and which can
''' also be changed on the running form. With no region, no band can be chosen.
''' </summary>
Public Class BandTests

    <Fact>
    Public Sub BandButtonSetsLimitsTitleAndAxisAndIsHighlighted()
        Using p As New Driver()
            p.ChooseBand(p.Main.btn40m)
            Assert.Equal("7.000", p.UI(Function() p.Main.txtLowLimit.Text))
            Assert.Equal("7.300", p.UI(Function() p.Main.txtHighLimit.Text))
            Assert.Equal("40m SWR Plot", p.UI(Function() p.Main.chartSWR.Titles(0).Text))
            Dim axis As Axis = p.Main.chartSWR.ChartAreas(0).AxisX
            ' From 7.000 to 7.300 MHz with an interval of 0.05, there is an X label every 50 kHz.
            Assert.Equal({7.0, 7.3, 0.05}, {axis.Minimum, axis.Maximum, axis.LabelStyle.Interval})
            Assert.Equal(Color.Aquamarine, p.UI(Function() p.Main.btn40m.BackColor))
            Assert.Equal(Color.Gainsboro, p.UI(Function() p.Main.btn20m.BackColor))
        End Using
    End Sub

    <Fact>
    Public Sub BandLimitsFollowTheRegionAndNoRegionAllowsNoBand()
        ' In region 1 the top of 40m is 7.200 MHz, while the default region 2 used above gives
        ' 7.300.
        Using p As New Driver(Region:="1")
            p.Click(p.Main.btn40m)
            Assert.Equal("7.200", p.UI(Function() p.Main.txtHighLimit.Text))
            p.UI(Sub() p.Main.ITU_Region = "3")
            ' Changing the region clears the chosen band.
            Assert.Equal("", p.UI(Function() p.Main.Band))
            p.Click(p.Main.btn80m)
            Assert.Equal("3.500 3.900", p.UI(Function() p.Main.txtLowLimit.Text & " " & p.Main.txtHighLimit.Text))
            p.UI(Sub() p.Main.ITU_Region = "")
            ' With an empty region, clicking a band leaves the band, the limit boxes and the
            ' button colour unset.
            p.Click(p.Main.btn80m)
            Assert.Equal("", p.UI(Function() p.Main.Band & p.Main.txtLowLimit.Text))
            Assert.Equal(Color.Gainsboro, p.UI(Function() p.Main.btn80m.BackColor))
        End Using
    End Sub

End Class
