' Collects a client's name, phone, computer type and operating system and appends them to a text
' file on Save, then closes; Cancel closes without writing, and loading copies
' HELPInformationScreen's icon.
Imports System.IO

Public Class HELPMeClientInfo

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click

        Me.Close()

    End Sub

    Private Sub Save_Click(sender As Object, e As EventArgs) Handles Save.Click

        Dim FILE_NAME As String = "clientinfo.txt"
        Dim TextToWriteToFile As IO.StreamWriter
        ' True makes the writer append, so each save adds four lines to the file and creates it if
        ' absent; the relative name resolves against the current working directory.
        TextToWriteToFile = _
        New IO.StreamWriter(FILE_NAME, True)

        TextToWriteToFile.WriteLine(Me.ClientName.Text)
        TextToWriteToFile.WriteLine(Me.ClientPhone.Text)
        TextToWriteToFile.WriteLine(Me.ClientComputerType.Text)
        TextToWriteToFile.WriteLine(Me.ClientOS.Text)
        TextToWriteToFile.Close()
        TextToWriteToFile.Dispose()
        Me.Close()

    End Sub

    Private Sub HELPMeClientInfo_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.Icon = HELPInformationScreen.Icon

    End Sub

End Class
