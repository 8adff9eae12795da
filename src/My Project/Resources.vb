Namespace My.Resources

    ''' <summary>
    ''' The tool strip images, embedded in the program from the Resources folder. The art is
    ''' missing: each file there is a blank placeholder.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Friend ReadOnly Property printer_blue As Bitmap = GetImage("printer_blue")
        Friend ReadOnly Property printer_blue_yellow As Bitmap = GetImage("printer_blue_yellow")
        Friend ReadOnly Property floppy_white As Bitmap = GetImage("floppy_white")
        Friend ReadOnly Property tools_orange As Bitmap = GetImage("tools_orange")
        Friend ReadOnly Property help_olive As Bitmap = GetImage("help_olive")
        Friend ReadOnly Property info_blue As Bitmap = GetImage("info_blue")
        Friend ReadOnly Property minimize_gray As Bitmap = GetImage("minimize_gray")
        Friend ReadOnly Property exit_red As Bitmap = GetImage("exit_red")

        Private Function GetImage(ByVal Name As String) As Bitmap
            Return New Bitmap(Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream(Name & ".png"))
        End Function

    End Module

End Namespace
