' The program names its files relative to the folder it runs in, so each test runs in an empty
' folder of its own. The Send tests need the mail server stand-in (stubs/start-support-desk.sh).
Public Class HelpDeskTests
    Implements IDisposable

    ''' <summary>
    ''' The order is name, phone, computer type, OS: the first-run test types them into the dialog
    ''' in this order, and both clientinfo.txt and the report are expected to hold them in this
    ''' order.
    ''' </summary>
    Private Shared ReadOnly ClientInfo As String() = {"Ann Smith", "555-0100", "Desktop", "Debian 12"}
    Private Shared ReadOnly Mailbox As String = FindMailbox()
    ''' <summary>
    ''' Field initializers run before the constructor body, so this keeps the folder from before the
    ''' test moved into its own, and Dispose returns to it.
    ''' </summary>
    Private ReadOnly StartFolder As String = Directory.GetCurrentDirectory()
    ''' <summary>
    ''' Set only by ShowMainScreen, so a test that never calls it leaves it Nothing and Dispose
    ''' neither waits nor closes.
    ''' </summary>
    Private Screen As HELPInformationScreen

    Public Sub New()
        ' xUnit builds a new instance for each test, so every test gets a fresh folder named by a
        ' new GUID; this is why the cancel test can expect the current folder to be empty.
        Dim Folder As String = Path.Combine(Path.GetTempPath(), "BridaVik.Tests", Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Folder)
        Directory.SetCurrentDirectory(Folder)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Screen IsNot Nothing Then
            ' The workers are drained before Close and before the current folder is switched back,
            ' so files they write by relative name still land in this test's folder.
            WaitForWorkers()
            Screen.Close()
        End If
        Directory.SetCurrentDirectory(StartFolder)
    End Sub

    Private Shared Function FindMailbox() As String
        Dim Folder As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        While Not Directory.Exists(Path.Combine(Folder.FullName, "stubs", "SupportDesk"))
            Folder = Folder.Parent
        End While
        Return Path.Combine(Folder.FullName, "stubs", "SupportDesk", "mailbox")
    End Function

    ' Shows the main screen as My.Application does, through its default instance; the client-info
    ' dialog that it may open is handed to Answer once it is up.
    Private Sub ShowMainScreen(Optional Answer As Action(Of HELPMeClientInfo) = Nothing)
        ' Polls every 100 ms for a visible client-info dialog and stops before calling Answer, so
        ' Answer runs once; Using disposes the timer after Show returns, so only a dialog that
        ' comes up during Show is answered.
        Using Answering As New Timer With {.Interval = 100}
            AddHandler Answering.Tick,
                Sub()
                    Dim Dialog = Application.OpenForms.OfType(Of HELPMeClientInfo)().FirstOrDefault()
                    If Dialog IsNot Nothing AndAlso Dialog.Visible Then
                        Answering.Stop()
                        Answer(Dialog)
                    End If
                End Sub
            If Answer IsNot Nothing Then Answering.Start()
            ' The default instance is the same object the program's own code reaches by the form's
            ' name.
            Screen = Global.BridaVik.My.MyProject.Forms.HELPInformationScreen
            Screen.Show()
        End Using
    End Sub

    Private Sub WaitForWorkers()
        ' Gives up after one minute and returns even if a worker is still busy.
        Dim Deadline As DateTime = DateTime.Now.AddMinutes(1)
        While (Screen.BackgroundPrograms.IsBusy OrElse Screen.BackgroundServices.IsBusy) AndAlso DateTime.Now < Deadline
            ' IsBusy clears only once the worker's completion, posted to the UI thread, is
            ' handled, so messages must be pumped here.
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    Private Shared Function IsTimestamp(Line As String) As Boolean
        ' Any line that DateTime can parse in the current culture counts, which is how the tests
        ' count one timestamp per run block.
        Return DateTime.TryParse(Line, Nothing)
    End Function

    <Fact>
    Public Sub TheProgramStartsOnItsMainScreen()
        File.WriteAllLines("clientinfo.txt", ClientInfo)
        ' The real executable is started in the test folder; clientinfo.txt already exists, so no
        ' dialog is expected, and ClientServices.txt appearing while the process is still alive
        ' shows that the main screen started its inventory.
        Using Program As Process = Process.Start(New ProcessStartInfo(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "BridaVik.exe")) With {.UseShellExecute = False})
            Dim Deadline As DateTime = DateTime.Now.AddMinutes(1)
            While Not File.Exists("ClientServices.txt") AndAlso DateTime.Now < Deadline
                Threading.Thread.Sleep(100)
            End While
            Assert.True(File.Exists("ClientServices.txt"))
            Assert.False(Program.HasExited)
            Program.Kill()
            Program.WaitForExit()
        End Using
    End Sub

    <Fact>
    Public Sub FirstRunSavesTheClientInfoThenShowsTheMainScreen()
        Dim Asked As HELPMeClientInfo = Nothing
        ShowMainScreen(Sub(Dialog)
                           Asked = Dialog
                           Dialog.ClientName.Text = ClientInfo(0)
                           Dialog.ClientPhone.Text = ClientInfo(1)
                           Dialog.ClientComputerType.Text = ClientInfo(2)
                           Dialog.ClientOS.Text = ClientInfo(3)
                           Dialog.Save.PerformClick()
                       End Sub)

        Assert.Equal(ClientInfo, File.ReadAllLines("clientinfo.txt"))
        Assert.False(Asked.Visible)
        Assert.True(Screen.Visible)
        Assert.Equal(ClientInfo(0), Screen.UserName.Text)
    End Sub

    <Fact>
    Public Sub CancellingTheFirstRunDialogClosesTheMainScreenBeforeAnyInventory()
        ' With no clientinfo.txt and the dialog cancelled, the screen must be disposed and neither
        ' clientinfo.txt nor any inventory file written.
        ShowMainScreen(Sub(Dialog) Dialog.Cancel.PerformClick())

        Assert.True(Screen.IsDisposed)
        Assert.Empty(Directory.GetFiles("."))
    End Sub

    <Fact>
    Public Sub ReturningRunFillsNameAndPhoneFromClientInfo()
        File.WriteAllLines("clientinfo.txt", ClientInfo)
        ShowMainScreen()

        Assert.Empty(Application.OpenForms.OfType(Of HELPMeClientInfo)())
        Assert.Equal(ClientInfo(0), Screen.UserName.Text)
        Assert.Equal(ClientInfo(1), Screen.UserPhone.Text)
    End Sub

    <Fact>
    Public Sub EachRunAppendsATimestampedBlockOfProgramsAndProcesses()
        File.WriteAllLines("clientinfo.txt", ClientInfo)
        ' Two full show, wait and close cycles in one folder: the files are appended, so each
        ' holds two timestamps and, for example, the bash package line twice.
        For Run = 1 To 2
            ShowMainScreen()
            WaitForWorkers()
            Screen.Close()
        Next

        Dim Programs As String() = File.ReadAllLines("ClientPrograms.txt")
        Assert.True(IsTimestamp(Programs(0)))
        Assert.Equal(2, Programs.Count(AddressOf IsTimestamp))
        ' Matches the path that the Management stub builds for each installed dpkg package, so
        ' bash must be installed on the machine.
        Assert.Equal(2, Programs.Count(Function(Line) Line.Contains(":Win32_Product.Name=""bash"",Version=")))
        Dim Services As String() = File.ReadAllLines("ClientServices.txt")
        Assert.True(IsTimestamp(Services(0)))
        Assert.Equal(2, Services.Count(AddressOf IsTimestamp))
        Assert.Contains(Process.GetCurrentProcess().ToString(), Services)
    End Sub

    <Theory>
    <InlineData(False, "Please Contact Me")>
    <InlineData(True, "Please Document this Issue")>
    Public Sub SendWritesTheReportMailsTheFourFilesAndCloses(DocumentOnly As Boolean, Status As String)
        File.WriteAllLines("clientinfo.txt", ClientInfo)
        ' Messages already in the mailbox are noted, so that Except followed by Single picks out
        ' exactly the one message this Send produced.
        Dim MailedBefore As String() = Directory.GetFiles(Mailbox, "*.eml")
        ShowMainScreen()
        Screen.UserIssue.Text = "Printer on floor 2 jams"
        If DocumentOnly Then Screen.DocumentIssue.PerformClick()
        Screen.Send.PerformClick()

        Dim Report As String() = File.ReadAllLines("ClientIssue.txt")
        Assert.True(IsTimestamp(Report(0)))
        ' Expected report: a timestamp, then the four client lines, the status, and the issue
        ' text.
        Assert.Equal(ClientInfo.Concat({Status, "Printer on floor 2 jams"}), Report.Skip(1))
        Dim Message As String = File.ReadAllText(Directory.GetFiles(Mailbox, "*.eml").Except(MailedBefore).Single())
        Assert.Contains("From: mailer@supportdesk.example", Message)
        Assert.Contains("To: support@supportdesk.example", Message)
        ' The trailing CRLF ensures that the status ends the Subject line, rather than only
        ' starting it.
        Assert.Contains("Subject: Ann Smith: " & Status & vbCrLf, Message)
        For Each Attached In {"clientinfo.txt", "ClientIssue.txt", "ClientPrograms.txt", "ClientServices.txt"}
            Assert.Contains("attachment; filename=" & Attached, Message)
        Next
        Assert.True(Screen.IsDisposed)
    End Sub

    ' The programs file is held by another program while the inventory runs, so that worker fails.
    <Fact>
    Public Sub SendStillMailsWhenAnInventoryWorkerFailed()
        File.WriteAllLines("clientinfo.txt", ClientInfo)
        Dim MailedBefore As String() = Directory.GetFiles(Mailbox, "*.eml")
        ' FileShare.None keeps the programs worker from opening the file until this stream is
        ' closed, after both workers have finished.
        Using InUse As New FileStream("ClientPrograms.txt", FileMode.Create, FileAccess.ReadWrite, FileShare.None)
            ShowMainScreen()
            WaitForWorkers()
        End Using
        Dim Deadline As DateTime = DateTime.Now.AddMinutes(1)
        ' If the busy indicator is still toggling after a minute, the handler throws
        ' TimeoutException, so a Send that keeps waiting on the failed worker ends the test
        ' instead of hanging.
        AddHandler Screen.BusyIndicator.VisibleChanged,
            Sub()
                If DateTime.Now > Deadline Then Throw New TimeoutException("Send still waits for the inventory")
            End Sub
        Screen.Send.PerformClick()

        Assert.Single(Directory.GetFiles(Mailbox, "*.eml").Except(MailedBefore))
        Assert.True(Screen.IsDisposed)
    End Sub

    <Fact>
    Public Sub CancelClosesTheMainScreenWithoutSending()
        File.WriteAllLines("clientinfo.txt", ClientInfo)
        ShowMainScreen()
        WaitForWorkers()
        Screen.Cancel.PerformClick()

        Assert.True(Screen.IsDisposed)
        ' Cancel after the inventory must not write the issue report.
        Assert.False(File.Exists("ClientIssue.txt"))
    End Sub

End Class
