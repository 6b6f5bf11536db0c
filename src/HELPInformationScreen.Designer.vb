<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class HELPInformationScreen
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(HELPInformationScreen))
        Me.Cancel = New System.Windows.Forms.Button()
        Me.Send = New System.Windows.Forms.Button()
        Me.HELPInformation = New System.Windows.Forms.GroupBox()
        Me.Issue = New System.Windows.Forms.Label()
        Me.UserIssue = New System.Windows.Forms.RichTextBox()
        Me.UserPhone = New System.Windows.Forms.TextBox()
        Me.UserName = New System.Windows.Forms.TextBox()
        Me.ContactPhone = New System.Windows.Forms.Label()
        Me.ContactName = New System.Windows.Forms.Label()
        Me.Contact = New System.Windows.Forms.RadioButton()
        Me.DocumentIssue = New System.Windows.Forms.RadioButton()
        Me.BackgroundPrograms = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundServices = New System.ComponentModel.BackgroundWorker()
        Me.BusyIndicator = New System.Windows.Forms.ProgressBar()
        Me.HELPInformation.SuspendLayout()
        Me.SuspendLayout()
        '
        'Cancel
        '
        Me.Cancel.Location = New System.Drawing.Point(537, 422)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(75, 23)
        Me.Cancel.TabIndex = 5
        Me.Cancel.Text = "Cancel"
        Me.Cancel.UseVisualStyleBackColor = True
        '
        'Send
        '
        Me.Send.Location = New System.Drawing.Point(449, 422)
        Me.Send.Name = "Send"
        Me.Send.Size = New System.Drawing.Size(75, 23)
        Me.Send.TabIndex = 4
        Me.Send.Text = "Send"
        Me.Send.UseVisualStyleBackColor = True
        '
        'HELPInformation
        '
        Me.HELPInformation.Controls.Add(Me.Issue)
        Me.HELPInformation.Controls.Add(Me.UserIssue)
        Me.HELPInformation.Controls.Add(Me.UserPhone)
        Me.HELPInformation.Controls.Add(Me.UserName)
        Me.HELPInformation.Controls.Add(Me.ContactPhone)
        Me.HELPInformation.Controls.Add(Me.ContactName)
        Me.HELPInformation.Location = New System.Drawing.Point(17, 10)
        Me.HELPInformation.Name = "HELPInformation"
        Me.HELPInformation.Size = New System.Drawing.Size(594, 402)
        Me.HELPInformation.TabIndex = 2
        Me.HELPInformation.TabStop = False
        Me.HELPInformation.Text = "HELP Information"
        '
        'Issue
        '
        Me.Issue.AutoSize = True
        Me.Issue.Location = New System.Drawing.Point(23, 72)
        Me.Issue.Name = "Issue"
        Me.Issue.Size = New System.Drawing.Size(35, 13)
        Me.Issue.TabIndex = 5
        Me.Issue.Text = "Issue:"
        '
        'UserIssue
        '
        Me.UserIssue.AcceptsTab = True
        Me.UserIssue.Location = New System.Drawing.Point(23, 91)
        Me.UserIssue.Name = "UserIssue"
        Me.UserIssue.Size = New System.Drawing.Size(545, 290)
        Me.UserIssue.TabIndex = 2
        Me.UserIssue.Text = ""
        '
        'UserPhone
        '
        Me.UserPhone.Location = New System.Drawing.Point(112, 46)
        Me.UserPhone.Name = "UserPhone"
        Me.UserPhone.Size = New System.Drawing.Size(175, 20)
        Me.UserPhone.TabIndex = 1
        '
        'UserName
        '
        Me.UserName.Location = New System.Drawing.Point(112, 19)
        Me.UserName.Name = "UserName"
        Me.UserName.Size = New System.Drawing.Size(175, 20)
        Me.UserName.TabIndex = 0
        '
        'ContactPhone
        '
        Me.ContactPhone.AutoSize = True
        Me.ContactPhone.Location = New System.Drawing.Point(23, 46)
        Me.ContactPhone.Name = "ContactPhone"
        Me.ContactPhone.Size = New System.Drawing.Size(81, 13)
        Me.ContactPhone.TabIndex = 1
        Me.ContactPhone.Text = "Phone Number:"
        '
        'ContactName
        '
        Me.ContactName.AutoSize = True
        Me.ContactName.Location = New System.Drawing.Point(23, 20)
        Me.ContactName.Name = "ContactName"
        Me.ContactName.Size = New System.Drawing.Size(63, 13)
        Me.ContactName.TabIndex = 0
        Me.ContactName.Text = "Your Name:"
        '
        'Contact
        '
        Me.Contact.AutoSize = True
        Me.Contact.Checked = True
        Me.Contact.Location = New System.Drawing.Point(23, 427)
        Me.Contact.Name = "Contact"
        Me.Contact.Size = New System.Drawing.Size(115, 17)
        Me.Contact.TabIndex = 3
        Me.Contact.TabStop = True
        Me.Contact.Text = "Please Contact Me"
        Me.Contact.UseVisualStyleBackColor = True
        '
        'DocumentIssue
        '
        Me.DocumentIssue.AutoSize = True
        Me.DocumentIssue.Location = New System.Drawing.Point(180, 427)
        Me.DocumentIssue.Name = "DocumentIssue"
        Me.DocumentIssue.Size = New System.Drawing.Size(159, 17)
        Me.DocumentIssue.TabIndex = 6
        Me.DocumentIssue.Text = "Please only Document Issue"
        Me.DocumentIssue.UseVisualStyleBackColor = True
        '
        'BackgroundPrograms
        '
        '
        'BackgroundServices
        '
        '
        'BusyIndicator
        '
        Me.BusyIndicator.Location = New System.Drawing.Point(12, 450)
        Me.BusyIndicator.Name = "BusyIndicator"
        Me.BusyIndicator.Size = New System.Drawing.Size(599, 23)
        Me.BusyIndicator.TabIndex = 7
        '
        'HELPInformationScreen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(624, 476)
        Me.Controls.Add(Me.BusyIndicator)
        Me.Controls.Add(Me.DocumentIssue)
        Me.Controls.Add(Me.Contact)
        Me.Controls.Add(Me.HELPInformation)
        Me.Controls.Add(Me.Send)
        Me.Controls.Add(Me.Cancel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "HELPInformationScreen"
        Me.Text = "HELP Me Information"
        Me.HELPInformation.ResumeLayout(False)
        Me.HELPInformation.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Cancel As System.Windows.Forms.Button
    Friend WithEvents Send As System.Windows.Forms.Button
    Friend WithEvents HELPInformation As System.Windows.Forms.GroupBox
    Friend WithEvents Contact As System.Windows.Forms.RadioButton
    Friend WithEvents ContactPhone As System.Windows.Forms.Label
    Friend WithEvents ContactName As System.Windows.Forms.Label
    Friend WithEvents DocumentIssue As System.Windows.Forms.RadioButton
    Friend WithEvents Issue As System.Windows.Forms.Label
    Friend WithEvents UserIssue As System.Windows.Forms.RichTextBox
    Friend WithEvents UserPhone As System.Windows.Forms.TextBox
    Friend WithEvents UserName As System.Windows.Forms.TextBox
    Friend WithEvents BackgroundPrograms As System.ComponentModel.BackgroundWorker
    Friend WithEvents BackgroundServices As System.ComponentModel.BackgroundWorker
    Friend WithEvents BusyIndicator As System.Windows.Forms.ProgressBar
End Class
