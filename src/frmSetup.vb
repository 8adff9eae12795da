''' <summary>
''' A setup dialog that fills its controls from the stored setup data and the machine's serial ports
''' when it loads. When OK is clicked, it writes the control values back through SetupDataParameter
''' and saves the data set to the setup XML file. The dialog result is OK only when that save
''' succeeds. The window position is saved to My.Settings on every close and restored at the end of
''' Load.
''' </summary>
Public Class frmSetup

    Private Sub frmSetup_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        My.Settings.SetupWindowPosition = Me.Location
        My.Settings.Save()
    End Sub

    Private Sub frmSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim nr As Integer = My.Computer.Ports.SerialPortNames.Count
        ' With no serial ports, nr is 0 and this declares ports(-1), an empty array, so the combo
        ' box stays empty.
        Dim ports(nr - 1) As Integer
        Dim n As Integer = 0
        For Each s As String In My.Computer.Ports.SerialPortNames
            ' The names are turned into numbers so they sort numerically, e.g. COM1, COM10, COM3
            ' becomes 1, 3, 10 rather than text order.
            ports(n) = Val(Replace(s, "COM", ""))
            n = n + 1
        Next

        Array.Sort(ports)           ' sort ascending

        Me.cboCOMport.Items.Clear()
        For n = 0 To ports.Length - 1
            Me.cboCOMport.Items.Add("COM" & ports(n))
        Next

        Try
            If IO.Ports.SerialPort.GetPortNames().Contains(Trim(comCAT.PortName)) Then Me.cboCOMport.Text = comCAT.PortName
        Catch ex As Exception
            ' no valid COM port set yet
        End Try

        ' A stored value other than "1", "2" or "3" leaves every region option unchanged.
        Select Case SetupDataParameter("ITU_Region", Nothing)
            Case "1"
                optRegion1.Checked = True
            Case "2"
                optRegion2.Checked = True
            Case "3"
                optRegion3.Checked = True
        End Select

        ' Assigning a value outside the control's Minimum or Maximum raises an exception here.
        udPower.Value = SetupDataParameter("PowerLevel", "5")
        udPoints.Value = SetupDataParameter("NrPoints", "10")
        udTimeout.Value = SetupDataParameter("Timeout", "500")

        Me.Location = My.Settings.SetupWindowPosition
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        SetupDataParameter("COMport", Nothing) = Me.cboCOMport.Text
        ' Power is stored padded to three digits, e.g. 5 becomes "005".
        SetupDataParameter("PowerLevel", Nothing) = Format(udPower.Value, "000")
        SetupDataParameter("NrPoints", Nothing) = udPoints.Value
        SetupDataParameter("Timeout", Nothing) = udTimeout.Value
        If optRegion1.Checked Then
            SetupDataParameter("ITU_Region", Nothing) = "1"
        Else
            If optRegion2.Checked Then
                SetupDataParameter("ITU_Region", Nothing) = "2"
            Else
                If optRegion3.Checked Then
                    SetupDataParameter("ITU_Region", Nothing) = "3"
                Else
                    ' If no option is checked, region 2 is stored.
                    SetupDataParameter("ITU_Region", Nothing) = "2"
                End If
            End If
        End If

        Dim msgtext As String = ""

        ' DialogResult is set before Close, so the caller sees OK only after a successful save.
        If SaveXMLdata(modSWRplotter.SetupFileName, modSWRplotter.dsSetup, msgtext) Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Else
            MsgBox("Error saving setup data!" & vbCrLf & _
                   vbCrLf & _
                   "ERROR:  " & msgtext, _
                   MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, _
                   "SAVE SETUP ERROR!")
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End If
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
