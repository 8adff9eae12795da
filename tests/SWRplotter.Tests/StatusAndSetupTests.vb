Public Class StatusAndSetupTests

    <Fact>
    Public Sub StatusLineAndStartButtonsFollowTheRadio()
        Using p As New Driver(PowerOff:=True)
            p.Click(p.Main.btn40m)
            Driver.WaitUntil(Function() p.UI(Function() p.Main.lblStatus.Text) = "PowerSDR is Off -- Press 'Start' button to turn on!")
            Assert.Equal(Color.Red, p.UI(Function() p.Main.lblStatus.BackColor))
            Assert.False(p.UI(Function() p.Main.btnStart1.Enabled Or p.Main.chartSWR.ChartAreas(0).Visible))

            p.UI(Sub() CATcommand("ZZPS1;", False, 1))
            Driver.WaitUntil(Function() p.UI(Function() p.Main.lblStatus.Text) = "CAT Communications Okay.")
            Assert.True(p.UI(Function() p.Main.btnStart5.Enabled And p.Main.chartSWR.ChartAreas(0).Visible))

            p.StandIn.Kill()
            Driver.WaitUntil(Function() p.UI(Function() p.Main.lblStatus.Text) = "CAT Communications Failure!")
            Assert.False(p.UI(Function() p.Main.btnStart1.Enabled))
        End Using
    End Sub

    <Fact>
    Public Sub SetupOkSavesTheSetupFileAndCancelDoesNot()
        Using p As New Driver()
            p.PressTool("tsbtnSetup")
            Dim setup As frmSetup = Driver.WaitForm(Of frmSetup)()
            setup.Invoke(Sub()
                             setup.cboCOMport.Text = "COM3"
                             setup.optRegion3.Checked = True
                             ' The power level is saved with three digits, so 20 is written as
                             ' "020".
                             setup.udPower.Value = 20
                             setup.udPoints.Value = 15
                             setup.udTimeout.Value = 700
                             setup.btnOK.PerformClick()
                         End Sub)
            ' The wait is for the region label because the settings are applied on the program's
            ' thread after the dialog closes.
            Driver.WaitUntil(Function() p.UI(Function() p.ToolButton("tslblRegion").Text) = "ITU Region 3")
            Dim saved As String = File.ReadAllText(Driver.SetupFile)
            Assert.Contains("<ITU_Region>3</ITU_Region>", saved)
            Assert.Contains("<PowerLevel>020</PowerLevel>", saved)
            Assert.Contains("<NrPoints>15</NrPoints>", saved)
            Assert.Contains("<Timeout>700</Timeout>", saved)
            Assert.True(comCAT.IsOpen)

            p.PressTool("tsbtnSetup")
            setup = Driver.WaitForm(Of frmSetup)()
            setup.Invoke(Sub()
                             setup.optRegion1.Checked = True
                             setup.btnCancel.PerformClick()
                         End Sub)
            Driver.WaitUntil(Function() setup.IsDisposed)
            ' After Cancel, both the file and the region stay as saved, although region 1 was
            ' checked.
            Assert.Equal(saved, File.ReadAllText(Driver.SetupFile))
            Assert.Equal("3", p.UI(Function() p.Main.ITU_Region))
        End Using
    End Sub

End Class
