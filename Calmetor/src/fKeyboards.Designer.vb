Partial Class fKeyboards
    Inherits System.Windows.Forms.Form

#Region " Código generado por el Diseñador de Windows Forms "

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(fKeyboards))
        Me.ImageList1 = New System.Windows.Forms.ImageList
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.CheckBoxEx5 = New System.Windows.Forms.CheckBox
        Me.CheckBoxEx4 = New System.Windows.Forms.CheckBox
        Me.CheckBoxEx3 = New System.Windows.Forms.CheckBox
        Me.CheckBoxEx2 = New System.Windows.Forms.CheckBox
        Me.CheckBoxEx1 = New System.Windows.Forms.CheckBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.CheckBoxEx10 = New System.Windows.Forms.CheckBox
        Me.CheckBoxEx9 = New System.Windows.Forms.CheckBox
        Me.CheckBoxEx8 = New System.Windows.Forms.CheckBox
        Me.CheckBoxEx7 = New System.Windows.Forms.CheckBox
        Me.CheckBoxEx6 = New System.Windows.Forms.CheckBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.CheckBoxEx18 = New System.Windows.Forms.CheckBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.CheckBoxEx11 = New System.Windows.Forms.CheckBox
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.PictureBox5 = New System.Windows.Forms.PictureBox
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
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(322, 272)
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.CheckBoxEx5)
        Me.TabPage1.Controls.Add(Me.CheckBoxEx4)
        Me.TabPage1.Controls.Add(Me.CheckBoxEx3)
        Me.TabPage1.Controls.Add(Me.CheckBoxEx2)
        Me.TabPage1.Controls.Add(Me.CheckBoxEx1)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.PictureBox3)
        Me.TabPage1.Location = New System.Drawing.Point(4, 4)
        Me.TabPage1.Size = New System.Drawing.Size(314, 246)
        Me.TabPage1.Text = "Default"
        '
        'CheckBoxEx5
        '
        Me.CheckBoxEx5.Location = New System.Drawing.Point(8, 144)
        Me.CheckBoxEx5.Size = New System.Drawing.Size(224, 16)
        Me.CheckBoxEx5.Text = "TenGo Keyboard as Default"
        '
        'CheckBoxEx4
        '
        Me.CheckBoxEx4.Location = New System.Drawing.Point(8, 120)
        Me.CheckBoxEx4.Size = New System.Drawing.Size(224, 16)
        Me.CheckBoxEx4.Text = "Nanopad as Default"
        '
        'CheckBoxEx3
        '
        Me.CheckBoxEx3.Location = New System.Drawing.Point(8, 96)
        Me.CheckBoxEx3.Size = New System.Drawing.Size(216, 16)
        Me.CheckBoxEx3.Text = "WordLogic Keyboard as Default"
        '
        'CheckBoxEx2
        '
        Me.CheckBoxEx2.Location = New System.Drawing.Point(8, 72)
        Me.CheckBoxEx2.Size = New System.Drawing.Size(224, 16)
        Me.CheckBoxEx2.Text = "Block Recognizer as Default"
        '
        'CheckBoxEx1
        '
        Me.CheckBoxEx1.Location = New System.Drawing.Point(8, 48)
        Me.CheckBoxEx1.Size = New System.Drawing.Size(224, 16)
        Me.CheckBoxEx1.Text = "Letter Recognizer as Default"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 216)
        Me.Label3.Size = New System.Drawing.Size(200, 16)
        Me.Label3.Text = "by Hacking the Registry."
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 200)
        Me.Label2.Size = New System.Drawing.Size(216, 16)
        Me.Label2.Text = "can be set as default Input Method"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 184)
        Me.Label1.Size = New System.Drawing.Size(200, 16)
        Me.Label1.Text = "Neither Transcriber or Calligrapher"
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Size = New System.Drawing.Size(240, 20)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.CheckBoxEx10)
        Me.TabPage2.Controls.Add(Me.CheckBoxEx9)
        Me.TabPage2.Controls.Add(Me.CheckBoxEx8)
        Me.TabPage2.Controls.Add(Me.CheckBoxEx7)
        Me.TabPage2.Controls.Add(Me.CheckBoxEx6)
        Me.TabPage2.Controls.Add(Me.PictureBox2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 4)
        Me.TabPage2.Size = New System.Drawing.Size(314, 246)
        Me.TabPage2.Text = "Hide"
        '
        'CheckBoxEx10
        '
        Me.CheckBoxEx10.Location = New System.Drawing.Point(8, 144)
        Me.CheckBoxEx10.Size = New System.Drawing.Size(208, 16)
        Me.CheckBoxEx10.Text = "Show PenPower"
        '
        'CheckBoxEx9
        '
        Me.CheckBoxEx9.Location = New System.Drawing.Point(8, 120)
        Me.CheckBoxEx9.Size = New System.Drawing.Size(200, 16)
        Me.CheckBoxEx9.Text = "Show CE-Star"
        '
        'CheckBoxEx8
        '
        Me.CheckBoxEx8.Location = New System.Drawing.Point(8, 96)
        Me.CheckBoxEx8.Size = New System.Drawing.Size(200, 16)
        Me.CheckBoxEx8.Text = "Show Transcriber"
        '
        'CheckBoxEx7
        '
        Me.CheckBoxEx7.Location = New System.Drawing.Point(8, 72)
        Me.CheckBoxEx7.Size = New System.Drawing.Size(208, 16)
        Me.CheckBoxEx7.Text = "Show Block Recognizer"
        '
        'CheckBoxEx6
        '
        Me.CheckBoxEx6.Location = New System.Drawing.Point(8, 48)
        Me.CheckBoxEx6.Size = New System.Drawing.Size(208, 16)
        Me.CheckBoxEx6.Text = "Show Letter Recognizer"
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Size = New System.Drawing.Size(240, 20)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.CheckBoxEx18)
        Me.TabPage3.Controls.Add(Me.PictureBox1)
        Me.TabPage3.Location = New System.Drawing.Point(4, 4)
        Me.TabPage3.Size = New System.Drawing.Size(314, 246)
        Me.TabPage3.Text = "Misc"
        '
        'CheckBoxEx18
        '
        Me.CheckBoxEx18.Location = New System.Drawing.Point(8, 48)
        Me.CheckBoxEx18.Size = New System.Drawing.Size(184, 16)
        Me.CheckBoxEx18.Text = "6 Suggested Words"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Size = New System.Drawing.Size(240, 20)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.CheckBoxEx11)
        Me.TabPage4.Controls.Add(Me.PictureBox4)
        Me.TabPage4.Controls.Add(Me.Label6)
        Me.TabPage4.Controls.Add(Me.Label5)
        Me.TabPage4.Controls.Add(Me.Label4)
        Me.TabPage4.Controls.Add(Me.PictureBox5)
        Me.TabPage4.Location = New System.Drawing.Point(4, 4)
        Me.TabPage4.Size = New System.Drawing.Size(314, 246)
        Me.TabPage4.Text = "Skin"
        '
        'CheckBoxEx11
        '
        Me.CheckBoxEx11.Location = New System.Drawing.Point(40, 48)
        Me.CheckBoxEx11.Size = New System.Drawing.Size(152, 16)
        Me.CheckBoxEx11.Text = "Change Keyboard Skin"
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Size = New System.Drawing.Size(240, 20)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(24, 184)
        Me.Label6.Size = New System.Drawing.Size(192, 16)
        Me.Label6.Text = "before you use it."
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(24, 168)
        Me.Label5.Size = New System.Drawing.Size(200, 16)
        Me.Label5.Text = "Please, close all files and programs"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(24, 152)
        Me.Label4.Size = New System.Drawing.Size(192, 16)
        Me.Label4.Text = "This option requires a Soft Reset"
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(48, 72)
        Me.PictureBox5.Size = New System.Drawing.Size(120, 40)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'fKeyboards
        '
        Me.ClientSize = New System.Drawing.Size(322, 270)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.ToolBar1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Text = "Keyboard Tricks"

    End Sub

#End Region

    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents CheckBoxEx1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEx2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEx3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEx4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEx5 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEx6 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEx7 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEx8 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEx9 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEx10 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEx18 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEx11 As System.Windows.Forms.CheckBox
End Class
