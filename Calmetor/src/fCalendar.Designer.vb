<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fCalendar
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents CheckBoxEx2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEx3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEx4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEx5 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEx6 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEx7 As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents CheckBoxEx1 As System.Windows.Forms.CheckBox

    'NOTA: el Diseñador de Windows Forms requiere el siguiente procedimiento
    'Puede modificarse utilizando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(fCalendar))
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.ImageList1 = New System.Windows.Forms.ImageList
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown
        Me.NumericUpDown2 = New System.Windows.Forms.NumericUpDown
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.CheckBoxEx2 = New System.Windows.Forms.CheckBox
        Me.CheckBoxEx3 = New System.Windows.Forms.CheckBox
        Me.CheckBoxEx4 = New System.Windows.Forms.CheckBox
        Me.CheckBoxEx5 = New System.Windows.Forms.CheckBox
        Me.CheckBoxEx6 = New System.Windows.Forms.CheckBox
        Me.CheckBoxEx7 = New System.Windows.Forms.CheckBox
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.PictureBox5 = New System.Windows.Forms.PictureBox
        Me.PictureBox6 = New System.Windows.Forms.PictureBox
        Me.PictureBox7 = New System.Windows.Forms.PictureBox
        Me.CheckBoxEx1 = New System.Windows.Forms.CheckBox
        '
        'ToolBar1
        '
        Me.ToolBar1.Buttons.Add(Me.ToolBarButton1)
        Me.ToolBar1.Buttons.Add(Me.ToolBarButton2)
        '
        'ToolBarButton1
        '
        '
        'ToolBarButton2
        '
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = (CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image))
        Me.PictureBox1.Size = New System.Drawing.Size(240, 20)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 32)
        Me.Label1.Size = New System.Drawing.Size(168, 16)
        Me.Label1.Text = "Your Working Day Starts at:"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 80)
        Me.Label2.Size = New System.Drawing.Size(152, 16)
        Me.Label2.Text = "Your Working Day Ends at:"
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Location = New System.Drawing.Point(72, 48)
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {24, 0, 0, 0})
        Me.NumericUpDown1.Size = New System.Drawing.Size(56, 20)
        Me.NumericUpDown1.Value = New Decimal(New Integer() {8, 0, 0, 0})
        '
        'NumericUpDown2
        '
        Me.NumericUpDown2.Location = New System.Drawing.Point(72, 96)
        Me.NumericUpDown2.Maximum = New Decimal(New Integer() {24, 0, 0, 0})
        Me.NumericUpDown2.Size = New System.Drawing.Size(56, 20)
        Me.NumericUpDown2.Value = New Decimal(New Integer() {17, 0, 0, 0})
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(136, 48)
        Me.Label3.Size = New System.Drawing.Size(40, 16)
        Me.Label3.Text = "Hours"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(136, 96)
        Me.Label4.Size = New System.Drawing.Size(40, 16)
        Me.Label4.Text = "Hours"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(16, 120)
        Me.Label5.Size = New System.Drawing.Size(160, 16)
        Me.Label5.Text = "Check your Working Days"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(72, 240)
        Me.Label6.Size = New System.Drawing.Size(104, 16)
        Me.Label6.Text = "Changes Applied!"
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(184, 32)
        Me.PictureBox2.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(184, 84)
        Me.PictureBox3.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'CheckBoxEx2
        '
        Me.CheckBoxEx2.Location = New System.Drawing.Point(24, 160)
        Me.CheckBoxEx2.Size = New System.Drawing.Size(96, 16)
        Me.CheckBoxEx2.Text = "Monday"
        '
        'CheckBoxEx3
        '
        Me.CheckBoxEx3.Checked = True
        Me.CheckBoxEx3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxEx3.Location = New System.Drawing.Point(24, 184)
        Me.CheckBoxEx3.Size = New System.Drawing.Size(88, 16)
        Me.CheckBoxEx3.Text = "Tuesday"
        '
        'CheckBoxEx4
        '
        Me.CheckBoxEx4.Checked = True
        Me.CheckBoxEx4.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxEx4.Location = New System.Drawing.Point(24, 208)
        Me.CheckBoxEx4.Size = New System.Drawing.Size(88, 16)
        Me.CheckBoxEx4.Text = "Wednesday"
        '
        'CheckBoxEx5
        '
        Me.CheckBoxEx5.Checked = True
        Me.CheckBoxEx5.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxEx5.Location = New System.Drawing.Point(136, 137)
        Me.CheckBoxEx5.Size = New System.Drawing.Size(96, 16)
        Me.CheckBoxEx5.Text = "Thursday"
        '
        'CheckBoxEx6
        '
        Me.CheckBoxEx6.Checked = True
        Me.CheckBoxEx6.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxEx6.Location = New System.Drawing.Point(136, 160)
        Me.CheckBoxEx6.Size = New System.Drawing.Size(112, 16)
        Me.CheckBoxEx6.Text = "Friday"
        '
        'CheckBoxEx7
        '
        Me.CheckBoxEx7.Location = New System.Drawing.Point(136, 184)
        Me.CheckBoxEx7.Size = New System.Drawing.Size(96, 16)
        Me.CheckBoxEx7.Text = "Saturday"
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(16, 240)
        Me.PictureBox4.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(16, 240)
        Me.PictureBox5.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'PictureBox6
        '
        Me.PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"), System.Drawing.Image)
        Me.PictureBox6.Location = New System.Drawing.Point(208, 240)
        Me.PictureBox6.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'PictureBox7
        '
        Me.PictureBox7.Image = CType(resources.GetObject("PictureBox7.Image"), System.Drawing.Image)
        Me.PictureBox7.Location = New System.Drawing.Point(208, 240)
        Me.PictureBox7.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'CheckBoxEx1
        '
        Me.CheckBoxEx1.Location = New System.Drawing.Point(24, 136)
        Me.CheckBoxEx1.Size = New System.Drawing.Size(96, 16)
        Me.CheckBoxEx1.Text = "Sunday"
        '
        'fCalendar
        '
        Me.ClientSize = New System.Drawing.Size(242, 270)
        Me.Controls.Add(Me.CheckBoxEx1)
        Me.Controls.Add(Me.PictureBox6)
        Me.Controls.Add(Me.CheckBoxEx7)
        Me.Controls.Add(Me.CheckBoxEx6)
        Me.Controls.Add(Me.CheckBoxEx5)
        Me.Controls.Add(Me.CheckBoxEx4)
        Me.Controls.Add(Me.CheckBoxEx3)
        Me.Controls.Add(Me.CheckBoxEx2)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.NumericUpDown2)
        Me.Controls.Add(Me.NumericUpDown1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.PictureBox4)
        Me.Controls.Add(Me.PictureBox5)
        Me.Controls.Add(Me.PictureBox7)
        Me.Controls.Add(Me.ToolBar1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Text = "fCalendar"

    End Sub
End Class
