<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class StartUp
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
        Me.Validate = New System.Windows.Forms.Button()
        Me.Quit = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.userCredentials = New System.Windows.Forms.TextBox()
        Me.username = New System.Windows.Forms.TextBox()
        Me.Status = New System.Windows.Forms.TextBox()
        Me.Details = New System.Windows.Forms.Button()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'Validate
        '
        Me.Validate.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Validate.Location = New System.Drawing.Point(262, 159)
        Me.Validate.Name = "Validate"
        Me.Validate.Size = New System.Drawing.Size(81, 25)
        Me.Validate.TabIndex = 2
        Me.Validate.Text = "Validate"
        Me.Validate.UseVisualStyleBackColor = True
        '
        'Quit
        '
        Me.Quit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Quit.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Quit.Location = New System.Drawing.Point(349, 159)
        Me.Quit.Name = "Quit"
        Me.Quit.Size = New System.Drawing.Size(81, 25)
        Me.Quit.TabIndex = 6
        Me.Quit.Text = "Quit"
        Me.Quit.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 124)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 16)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Status:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(49, 47)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 16)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Product Key:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(58, 21)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(71, 16)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Username:"
        '
        'userCredentials
        '
        Me.userCredentials.Location = New System.Drawing.Point(135, 44)
        Me.userCredentials.Name = "userCredentials"
        Me.userCredentials.Size = New System.Drawing.Size(300, 23)
        Me.userCredentials.TabIndex = 1
        '
        'username
        '
        Me.username.Location = New System.Drawing.Point(135, 18)
        Me.username.Name = "username"
        Me.username.Size = New System.Drawing.Size(300, 23)
        Me.username.TabIndex = 0
        '
        'Status
        '
        Me.Status.Enabled = False
        Me.Status.Location = New System.Drawing.Point(60, 121)
        Me.Status.Name = "Status"
        Me.Status.Size = New System.Drawing.Size(317, 23)
        Me.Status.TabIndex = 15
        '
        'Details
        '
        Me.Details.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Details.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Details.Location = New System.Drawing.Point(381, 119)
        Me.Details.Name = "Details"
        Me.Details.Size = New System.Drawing.Size(54, 25)
        Me.Details.TabIndex = 16
        Me.Details.Text = "Details"
        Me.Details.UseVisualStyleBackColor = True
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(135, 73)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(193, 20)
        Me.CheckBox2.TabIndex = 21
        Me.CheckBox2.Text = "Prompt for settings on statup"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'StartUp
        '
        Me.AcceptButton = Me.Validate
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Quit
        Me.ClientSize = New System.Drawing.Size(447, 196)
        Me.Controls.Add(Me.CheckBox2)
        Me.Controls.Add(Me.Details)
        Me.Controls.Add(Me.Status)
        Me.Controls.Add(Me.username)
        Me.Controls.Add(Me.userCredentials)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Quit)
        Me.Controls.Add(Me.Validate)
        Me.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "StartUp"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Color Table Creator for GRX"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Validate As System.Windows.Forms.Button
    Friend WithEvents Quit As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents userCredentials As System.Windows.Forms.TextBox
    Friend WithEvents username As System.Windows.Forms.TextBox
    Friend WithEvents Status As System.Windows.Forms.TextBox
    Friend WithEvents Details As System.Windows.Forms.Button
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
End Class
