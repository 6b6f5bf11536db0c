' Collects a support request from the user and mails it with details of the machine. On load it
' makes sure a client info file exists, showing a separate info form if it does not. It then reads
' the client details and starts two background workers that append installed programs and running
' processes to text files. When the user presses Send, the issue is appended to another file and
' the click waits until both workers have set their completion flags. All four files are then
' emailed and the form closes; the flags and client strings are form fields shared by these
' handlers.
Imports System.Management

Public Class HELPInformationScreen
    Dim ClientInfoFile As String = "clientinfo.txt"
    Dim ClientIssueFile As String = "ClientIssue.txt"
    Dim ClientProgramsFile As String = "ClientPrograms.txt"
    Dim ClientServicesFile As String = "ClientServices.txt"

    ''' <summary>
    ''' Set true by each worker's Finally block; Send_Click polls them before mailing.
    ''' </summary>
    Dim getProgramsComplete As Boolean = False
    Dim getServicesComplete As Boolean = False
    Dim strClientName As String
    Dim strClientPhone As String
    Dim strClientComputer As String
    Dim strClientOS As String

    ''' <summary>
    ''' Set only by Contact_CheckedChanged, so it stays unset until the checkbox changes; it goes
    ''' into the issue file and the mail subject.
    ''' </summary>
    Dim strContactStatus As String

    ''' <summary>
    ''' Reads the first four lines in fixed order: name, phone, computer, OS. Lines past the end of
    ''' a shorter file come back as Nothing.
    ''' </summary>
    Private Sub LoadClientInfo()

        Dim ReadClientInfo As IO.StreamReader = New IO.StreamReader(ClientInfoFile)

        strClientName = ReadClientInfo.ReadLine
        strClientPhone = ReadClientInfo.ReadLine
        strClientComputer = ReadClientInfo.ReadLine
        strClientOS = ReadClientInfo.ReadLine

        UserName.Text = strClientName
        UserPhone.Text = strClientPhone

        ReadClientInfo.Close()
        ReadClientInfo.Dispose()

    End Sub


    Private Sub DocumentPrograms()

        ' Retrieve and Document All Installed Programs

        Dim InstalledPrograms As ManagementObject
        Dim ListOfInstalledPrograms As ManagementObjectCollection

        Using writeClientPrograms As IO.StreamWriter = New IO.StreamWriter(ClientProgramsFile, True)

            ' Each run appends a UTC timestamp header, so the file builds up one block per run.
            writeClientPrograms.WriteLine(DateTime.UtcNow)

            ' WMI query over Win32_Product; each result is written as one line from its ToString.
            Dim GetInstalledProgramsQuery As New ManagementObjectSearcher("Select * from Win32_Product")
            ListOfInstalledPrograms = GetInstalledProgramsQuery.Get()

            For Each InstalledPrograms In ListOfInstalledPrograms

                writeClientPrograms.WriteLine(InstalledPrograms.ToString())

            Next
        End Using


    End Sub
    Private Sub DocumentServices()


        Dim GetActiveServices() As Process
        Dim CurrentActiveService As Process

        Dim writeClientServices As IO.StreamWriter = New IO.StreamWriter(ClientServicesFile, True)
        writeClientServices.WriteLine(DateTime.UtcNow)

        ' "." means the local machine; each running process is written as one line.
        GetActiveServices = Process.GetProcesses(".")

        ' append list of active services to txt file
        For Each CurrentActiveService In GetActiveServices
            writeClientServices.WriteLine(CurrentActiveService.ToString)

        Next

        writeClientServices.Close()
        writeClientServices.Dispose()


    End Sub

    Private Sub EMail()

        Using MailMessage = New System.Net.Mail.MailMessage()
            MailMessage.[To].Add("support@supportdesk.example")
            MailMessage.From = New System.Net.Mail.MailAddress("mailer@supportdesk.example")
            ' For example, name "Ann" with the box checked gives the subject "Ann: Please Contact
            ' Me".
            MailMessage.Subject = strClientName + ": " + strContactStatus
            MailMessage.Body = ""
            ' All four files are attached, so each must exist when this runs; the issue file is
            ' written by Send_Click just before.
            MailMessage.Attachments.Add(New System.Net.Mail.Attachment(ClientInfoFile))
            MailMessage.Attachments.Add(New System.Net.Mail.Attachment(ClientIssueFile))
            MailMessage.Attachments.Add(New System.Net.Mail.Attachment(ClientProgramsFile))
            MailMessage.Attachments.Add(New System.Net.Mail.Attachment(ClientServicesFile))

            Using Smtp = New System.Net.Mail.SmtpClient()
                Smtp.Host = "smtp.1and1.com"
                Smtp.Credentials = New System.Net.NetworkCredential("mailer@supportdesk.example", "YOUR_SMTP_PASSWORD")
                Smtp.EnableSsl = True
                ' Port 587 with EnableSsl upgrades the connection using STARTTLS.
                Smtp.Port = 587
                Smtp.Send(MailMessage)
            End Using
        End Using
    End Sub

    Private Sub Send_Click(sender As Object, e As EventArgs) Handles Send.Click

        ' Collect and document the users issue
        Dim writeUserIssue As IO.StreamWriter = New IO.StreamWriter(ClientIssueFile, True)

        ' Appends one record of seven lines: timestamp, name, phone, computer, OS, contact status,
        ' issue text.
        writeUserIssue.WriteLine(DateTime.UtcNow)
        writeUserIssue.WriteLine(UserName.Text)
        writeUserIssue.WriteLine(UserPhone.Text)
        writeUserIssue.WriteLine(strClientComputer)
        writeUserIssue.WriteLine(strClientOS)
        writeUserIssue.WriteLine(strContactStatus)
        writeUserIssue.WriteLine(UserIssue.Text)
        writeUserIssue.Close()
        writeUserIssue.Dispose()

        ' Each IndicateProgress call lasts about six seconds, so the flag is rechecked only that
        ' often.
        While getProgramsComplete = False
            IndicateProgress()
        End While

        While getServicesComplete = False
            IndicateProgress()
        End While

        EMail()
        Close()

    End Sub


    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Close()
    End Sub

    Private Sub HELPInformationScreen_Load(sender As Object, e As EventArgs) Handles MyBase.Load


        ' Has HelpMe been run previously to collect user information?
        If My.Computer.FileSystem.FileExists(ClientInfoFile) = False Then
            ' The form hides while the info dialog runs; if the dialog still leaves no client info
            ' file, the form closes without starting the workers.
            Me.Hide()
            Dim HelpMeClientInfo As New HELPMeClientInfo
            HelpMeClientInfo.ShowDialog()
            HelpMeClientInfo.Hide()
            If My.Computer.FileSystem.FileExists(ClientInfoFile) = False Then
                Me.Close()
                Exit Sub
            End If

            Me.Show()
        End If

        LoadClientInfo()

        ' Both collections start here and run while the user types the issue.
        BackgroundPrograms.RunWorkerAsync()
        BackgroundServices.RunWorkerAsync()

    End Sub

    Private Sub Contact_CheckedChanged(sender As Object, e As EventArgs) Handles Contact.CheckedChanged

        If Contact.Checked Then

            strContactStatus = "Please Contact Me"

        Else

            strContactStatus = "Please Document this Issue"

        End If

    End Sub

    Private Sub BackgroundPrograms_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundPrograms.DoWork
        ' Setup to make a background call to collect program data while
        ' waiting on the user
        getProgramsComplete = False
        ' Finally sets the flag even when collection throws, so the wait loop in Send_Click still
        ' ends.
        Try
            DocumentPrograms()
        Finally
            getProgramsComplete = True
        End Try

    End Sub

    Private Sub BackgroundServices_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundServices.DoWork
        ' Mirrors the programs worker, for the process list.
        getServicesComplete = False
        Try
            DocumentServices()
        Finally
            getServicesComplete = True
        End Try

    End Sub

    Private Sub IndicateProgress()


        BusyIndicator.Minimum = 0
        BusyIndicator.Maximum = 600
        BusyIndicator.Visible = True
        BusyIndicator.Value = BusyIndicator.Minimum

        ' 601 steps from 0 to 600 with a 10 ms sleep each make one call last at least about 6
        ' seconds.
        For loopCount = BusyIndicator.Minimum To BusyIndicator.Maximum
            BusyIndicator.Value = loopCount
            System.Threading.Thread.Sleep(10)
        Next
        BusyIndicator.Visible = False


    End Sub

End Class
