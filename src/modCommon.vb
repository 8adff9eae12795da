''' <summary> Program information, the donation screen and the program's end, shared by the forms. </summary>
Module modCommon

#Region " Data Members "

    ''' <summary> Program name, which also names the setup file. </summary>
    Public MyName As String
    Public MyVersion As String
    Public MyDescription As String
    Public MyCopyright As String
    ''' <summary> Folder, with its trailing separator, of BandLimits.xml and the setup file: the program's own. </summary>
    Public MyDataPath As String

#End Region

#Region " Procedures "

    ''' <summary> Set the program information from the program's assembly. </summary>
    ''' <param name="VersionParts"> Number of parts of the assembly version in MyVersion (3 gives "1.0.0"). </param>
    Public Sub InitializeProgramInfo(ByVal VersionParts As Integer)

        Dim Info As New ApplicationServices.AssemblyInfo(Reflection.Assembly.GetExecutingAssembly())
        MyName = Info.AssemblyName
        MyVersion = Info.Version.ToString(VersionParts)
        MyDescription = Info.Description
        MyCopyright = Info.Copyright
        MyDataPath = String.Concat(Info.DirectoryPath, IO.Path.DirectorySeparatorChar)

    End Sub 'InitializeProgramInfo

    ''' <summary> Display the About screen with its donation note; the user closes it with its button. </summary>
    ''' <param name="Modal">   If True, wait until the user closes it. </param>
    ''' <param name="TopMost"> If True, keep it above the other windows. </param>
    Public Sub DisplayDonationScreen(ByVal Modal As Boolean, ByVal TopMost As Boolean)

        frmAboutWithDonations.TopMost = TopMost
        If Modal Then
            frmAboutWithDonations.ShowDialog()
            frmAboutWithDonations.Dispose()
        Else
            frmAboutWithDonations.Show()
        End If

    End Sub 'DisplayDonationScreen

    ''' <summary> Close the CAT port and end the program. </summary>
    ''' <param name="Immediate"> If True, end at once, without closing the forms. </param>
    Public Sub ExitProgram(ByVal Immediate As Boolean)

        comCAT.Close()
        If Immediate Then End

        ' Closing the main form runs its FormClosing, which saves the setup data and the window
        ' position. When its FormClosed calls back here, it is already closed and this Close does
        ' nothing.
        frmSWRplotter.Close()

        ' Mono posts the message loop's quit to the main form's window, which closing has just
        ' destroyed, and an Application.DoEvents running then drops it (tmrMain_Tick's does, and a
        ' tick restarts that timer even once the form has closed), so the program stayed now and
        ' then. With no main form the quit goes to a window that stays, and a timer quicker than
        ' tmrMain posts it until the message loop has taken it.
        My.Application.ApplicationContext.MainForm = Nothing
        Dim tmrQuit As New Timer With {.Interval = 10, .Enabled = True}
        AddHandler tmrQuit.Tick, Sub() Application.ExitThread()

    End Sub 'ExitProgram

#End Region

End Module
