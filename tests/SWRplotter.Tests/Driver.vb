Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the program as it starts itself (the application framework's Main, on its own thread),
''' with the PowerSDR stand-in linked as COM3 in the working folder, answers the donation screen,
''' and drives the main form from the test's thread. Disposing closes the program and the stand-in.
''' </summary>
Friend NotInheritable Class Driver
    Implements IDisposable

    Friend Shared ReadOnly Folder As String = AppDomain.CurrentDomain.BaseDirectory
    Friend Shared ReadOnly SetupFile As String = Path.Combine(Folder, "SWRplotter.xml")

    Friend ReadOnly StandIn As Process
    Friend ReadOnly Main As frmSWRplotter
    ''' <summary> Runs the program's Main; it ends by itself once the program has ended. </summary>
    Friend ReadOnly ProgramThread As Thread

    ''' <param name="Region"> ITU region of the setup file written first; Nothing starts with no setup file. </param>
    ''' <param name="PowerOff"> Start the stand-in powered off. </param>
    ''' <param name="OnSetup"> Answers the setup dialog, which opens when no COM port is set. </param>
    Friend Sub New(Optional ByVal Region As String = "2", _
                   Optional ByVal PowerOff As Boolean = False, _
                   Optional ByVal OnSetup As Action(Of frmSetup) = Nothing)

        Environment.CurrentDirectory = Folder
        File.Delete(SetupFile)
        If Region IsNot Nothing Then
            File.WriteAllText(SetupFile, "<SWRplotter><Setup><COMport>COM3</COMport><ITU_Region>" & Region & _
                              "</ITU_Region><PowerLevel>005</PowerLevel><NrPoints>10</NrPoints>" & _
                              "<Timeout>500</Timeout><MaxSWR>5</MaxSWR></Setup></SWRplotter>")
        End If
        StandIn = Process.Start(New ProcessStartInfo("mono", "PowerSDR.exe COM3 7.1" & If(PowerOff, " off", "")) With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .WorkingDirectory = Folder})
        StandIn.StandardOutput.ReadLine()

        ProgramThread = New Thread(Sub() SWRplotter.My.MyApplication.Main(New String() {}))
        ProgramThread.SetApartmentState(ApartmentState.STA)
        ProgramThread.Start()

        Dim about As frmAboutWithDonations = WaitForm(Of frmAboutWithDonations)()
        ' Mono posts a message loop's quit, with no main form, to its hidden foster window, whose
        ' messages go to the first thread that used Windows Forms in the process. That window now
        ' hands them to this program's thread, as when the program runs in its own process.
        Dim x11 As Type = GetType(Form).Assembly.GetType("System.Windows.Forms.XplatUIX11")
        Dim instance As Object = x11.GetMethod("GetInstance").Invoke(Nothing, Nothing)
        Dim foster As Object = x11.Assembly.GetType("System.Windows.Forms.Hwnd").GetMethod("ObjectFromHandle").Invoke(
            Nothing, New Object() {x11.GetField("FosterParent", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)})
        foster.GetType().GetProperty("Queue").SetValue(foster, x11.GetMethod("ThreadQueue", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(
            instance, New Object() {ProgramThread}))

        about.Invoke(Sub() about.btnOK.PerformClick())
        If Region Is Nothing Then OnSetup(WaitForm(Of frmSetup)())

        Main = WaitForm(Of frmSWRplotter)()
        WaitUntil(Function() UI(Function() Main.lblStatus.Text <> "<status>"))

    End Sub

    Friend Function UI(Of T)(ByVal f As Func(Of T)) As T
        Return CType(Main.Invoke(f), T)
    End Function

    Friend Sub UI(ByVal a As Action)
        Main.Invoke(a)
    End Sub

    ''' <summary> Starts an action that opens a modal dialog, without waiting for it. </summary>
    Friend Sub Later(ByVal a As Action)
        Main.BeginInvoke(a)
    End Sub

    ''' <summary> Clicks the button once the timer has enabled it, and waits for its work to end. </summary>
    Friend Sub Click(ByVal b As Button)
        WaitUntil(Function() b.Enabled)
        UI(Sub() b.PerformClick())
    End Sub

    Friend Function ToolButton(ByVal Name As String) As ToolStripItem
        Return UI(Function() Main.tsMain.Items(Name))
    End Function

    ''' <summary> Clicks a tool strip item as the mouse does, through the strip's ItemClicked, without waiting. </summary>
    Friend Sub PressTool(ByVal Name As String)
        Dim item As ToolStripItem = ToolButton(Name)
        Dim onItemClicked As MethodInfo = GetType(ToolStrip).GetMethod("OnItemClicked", BindingFlags.NonPublic Or BindingFlags.Instance)
        Later(Sub() onItemClicked.Invoke(Main.tsMain, New Object() {New ToolStripItemClickedEventArgs(item)}))
    End Sub

    ''' <summary> Chooses a band and waits for the timer to enable the Start buttons. </summary>
    Friend Sub ChooseBand(ByVal b As Button)
        Click(b)
        WaitUntil(Function() UI(Function() Main.btnStart1.Enabled))
    End Sub

    Friend Function PlotCount() As Integer
        Return UI(Function() Enumerable.Range(0, 5).Count(Function(i) Main.HavePlot(i)))
    End Function

    ''' <summary> Answers the open file dialog with FileName. </summary>
    Friend Sub AnswerFile(ByVal dlg As FileDialog, ByVal FileName As String)
        Dim combo As ComboBox = CType(GetType(FileDialog).GetField("fileNameComboBox", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dlg), ComboBox)
        Dim button As Button = CType(GetType(FileDialog).GetField("openSaveButton", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dlg), Button)
        WaitUntil(Function() button.Visible)
        button.Invoke(Sub()
                          combo.Text = FileName
                          button.PerformClick()
                      End Sub)
    End Sub

    ''' <summary> Waits for a message box with the caption, presses its button, and returns its text. </summary>
    Friend Shared Function AnswerMessage(ByVal Caption As String, ByVal ButtonText As String) As String
        Dim box As Form = WaitForm(Of Form)(Function(f) f.Text = Caption)
        Dim text As String = CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box))
        Press(box, ButtonText)
        Return text
    End Function

    ''' <summary> Presses the button of the form (or of its child controls) with the text. </summary>
    Friend Shared Sub Press(ByVal f As Form, ByVal ButtonText As String)
        Dim b As Button = Controls(f).OfType(Of Button)().First(Function(c) c.Text.Replace("&", "") = ButtonText)
        f.Invoke(Sub() b.PerformClick())
    End Sub

    Private Shared Iterator Function Controls(ByVal parent As Control) As IEnumerable(Of Control)
        For Each c As Control In parent.Controls
            Yield c
            For Each child As Control In Controls(c)
                Yield child
            Next child
        Next c
    End Function

    Friend Shared Function WaitForm(Of T As Form)(Optional ByVal Match As Func(Of T, Boolean) = Nothing) As T
        Dim found As T = Nothing
        WaitUntil(Function()
                      Try
                          found = Application.OpenForms.OfType(Of T)().FirstOrDefault(
                              Function(f) f.IsHandleCreated AndAlso f.Visible AndAlso (Match Is Nothing OrElse Match(f)))
                      Catch ex As InvalidOperationException
                          ' The list of forms changed while it was read.
                      End Try
                      Return found IsNot Nothing
                  End Function)
        Return found
    End Function

    Friend Shared Sub WaitUntil(ByVal Condition As Func(Of Boolean))
        Dim watch As Stopwatch = Stopwatch.StartNew()
        Do Until Condition()
            If watch.Elapsed.TotalSeconds > 20 Then
                ' Name the open windows, with a message box's text, to tell what the program waits for.
                Dim open As IEnumerable(Of String) = Application.OpenForms.Cast(Of Form)().Select(
                    Function(f) f.Name & " '" & f.Text & "' " & CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)?.GetValue(f)))
                Throw New TimeoutException("Condition not met in 20 seconds; open: " & String.Join(", ", open))
            End If
            Thread.Sleep(50)
        Loop
    End Sub

    ''' <summary> Closes the program, if it still runs, and the stand-in. </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Dialogs left open by a failed test first, then the main form.
        For Each f As Form In Application.OpenForms.Cast(Of Form)().Reverse().ToArray()
            If ProgramThread.IsAlive AndAlso Not f.IsDisposed Then f.BeginInvoke(Sub() f.Close())
        Next f
        ' A program left waiting, as when a test of its end fails, is aborted.
        WaitUntil(Function() Main.IsDisposed)
        If Not ProgramThread.Join(3000) Then ProgramThread.Abort()
        If Not StandIn.HasExited Then StandIn.Kill()
        StandIn.WaitForExit()
    End Sub

End Class
