Imports System.Reflection

Public Class LimitsTests

    <Fact>
    Public Sub LimitBoxesTakeOnlyDigitsPointAndBackspace()
        Using p As New Driver()
            ' OnKeyPress is protected, so it is called by reflection. It raises KeyPress as typing
            ' would, and e.Handled then tells whether the box refused the key.
            Dim onKeyPress As MethodInfo = GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance)
            For Each box As TextBox In {p.Main.txtLowLimit, p.Main.txtHighLimit}
                For Each key As Char In "7." & ControlChars.Back & "aZ -,"
                    Dim e As New KeyPressEventArgs(key)
                    p.UI(Sub() onKeyPress.Invoke(box, New Object() {e}))
                    ' Only '7', '.' and backspace pass; letters, space, minus and comma are
                    ' refused.
                    Assert.Equal(Not "7.".Contains(key) And key <> ControlChars.Back, e.Handled)
                Next key
            Next box
        End Using
    End Sub

    <Fact>
    Public Sub ChangingALimitClearsThePlotsAndTheTitleGoesOntoTheChart()
        Using p As New Driver()
            p.ChooseBand(p.Main.btn40m)
            p.Click(p.Main.btnStart1)
            ' Setting Text in code, with no key pressed, is enough to clear the plots and their
            ' lists.
            p.UI(Sub() p.Main.txtLowLimit.Text = "7.100")
            Assert.Equal(0, p.PlotCount())
            Assert.Equal(0, p.UI(Function() p.Main.lstSWR1.Items.Count))

            p.Click(p.Main.btnStart1)
            p.UI(Sub() p.Main.txtHighLimit.Text = "7.200")
            Assert.Equal(0, p.PlotCount())

            ' The title box's text is copied onto the chart title.
            p.UI(Sub() p.Main.txtTitle.Text = "Dipole at 10 m")
            Assert.Equal("Dipole at 10 m", p.Main.chartSWR.Titles(0).Text)
        End Using
    End Sub

    <Fact>
    Public Sub MaxSwrSetsTheSwrAxisAndIsSaved()
        Using p As New Driver()
            Dim maxSWR As ToolStripNumericUpDown = CType(p.ToolButton("tsudMaxSWR"), ToolStripNumericUpDown)
            Assert.Equal(5D, maxSWR.Value)
            p.UI(Sub() maxSWR.Value = 9)
            Dim axis As Axis = p.Main.chartSWR.ChartAreas(0).AxisY
            ' A maximum SWR of 9 gives a Y axis from 1 to 9, with labels every 2 and grid lines
            ' every 1.
            Assert.Equal({1.0, 9.0, 2.0, 1.0}, {axis.Minimum, axis.Maximum, axis.LabelStyle.Interval, axis.MajorGrid.Interval})
            Assert.Equal("9", SetupDataParameter("MaxSWR", ""))
        End Using
        ' After Dispose closes the program, the setup file on disk holds the new value.
        Assert.Contains("<MaxSWR>9</MaxSWR>", File.ReadAllText(Driver.SetupFile))
    End Sub

End Class
