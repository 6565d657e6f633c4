Partial Public Class fVideo
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ButtonEx20 As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents ButtonEx2 As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents CheckBoxEx18 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEx5 As System.Windows.Forms.CheckBox
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(fVideo))
        Me.ImageList1 = New System.Windows.Forms.ImageList
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.ButtonEx20 = New OpenNETCF.Windows.Forms.ButtonEx
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.ButtonEx2 = New OpenNETCF.Windows.Forms.ButtonEx
        Me.CheckBoxEx18 = New System.Windows.Forms.CheckBox
        Me.CheckBoxEx5 = New System.Windows.Forms.CheckBox
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        '
        'ToolBar1
        '
        Me.ToolBar1.Buttons.Add(Me.ToolBarButton1)
        Me.ToolBar1.Buttons.Add(Me.ToolBarButton2)
        Me.ToolBar1.Buttons.Add(Me.ToolBarButton3)
        '
        'ButtonEx20
        '
        Me.ButtonEx20.BackColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(192, Byte))
        Me.ButtonEx20.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ButtonEx20.ForeColor = System.Drawing.Color.Yellow
        Me.ButtonEx20.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.ButtonEx20.Location = New System.Drawing.Point(216, 40)
        Me.ButtonEx20.Size = New System.Drawing.Size(16, 16)
        Me.ButtonEx20.Text = "?"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Size = New System.Drawing.Size(240, 20)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'ButtonEx2
        '
        Me.ButtonEx2.BackColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(192, Byte))
        Me.ButtonEx2.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ButtonEx2.ForeColor = System.Drawing.Color.Yellow
        Me.ButtonEx2.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.ButtonEx2.Location = New System.Drawing.Point(216, 64)
        Me.ButtonEx2.Size = New System.Drawing.Size(16, 16)
        Me.ButtonEx2.Text = "?"
        '
        'CheckBoxEx18
        '
        Me.CheckBoxEx18.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
        Me.CheckBoxEx18.Location = New System.Drawing.Point(8, 40)
        Me.CheckBoxEx18.Size = New System.Drawing.Size(200, 16)
        Me.CheckBoxEx18.Text = "ATI Chip, Disable BitMap Cache"
        '
        'CheckBoxEx5
        '
        Me.CheckBoxEx5.Location = New System.Drawing.Point(8, 64)
        Me.CheckBoxEx5.Size = New System.Drawing.Size(192, 16)
        Me.CheckBoxEx5.Text = "Speed Up Display"
        '
        'fVideo
        '
        Me.Controls.Add(Me.CheckBoxEx5)
        Me.Controls.Add(Me.CheckBoxEx18)
        Me.Controls.Add(Me.ButtonEx2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.ButtonEx20)
        Me.Controls.Add(Me.ToolBar1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Text = "fVideo"

    End Sub

End Class
