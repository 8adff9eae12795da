''' <summary>
''' Covers a first start with no setup file. A splash screen shows and a setup file is written with
''' an empty port and default values. Then the setup dialog asks for the port. Once it is answered
''' with COM3 and region 1, the main form opens with the port open, the band limits loaded, the
''' region shown, a good CAT status and the splash closed.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub FirstStartCreatesTheSetupFileAsksForThePortAndOpensIt()
        Dim splashShown As Boolean
        Dim newSetup As String = ""
        Using p As New Driver(Region:=Nothing, OnSetup:=Sub(setup)
                                                             ' This runs while the setup dialog is open, so it
                                                             ' sees the splash and the setup file as they stand
                                                             ' before OK.
                                                             splashShown = Driver.WaitForm(Of frmSplash)() IsNot Nothing
                                                             newSetup = File.ReadAllText(Driver.SetupFile)
                                                             setup.Invoke(Sub()
                                                                              setup.cboCOMport.Text = "COM3"
                                                                              setup.optRegion1.Checked = True
                                                                              setup.btnOK.PerformClick()
                                                                          End Sub)
                                                         End Sub)
            Assert.True(splashShown)
            Assert.Contains("<COMport />", newSetup)
            Assert.Contains("<Timeout>500</Timeout>", newSetup)
            Assert.Equal("SWR Plotter by N0CALL (Version 1.0.0)", p.UI(Function() p.Main.Text))
            ' comCAT and dsBandLimits are the program's module-level state, so they are read
            ' directly from the test's thread.
            Assert.True(comCAT.IsOpen)
            Assert.Equal(10, dsBandLimits.Tables("Band_Limits").Rows.Count)
            Assert.Equal("ITU Region 1", p.ToolButton("tslblRegion").Text)
            Assert.Equal("CAT Communications Okay.", p.UI(Function() p.Main.lblStatus.Text))
            Assert.False(Application.OpenForms.OfType(Of frmSplash)().Any())
        End Using
    End Sub

End Class
