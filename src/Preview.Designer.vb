<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Preview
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
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.Publish = New System.Windows.Forms.Button()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.PalFile = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(770, 24)
        Me.MenuStrip1.TabIndex = 25
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'Publish
        '
        Me.Publish.Location = New System.Drawing.Point(464, 435)
        Me.Publish.Name = "Publish"
        Me.Publish.Size = New System.Drawing.Size(144, 30)
        Me.Publish.TabIndex = 27
        Me.Publish.Text = "Finish"
        Me.Publish.UseVisualStyleBackColor = True
        '
        'Cancel
        '
        Me.Cancel.Location = New System.Drawing.Point(614, 435)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(144, 30)
        Me.Cancel.TabIndex = 28
        Me.Cancel.Text = "Cancel"
        Me.Cancel.UseVisualStyleBackColor = True
        '
        'PalFile
        '
        Me.PalFile.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PalFile.Location = New System.Drawing.Point(12, 27)
        Me.PalFile.Multiline = True
        Me.PalFile.Name = "PalFile"
        Me.PalFile.Size = New System.Drawing.Size(746, 402)
        Me.PalFile.TabIndex = 29
        '
        'Preview
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(770, 477)
        Me.Controls.Add(Me.PalFile)
        Me.Controls.Add(Me.Cancel)
        Me.Controls.Add(Me.Publish)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Font = New System.Drawing.Font("Tahoma", 11.25!)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "Preview"
        Me.ShowIcon = False
        Me.Text = "Color Table Creator for GRX"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents Publish As System.Windows.Forms.Button
    Friend WithEvents Cancel As System.Windows.Forms.Button
    Friend WithEvents PalFile As System.Windows.Forms.TextBox
End Class
