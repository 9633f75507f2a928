<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class Task_Add
    Inherits System.Windows.Forms.Form

    'Form overrides Dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox6 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox7 As System.Windows.Forms.CheckBox
    Friend WithEvents NumericUpDown2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown5 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown6 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.CheckBox2 = New System.Windows.Forms.CheckBox
        Me.CheckBox3 = New System.Windows.Forms.CheckBox
        Me.CheckBox4 = New System.Windows.Forms.CheckBox
        Me.CheckBox5 = New System.Windows.Forms.CheckBox
        Me.CheckBox6 = New System.Windows.Forms.CheckBox
        Me.CheckBox7 = New System.Windows.Forms.CheckBox
        Me.NumericUpDown2 = New System.Windows.Forms.NumericUpDown
        Me.Label3 = New System.Windows.Forms.Label
        Me.NumericUpDown3 = New System.Windows.Forms.NumericUpDown
        Me.Label4 = New System.Windows.Forms.Label
        Me.NumericUpDown4 = New System.Windows.Forms.NumericUpDown
        Me.Label5 = New System.Windows.Forms.Label
        Me.NumericUpDown5 = New System.Windows.Forms.NumericUpDown
        Me.Label6 = New System.Windows.Forms.Label
        Me.NumericUpDown6 = New System.Windows.Forms.NumericUpDown
        Me.Label7 = New System.Windows.Forms.Label
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(248, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Caption (32 characters):"
        '
        'TextBox1
        '
        Me.TextBox1.MaxLength = 32
        Me.TextBox1.Location = New System.Drawing.Point(264, 8)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(192, 20)
        Me.TextBox1.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(248, 20)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Iteration times (taps 2^n apart):"
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Maximum = New Decimal(10)
        Me.NumericUpDown1.Location = New System.Drawing.Point(264, 36)
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(192, 20)
        Me.NumericUpDown1.TabIndex = 3
        '
        'CheckBox1
        '
        Me.CheckBox1.Location = New System.Drawing.Point(8, 64)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(248, 20)
        Me.CheckBox1.TabIndex = 4
        Me.CheckBox1.Text = "g(n) (else h(n))"
        '
        'CheckBox2
        '
        Me.CheckBox2.Location = New System.Drawing.Point(8, 92)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(248, 20)
        Me.CheckBox2.TabIndex = 5
        Me.CheckBox2.Text = "Horizontal (else vertical)"
        '
        'CheckBox3
        '
        Me.CheckBox3.Location = New System.Drawing.Point(8, 120)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(248, 20)
        Me.CheckBox3.TabIndex = 6
        Me.CheckBox3.Text = "With shadow (two-direction edge pick-up)"
        '
        'CheckBox4
        '
        Me.CheckBox4.Location = New System.Drawing.Point(8, 148)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(248, 20)
        Me.CheckBox4.TabIndex = 7
        Me.CheckBox4.Text = "Half size"
        '
        'CheckBox5
        '
        Me.CheckBox5.Location = New System.Drawing.Point(8, 176)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(248, 20)
        Me.CheckBox5.TabIndex = 8
        Me.CheckBox5.Text = "Filled with lines"
        '
        'CheckBox6
        '
        Me.CheckBox6.Location = New System.Drawing.Point(8, 204)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(248, 20)
        Me.CheckBox6.TabIndex = 9
        Me.CheckBox6.Text = "Convert zero value"
        '
        'CheckBox7
        '
        Me.CheckBox7.Location = New System.Drawing.Point(8, 232)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(248, 20)
        Me.CheckBox7.TabIndex = 10
        Me.CheckBox7.Text = "Black && white, threshold:"
        '
        'NumericUpDown2
        '
        Me.NumericUpDown2.Maximum = New Decimal(255)
        Me.NumericUpDown2.Location = New System.Drawing.Point(264, 232)
        Me.NumericUpDown2.Name = "NumericUpDown2"
        Me.NumericUpDown2.Size = New System.Drawing.Size(192, 20)
        Me.NumericUpDown2.TabIndex = 11
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 260)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(248, 20)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Original detail (%):"
        '
        'NumericUpDown3
        '
        Me.NumericUpDown3.Maximum = New Decimal(1000)
        Me.NumericUpDown3.Location = New System.Drawing.Point(264, 260)
        Me.NumericUpDown3.Name = "NumericUpDown3"
        Me.NumericUpDown3.Size = New System.Drawing.Size(192, 20)
        Me.NumericUpDown3.TabIndex = 13
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 288)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(248, 20)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "Hue (0 - 359):"
        '
        'NumericUpDown4
        '
        Me.NumericUpDown4.Maximum = New Decimal(359)
        Me.NumericUpDown4.Location = New System.Drawing.Point(264, 288)
        Me.NumericUpDown4.Name = "NumericUpDown4"
        Me.NumericUpDown4.Size = New System.Drawing.Size(192, 20)
        Me.NumericUpDown4.TabIndex = 15
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 316)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(248, 20)
        Me.Label5.TabIndex = 16
        Me.Label5.Text = "Saturation (0 - 255):"
        '
        'NumericUpDown5
        '
        Me.NumericUpDown5.Maximum = New Decimal(255)
        Me.NumericUpDown5.Location = New System.Drawing.Point(264, 316)
        Me.NumericUpDown5.Name = "NumericUpDown5"
        Me.NumericUpDown5.Size = New System.Drawing.Size(192, 20)
        Me.NumericUpDown5.TabIndex = 17
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 344)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(248, 20)
        Me.Label6.TabIndex = 18
        Me.Label6.Text = "TV filter (shortest edge chain kept):"
        '
        'NumericUpDown6
        '
        Me.NumericUpDown6.Maximum = New Decimal(32767)
        Me.NumericUpDown6.Location = New System.Drawing.Point(264, 344)
        Me.NumericUpDown6.Name = "NumericUpDown6"
        Me.NumericUpDown6.Size = New System.Drawing.Size(192, 20)
        Me.NumericUpDown6.TabIndex = 19
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(8, 372)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(248, 20)
        Me.Label7.TabIndex = 20
        Me.Label7.Text = "Data output file (empty: none):"
        '
        'TextBox2
        '
        Me.TextBox2.MaxLength = 128
        Me.TextBox2.Location = New System.Drawing.Point(264, 372)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(192, 20)
        Me.TextBox2.TabIndex = 21
        '
        'Button2
        '
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button2.Location = New System.Drawing.Point(264, 408)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(92, 28)
        Me.Button2.TabIndex = 22
        Me.Button2.Text = "Add"
        '
        'Button1
        '
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button1.Location = New System.Drawing.Point(364, 408)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(92, 28)
        Me.Button1.TabIndex = 23
        Me.Button1.Text = "Cancel"
        '
        'Task_Add
        '
        Me.AcceptButton = Me.Button2
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.Button1
        Me.ClientSize = New System.Drawing.Size(464, 444)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.NumericUpDown6)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.NumericUpDown5)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.NumericUpDown4)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.NumericUpDown3)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.NumericUpDown2)
        Me.Controls.Add(Me.CheckBox7)
        Me.Controls.Add(Me.CheckBox6)
        Me.Controls.Add(Me.CheckBox5)
        Me.Controls.Add(Me.CheckBox4)
        Me.Controls.Add(Me.CheckBox3)
        Me.Controls.Add(Me.CheckBox2)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.NumericUpDown1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Task_Add"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Task"
        Me.ResumeLayout(False)

    End Sub

End Class
