<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class HELPMeClientInfo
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
        Me.Cancel = New System.Windows.Forms.Button()
        Me.Save = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ClientName = New System.Windows.Forms.TextBox()
        Me.ClientPhone = New System.Windows.Forms.TextBox()
        Me.ClientComputerType = New System.Windows.Forms.TextBox()
        Me.ClientOS = New System.Windows.Forms.TextBox()
        Me.ClientInformation = New System.Windows.Forms.GroupBox()
        Me.SuspendLayout()
        '
        'Cancel
        '
        Me.Cancel.Location = New System.Drawing.Point(345, 310)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(75, 23)
        Me.Cancel.TabIndex = 5
        Me.Cancel.Text = "Cancel"
        Me.Cancel.UseVisualStyleBackColor = True
        '
        'Save
        '
        Me.Save.Location = New System.Drawing.Point(261, 310)
        Me.Save.Name = "Save"
        Me.Save.Size = New System.Drawing.Size(75, 23)
        Me.Save.TabIndex = 4
        Me.Save.Text = "Save"
        Me.Save.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 45)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Name:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(19, 78)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(81, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Phone Number:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(20, 111)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(94, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Type of Computer:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(20, 144)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(93, 13)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Operating System:"
        '
        'ClientName
        '
        Me.ClientName.Location = New System.Drawing.Point(122, 42)
        Me.ClientName.Name = "ClientName"
        Me.ClientName.Size = New System.Drawing.Size(178, 20)
        Me.ClientName.TabIndex = 0
        '
        'ClientPhone
        '
        Me.ClientPhone.Location = New System.Drawing.Point(122, 75)
        Me.ClientPhone.Name = "ClientPhone"
        Me.ClientPhone.Size = New System.Drawing.Size(178, 20)
        Me.ClientPhone.TabIndex = 1
        '
        'ClientComputerType
        '
        Me.ClientComputerType.Location = New System.Drawing.Point(122, 108)
        Me.ClientComputerType.Name = "ClientComputerType"
        Me.ClientComputerType.Size = New System.Drawing.Size(178, 20)
        Me.ClientComputerType.TabIndex = 2
        '
        'ClientOS
        '
        Me.ClientOS.Location = New System.Drawing.Point(122, 141)
        Me.ClientOS.Name = "ClientOS"
        Me.ClientOS.Size = New System.Drawing.Size(178, 20)
        Me.ClientOS.TabIndex = 3
        '
        'ClientInformation
        '
        Me.ClientInformation.Location = New System.Drawing.Point(4, 13)
        Me.ClientInformation.Name = "ClientInformation"
        Me.ClientInformation.Size = New System.Drawing.Size(416, 291)
        Me.ClientInformation.TabIndex = 10
        Me.ClientInformation.TabStop = False
        Me.ClientInformation.Text = "Client Information"
        '
        'HELPMeClientInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(432, 345)
        Me.Controls.Add(Me.ClientOS)
        Me.Controls.Add(Me.ClientComputerType)
        Me.Controls.Add(Me.ClientPhone)
        Me.Controls.Add(Me.ClientName)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Save)
        Me.Controls.Add(Me.Cancel)
        Me.Controls.Add(Me.ClientInformation)
        Me.Name = "HELPMeClientInfo"
        Me.Text = "HELP Me Client Info"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Cancel As System.Windows.Forms.Button
    Friend WithEvents Save As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ClientName As System.Windows.Forms.TextBox
    Friend WithEvents ClientPhone As System.Windows.Forms.TextBox
    Friend WithEvents ClientComputerType As System.Windows.Forms.TextBox
    Friend WithEvents ClientOS As System.Windows.Forms.TextBox
    Friend WithEvents ClientInformation As System.Windows.Forms.GroupBox
End Class
