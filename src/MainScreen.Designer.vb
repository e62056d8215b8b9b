<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainScreen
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GRE = New System.Windows.Forms.RadioButton()
        Me.GR2A = New System.Windows.Forms.RadioButton()
        Me.GRL3 = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.DecimalVal = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Step_ = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Unit = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Product = New System.Windows.Forms.ComboBox()
        Me.Continue_ = New System.Windows.Forms.Button()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.DecimalVal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Step_, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GRE)
        Me.GroupBox1.Controls.Add(Me.GR2A)
        Me.GroupBox1.Controls.Add(Me.GRL3)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(252, 158)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Program:"
        '
        'GRE
        '
        Me.GRE.AutoSize = True
        Me.GRE.Location = New System.Drawing.Point(7, 82)
        Me.GRE.Name = "GRE"
        Me.GRE.Size = New System.Drawing.Size(79, 22)
        Me.GRE.TabIndex = 2
        Me.GRE.TabStop = True
        Me.GRE.Text = "GREarth"
        Me.GRE.UseVisualStyleBackColor = True
        '
        'GR2A
        '
        Me.GR2A.AutoSize = True
        Me.GR2A.Location = New System.Drawing.Point(7, 54)
        Me.GR2A.Name = "GR2A"
        Me.GR2A.Size = New System.Drawing.Size(134, 22)
        Me.GR2A.TabIndex = 1
        Me.GR2A.TabStop = True
        Me.GR2A.Text = "GR2Analyst 2.00"
        Me.GR2A.UseVisualStyleBackColor = True
        '
        'GRL3
        '
        Me.GRL3.AutoSize = True
        Me.GRL3.Location = New System.Drawing.Point(7, 26)
        Me.GRL3.Name = "GRL3"
        Me.GRL3.Size = New System.Drawing.Size(120, 22)
        Me.GRL3.TabIndex = 0
        Me.GRL3.TabStop = True
        Me.GRL3.Text = "GRLevel3 2.00"
        Me.GRL3.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.DecimalVal)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Step_)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Unit)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.Product)
        Me.GroupBox2.Location = New System.Drawing.Point(270, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(254, 158)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Specifications:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 123)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(63, 18)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Decimal:"
        '
        'DecimalVal
        '
        Me.DecimalVal.Location = New System.Drawing.Point(128, 121)
        Me.DecimalVal.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.DecimalVal.Name = "DecimalVal"
        Me.DecimalVal.Size = New System.Drawing.Size(120, 26)
        Me.DecimalVal.TabIndex = 11
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 91)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(42, 18)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Step:"
        '
        'Step_
        '
        Me.Step_.Location = New System.Drawing.Point(127, 89)
        Me.Step_.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.Step_.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.Step_.Name = "Step_"
        Me.Step_.Size = New System.Drawing.Size(120, 26)
        Me.Step_.TabIndex = 8
        Me.Step_.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 60)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(45, 18)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Units:"
        '
        'Unit
        '
        Me.Unit.FormattingEnabled = True
        Me.Unit.Location = New System.Drawing.Point(127, 57)
        Me.Unit.Name = "Unit"
        Me.Unit.Size = New System.Drawing.Size(121, 26)
        Me.Unit.Sorted = True
        Me.Unit.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 18)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Product:"
        '
        'Product
        '
        Me.Product.FormattingEnabled = True
        Me.Product.Location = New System.Drawing.Point(127, 25)
        Me.Product.Name = "Product"
        Me.Product.Size = New System.Drawing.Size(121, 26)
        Me.Product.TabIndex = 3
        '
        'Continue_
        '
        Me.Continue_.Location = New System.Drawing.Point(230, 189)
        Me.Continue_.Name = "Continue_"
        Me.Continue_.Size = New System.Drawing.Size(144, 30)
        Me.Continue_.TabIndex = 2
        Me.Continue_.Text = "Next"
        Me.Continue_.UseVisualStyleBackColor = True
        '
        'Cancel
        '
        Me.Cancel.Location = New System.Drawing.Point(380, 189)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(144, 30)
        Me.Cancel.TabIndex = 3
        Me.Cancel.Text = "Cancel"
        Me.Cancel.UseVisualStyleBackColor = True
        '
        'MainScreen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(536, 231)
        Me.Controls.Add(Me.Cancel)
        Me.Controls.Add(Me.Continue_)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "MainScreen"
        Me.ShowIcon = False
        Me.Text = "Color Table Creator for GRX"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.DecimalVal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Step_, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GRE As System.Windows.Forms.RadioButton
    Friend WithEvents GR2A As System.Windows.Forms.RadioButton
    Friend WithEvents GRL3 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Step_ As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Unit As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Product As System.Windows.Forms.ComboBox
    Friend WithEvents Continue_ As System.Windows.Forms.Button
    Friend WithEvents Cancel As System.Windows.Forms.Button
    Friend WithEvents DecimalVal As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label

End Class
