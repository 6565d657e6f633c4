Partial Class fColors
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents ButtonEx1 As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents ButtonEx2 As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents ButtonEx3 As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents ButtonEx4 As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents ButtonEx5 As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents ButtonEx6 As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents ButtonEx7 As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents ButtonEx8 As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ColorDialog1 As OpenNETCF.Windows.Forms.ColorDialog
    Friend WithEvents CheckBoxEx1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEx2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEx3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEx4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEx5 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEx6 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEx7 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEx8 As System.Windows.Forms.CheckBox

    'NOTA: el Diseñador de Windows Forms requiere el siguiente procedimiento
    'Puede modificarse utilizando el Diseñador de Windows Forms. 
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(fColors))
        Me.ImageList1 = New System.Windows.Forms.ImageList
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.ButtonEx1 = New OpenNETCF.Windows.Forms.ButtonEx
        Me.ButtonEx2 = New OpenNETCF.Windows.Forms.ButtonEx
        Me.ButtonEx3 = New OpenNETCF.Windows.Forms.ButtonEx
        Me.ButtonEx4 = New OpenNETCF.Windows.Forms.ButtonEx
        Me.ButtonEx5 = New OpenNETCF.Windows.Forms.ButtonEx
        Me.ButtonEx6 = New OpenNETCF.Windows.Forms.ButtonEx
        Me.ButtonEx7 = New OpenNETCF.Windows.Forms.ButtonEx
        Me.ButtonEx8 = New OpenNETCF.Windows.Forms.ButtonEx
        Me.ColorDialog1 = New OpenNETCF.Windows.Forms.ColorDialog
        Me.CheckBoxEx1 = New System.Windows.Forms.CheckBox
        Me.CheckBoxEx2 = New System.Windows.Forms.CheckBox
        Me.CheckBoxEx3 = New System.Windows.Forms.CheckBox
        Me.CheckBoxEx4 = New System.Windows.Forms.CheckBox
        Me.CheckBoxEx5 = New System.Windows.Forms.CheckBox
        Me.CheckBoxEx6 = New System.Windows.Forms.CheckBox
        Me.CheckBoxEx7 = New System.Windows.Forms.CheckBox
        Me.CheckBoxEx8 = New System.Windows.Forms.CheckBox
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        '
        'ToolBar1
        '
        Me.ToolBar1.Buttons.Add(Me.ToolBarButton1)
        Me.ToolBar1.Buttons.Add(Me.ToolBarButton2)
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Size = New System.Drawing.Size(240, 20)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'ButtonEx1
        '
        Me.ButtonEx1.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.ButtonEx1.Location = New System.Drawing.Point(208, 48)
        Me.ButtonEx1.Size = New System.Drawing.Size(16, 16)
        '
        'ButtonEx2
        '
        Me.ButtonEx2.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.ButtonEx2.Location = New System.Drawing.Point(208, 72)
        Me.ButtonEx2.Size = New System.Drawing.Size(16, 16)
        '
        'ButtonEx3
        '
        Me.ButtonEx3.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.ButtonEx3.Location = New System.Drawing.Point(208, 96)
        Me.ButtonEx3.Size = New System.Drawing.Size(16, 16)
        '
        'ButtonEx4
        '
        Me.ButtonEx4.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.ButtonEx4.Location = New System.Drawing.Point(208, 120)
        Me.ButtonEx4.Size = New System.Drawing.Size(16, 16)
        '
        'ButtonEx5
        '
        Me.ButtonEx5.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.ButtonEx5.Location = New System.Drawing.Point(208, 144)
        Me.ButtonEx5.Size = New System.Drawing.Size(16, 16)
        '
        'ButtonEx6
        '
        Me.ButtonEx6.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.ButtonEx6.Location = New System.Drawing.Point(208, 168)
        Me.ButtonEx6.Size = New System.Drawing.Size(16, 16)
        '
        'ButtonEx7
        '
        Me.ButtonEx7.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.ButtonEx7.Location = New System.Drawing.Point(208, 192)
        Me.ButtonEx7.Size = New System.Drawing.Size(16, 16)
        '
        'ButtonEx8
        '
        Me.ButtonEx8.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.ButtonEx8.Location = New System.Drawing.Point(208, 216)
        Me.ButtonEx8.Size = New System.Drawing.Size(16, 16)
        '
        'ColorDialog1
        '
        Me.ColorDialog1.Color = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ColorDialog1.CustomColors = New Integer() {-16777216, -16777216, -16777216, -16777216, -16777216, -16777216, -16777216, -16777216, -16777216, -16777216, -16777216, -16777216, -16777216, -16777216, -16777216, -16777216}
        '
        'CheckBoxEx1
        '
        Me.CheckBoxEx1.Location = New System.Drawing.Point(24, 48)
        Me.CheckBoxEx1.Size = New System.Drawing.Size(152, 16)
        Me.CheckBoxEx1.Text = "Today Lines"
        '
        'CheckBoxEx2
        '
        Me.CheckBoxEx2.Location = New System.Drawing.Point(24, 72)
        Me.CheckBoxEx2.Size = New System.Drawing.Size(160, 16)
        Me.CheckBoxEx2.Text = "Today Font"
        '
        'CheckBoxEx3
        '
        Me.CheckBoxEx3.Location = New System.Drawing.Point(24, 96)
        Me.CheckBoxEx3.Size = New System.Drawing.Size(184, 16)
        Me.CheckBoxEx3.Text = "Start Button Bar Font"
        '
        'CheckBoxEx4
        '
        Me.CheckBoxEx4.Location = New System.Drawing.Point(24, 120)
        Me.CheckBoxEx4.Size = New System.Drawing.Size(184, 16)
        Me.CheckBoxEx4.Text = "Tool Bar"
        '
        'CheckBoxEx5
        '
        Me.CheckBoxEx5.Location = New System.Drawing.Point(24, 144)
        Me.CheckBoxEx5.Size = New System.Drawing.Size(152, 16)
        Me.CheckBoxEx5.Text = "Left Top Bar"
        '
        'CheckBoxEx6
        '
        Me.CheckBoxEx6.Location = New System.Drawing.Point(24, 168)
        Me.CheckBoxEx6.Size = New System.Drawing.Size(152, 16)
        Me.CheckBoxEx6.Text = "Right Top Bar"
        '
        'CheckBoxEx7
        '
        Me.CheckBoxEx7.Location = New System.Drawing.Point(24, 192)
        Me.CheckBoxEx7.Size = New System.Drawing.Size(168, 16)
        Me.CheckBoxEx7.Text = "Start Menu Font"
        '
        'CheckBoxEx8
        '
        Me.CheckBoxEx8.Location = New System.Drawing.Point(24, 216)
        Me.CheckBoxEx8.Size = New System.Drawing.Size(152, 16)
        Me.CheckBoxEx8.Text = "Tap and Hold Dots"
        '
        'fColors
        '
        Me.Controls.Add(Me.CheckBoxEx8)
        Me.Controls.Add(Me.CheckBoxEx7)
        Me.Controls.Add(Me.CheckBoxEx6)
        Me.Controls.Add(Me.CheckBoxEx5)
        Me.Controls.Add(Me.CheckBoxEx4)
        Me.Controls.Add(Me.CheckBoxEx3)
        Me.Controls.Add(Me.CheckBoxEx2)
        Me.Controls.Add(Me.CheckBoxEx1)
        Me.Controls.Add(Me.ButtonEx8)
        Me.Controls.Add(Me.ButtonEx7)
        Me.Controls.Add(Me.ButtonEx6)
        Me.Controls.Add(Me.ButtonEx5)
        Me.Controls.Add(Me.ButtonEx4)
        Me.Controls.Add(Me.ButtonEx3)
        Me.Controls.Add(Me.ButtonEx2)
        Me.Controls.Add(Me.ButtonEx1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.ToolBar1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Text = "Colors"

    End Sub

End Class
