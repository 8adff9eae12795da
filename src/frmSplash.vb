''' <summary>
''' The splash screen shown while the program starts. The main form disposes of it when its Load
''' ends; if that takes longer, it closes itself after the time given to Display.
''' </summary>
Public Class frmSplash

    ''' <summary> Show the splash screen. </summary>
    ''' <param name="strName">        Program name. </param>
    ''' <param name="strVersion">     Version text. </param>
    ''' <param name="strDescription"> Program description. </param>
    ''' <param name="strCopyright">   Copyright text. </param>
    ''' <param name="dblSeconds">     Time, in seconds, after which it closes itself. </param>
    ''' <param name="Modal">          If True, wait until it closes. </param>
    ''' <param name="TopMost">        If True, keep it above the other windows. </param>
    Public Sub Display(ByVal strName As String, _
                       ByVal strVersion As String, _
                       ByVal strDescription As String, _
                       ByVal strCopyright As String, _
                       ByVal dblSeconds As Double, _
                       ByVal Modal As Boolean, _
                       ByVal TopMost As Boolean)

        lblName.Text = strName
        lblVersion.Text = strVersion
        lblDescription.Text = strDescription
        lblCopyright.Text = strCopyright
        Me.TopMost = TopMost

        tmrSplash.Interval = CInt(dblSeconds * 1000)
        tmrSplash.Enabled = True

        If Modal Then
            Me.ShowDialog()
        Else
            ' Show it now, without waiting, although the caller keeps the message loop busy.
            Me.Show()
            Me.Refresh()
        End If

    End Sub 'Display

    Private Sub tmrSplash_Tick(ByVal sender As System.Object, _
                               ByVal e As System.EventArgs) _
                               Handles tmrSplash.Tick

        tmrSplash.Enabled = False
        Me.Close()

    End Sub 'tmrSplash_Tick

End Class
