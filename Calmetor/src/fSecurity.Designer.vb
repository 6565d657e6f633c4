Partial Class fSecurity
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(fSecurity))
        Me.ImageList1 = New System.Windows.Forms.ImageList()
        Me.ToolBar1 = New System.Windows.Forms.ToolBar()
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ButtonEx1 = New OpenNETCF.Windows.Forms.ButtonEx()
        Me.CheckBoxEx1 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxEx2 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxEx3 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxEx4 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxEx5 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxEx6 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxEx7 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxEx8 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxEx9 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxEx10 = New System.Windows.Forms.CheckBox()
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
        Me.ButtonEx1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ButtonEx1.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ButtonEx1.ForeColor = System.Drawing.Color.Yellow
        Me.ButtonEx1.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.ButtonEx1.Location = New System.Drawing.Point(224, 24)
        Me.ButtonEx1.Size = New System.Drawing.Size(16, 16)
        Me.ButtonEx1.Text = "?"
        '
        'CheckBoxEx1
        '
        Me.CheckBoxEx1.Location = New System.Drawing.Point(8, 24)
        Me.CheckBoxEx1.Size = New System.Drawing.Size(200, 16)
        Me.CheckBoxEx1.Text = "Hide Admin Password"
        '
        'CheckBoxEx2
        '
        Me.CheckBoxEx2.Location = New System.Drawing.Point(8, 48)
        Me.CheckBoxEx2.Size = New System.Drawing.Size(200, 16)
        Me.CheckBoxEx2.Text = "Hide About Icon"
        '
        'CheckBoxEx3
        '
        Me.CheckBoxEx3.Location = New System.Drawing.Point(8, 72)
        Me.CheckBoxEx3.Size = New System.Drawing.Size(224, 16)
        Me.CheckBoxEx3.Text = "Hide Owner Icon"
        '
        'CheckBoxEx4
        '
        Me.CheckBoxEx4.Location = New System.Drawing.Point(8, 96)
        Me.CheckBoxEx4.Size = New System.Drawing.Size(208, 16)
        Me.CheckBoxEx4.Text = "Hide Buttons Icon"
        '
        'CheckBoxEx5
        '
        Me.CheckBoxEx5.Location = New System.Drawing.Point(8, 120)
        Me.CheckBoxEx5.Size = New System.Drawing.Size(208, 16)
        Me.CheckBoxEx5.Text = "Hide Menus Icon"
        '
        'CheckBoxEx6
        '
        Me.CheckBoxEx6.Location = New System.Drawing.Point(8, 144)
        Me.CheckBoxEx6.Size = New System.Drawing.Size(208, 16)
        Me.CheckBoxEx6.Text = "Hide Today Icon"
        '
        'CheckBoxEx7
        '
        Me.CheckBoxEx7.Location = New System.Drawing.Point(8, 168)
        Me.CheckBoxEx7.Size = New System.Drawing.Size(224, 16)
        Me.CheckBoxEx7.Text = "Hide Password Icon"
        '
        'CheckBoxEx8
        '
        Me.CheckBoxEx8.Location = New System.Drawing.Point(8, 192)
        Me.CheckBoxEx8.Size = New System.Drawing.Size(216, 16)
        Me.CheckBoxEx8.Text = "Hide Connections Icon"
        '
        'CheckBoxEx9
        '
        Me.CheckBoxEx9.Location = New System.Drawing.Point(8, 216)
        Me.CheckBoxEx9.Size = New System.Drawing.Size(216, 16)
        Me.CheckBoxEx9.Text = "Hide Beam Icon (2K3)"
        '
        'CheckBoxEx10
        '
        Me.CheckBoxEx10.Location = New System.Drawing.Point(8, 240)
        Me.CheckBoxEx10.Size = New System.Drawing.Size(216, 16)
        Me.CheckBoxEx10.Text = "Hide Network Icon"
        '
        'fSecurity
        '
        Me.Controls.Add(Me.CheckBoxEx10)
        Me.Controls.Add(Me.CheckBoxEx9)
        Me.Controls.Add(Me.CheckBoxEx8)
        Me.Controls.Add(Me.CheckBoxEx7)
        Me.Controls.Add(Me.CheckBoxEx6)
        Me.Controls.Add(Me.CheckBoxEx5)
        Me.Controls.Add(Me.CheckBoxEx4)
        Me.Controls.Add(Me.CheckBoxEx3)
        Me.Controls.Add(Me.CheckBoxEx2)
        Me.Controls.Add(Me.CheckBoxEx1)
        Me.Controls.Add(Me.ButtonEx1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.ToolBar1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Text = "fSecurity"

    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ButtonEx1 As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents CheckBoxEx1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEx2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEx3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEx4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEx5 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEx6 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEx8 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEx7 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEx10 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEx9 As System.Windows.Forms.CheckBox
End Class
