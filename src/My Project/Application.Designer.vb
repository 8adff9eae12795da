Namespace My

    ''' <summary> The program's start: the application framework opens frmSWRplotter as the main form. </summary>
    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.SWRplotter.frmSWRplotter
        End Sub

    End Class

End Namespace
