Partial Class fInternet
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents ButtonEx10 As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents ButtonEx1 As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents ButtonEx2 As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents ButtonEx3 As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents ButtonEx4 As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents ButtonEx5 As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents ButtonEx6 As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents ButtonEx7 As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents ButtonEx8 As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents ButtonEx9 As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents ButtonEx11 As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents ButtonEx12 As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents ButtonEx13 As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents ButtonEx15 As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents ButtonEx16 As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents VScrollBar1 As System.Windows.Forms.VScrollBar
    Friend WithEvents inpanel As System.Windows.Forms.Panel
    Friend WithEvents outpanel As System.Windows.Forms.Panel
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents CheckBoxEx1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEx2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEx5 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEx7 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEx18 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEx6 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEx3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEx4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEx10 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEx11 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEx12 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEx13 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEx14 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEx8 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEx15 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEx17 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEx9 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEx16 As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(fInternet))
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.CheckBoxEx4 = New System.Windows.Forms.CheckBox
        Me.CheckBoxEx3 = New System.Windows.Forms.CheckBox
        Me.outpanel = New System.Windows.Forms.Panel
        Me.inpanel = New System.Windows.Forms.Panel
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.ButtonEx1 = New OpenNETCF.Windows.Forms.ButtonEx
        Me.ButtonEx4 = New OpenNETCF.Windows.Forms.ButtonEx
        Me.ButtonEx5 = New OpenNETCF.Windows.Forms.ButtonEx
        Me.ButtonEx16 = New OpenNETCF.Windows.Forms.ButtonEx
        Me.CheckBoxEx1 = New System.Windows.Forms.CheckBox
        Me.CheckBoxEx2 = New System.Windows.Forms.CheckBox
        Me.CheckBoxEx5 = New System.Windows.Forms.CheckBox
        Me.CheckBoxEx7 = New System.Windows.Forms.CheckBox
        Me.CheckBoxEx18 = New System.Windows.Forms.CheckBox
        Me.CheckBoxEx6 = New System.Windows.Forms.CheckBox
        Me.VScrollBar1 = New System.Windows.Forms.VScrollBar
        Me.ButtonEx3 = New OpenNETCF.Windows.Forms.ButtonEx
        Me.ButtonEx2 = New OpenNETCF.Windows.Forms.ButtonEx
        Me.ComboBox2 = New System.Windows.Forms.ComboBox
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.CheckBoxEx15 = New System.Windows.Forms.CheckBox
        Me.CheckBoxEx8 = New System.Windows.Forms.CheckBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.ButtonEx12 = New OpenNETCF.Windows.Forms.ButtonEx
        Me.ButtonEx6 = New OpenNETCF.Windows.Forms.ButtonEx
        Me.ComboBox3 = New System.Windows.Forms.ComboBox
        Me.ButtonEx10 = New OpenNETCF.Windows.Forms.ButtonEx
        Me.CheckBoxEx14 = New System.Windows.Forms.CheckBox
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.CheckBoxEx13 = New System.Windows.Forms.CheckBox
        Me.CheckBoxEx12 = New System.Windows.Forms.CheckBox
        Me.CheckBoxEx11 = New System.Windows.Forms.CheckBox
        Me.CheckBoxEx10 = New System.Windows.Forms.CheckBox
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.ButtonEx11 = New OpenNETCF.Windows.Forms.ButtonEx
        Me.ButtonEx9 = New OpenNETCF.Windows.Forms.ButtonEx
        Me.ButtonEx8 = New OpenNETCF.Windows.Forms.ButtonEx
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.PictureBox6 = New System.Windows.Forms.PictureBox
        Me.PictureBox5 = New System.Windows.Forms.PictureBox
        Me.CheckBoxEx16 = New System.Windows.Forms.CheckBox
        Me.CheckBoxEx9 = New System.Windows.Forms.CheckBox
        Me.CheckBoxEx17 = New System.Windows.Forms.CheckBox
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.ButtonEx15 = New OpenNETCF.Windows.Forms.ButtonEx
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.ButtonEx13 = New OpenNETCF.Windows.Forms.ButtonEx
        Me.ButtonEx7 = New OpenNETCF.Windows.Forms.ButtonEx
        Me.ImageList1 = New System.Windows.Forms.ImageList
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(474, 272)
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.CheckBoxEx4)
        Me.TabPage1.Controls.Add(Me.CheckBoxEx3)
        Me.TabPage1.Controls.Add(Me.outpanel)
        Me.TabPage1.Controls.Add(Me.VScrollBar1)
        Me.TabPage1.Controls.Add(Me.ButtonEx3)
        Me.TabPage1.Controls.Add(Me.ButtonEx2)
        Me.TabPage1.Controls.Add(Me.ComboBox2)
        Me.TabPage1.Controls.Add(Me.ComboBox1)
        Me.TabPage1.Controls.Add(Me.PictureBox1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 4)
        Me.TabPage1.Size = New System.Drawing.Size(466, 246)
        Me.TabPage1.Text = "PIE"
        '
        'CheckBoxEx4
        '
        Me.CheckBoxEx4.Location = New System.Drawing.Point(8, 80)
        Me.CheckBoxEx4.Size = New System.Drawing.Size(144, 16)
        Me.CheckBoxEx4.Text = "Save AvantGo files in"
        '
        'CheckBoxEx3
        '
        Me.CheckBoxEx3.Location = New System.Drawing.Point(8, 32)
        Me.CheckBoxEx3.Size = New System.Drawing.Size(136, 16)
        Me.CheckBoxEx3.Text = "Temp. Files saved in"
        '
        'outpanel
        '
        Me.outpanel.BackColor = System.Drawing.Color.LightSteelBlue
        Me.outpanel.Controls.Add(Me.inpanel)
        Me.outpanel.Location = New System.Drawing.Point(8, 136)
        Me.outpanel.Size = New System.Drawing.Size(208, 96)
        '
        'inpanel
        '
        Me.inpanel.BackColor = System.Drawing.Color.LightSteelBlue
        Me.inpanel.Controls.Add(Me.CheckBox1)
        Me.inpanel.Controls.Add(Me.ButtonEx1)
        Me.inpanel.Controls.Add(Me.ButtonEx4)
        Me.inpanel.Controls.Add(Me.ButtonEx5)
        Me.inpanel.Controls.Add(Me.ButtonEx16)
        Me.inpanel.Controls.Add(Me.CheckBoxEx1)
        Me.inpanel.Controls.Add(Me.CheckBoxEx2)
        Me.inpanel.Controls.Add(Me.CheckBoxEx5)
        Me.inpanel.Controls.Add(Me.CheckBoxEx7)
        Me.inpanel.Controls.Add(Me.CheckBoxEx18)
        Me.inpanel.Controls.Add(Me.CheckBoxEx6)
        Me.inpanel.Location = New System.Drawing.Point(2, 2)
        Me.inpanel.Size = New System.Drawing.Size(208, 152)
        '
        'CheckBox1
        '
        Me.CheckBox1.Location = New System.Drawing.Point(8, 104)
        Me.CheckBox1.Size = New System.Drawing.Size(168, 16)
        Me.CheckBox1.Text = "Small Letters in PIE"
        '
        'ButtonEx1
        '
        Me.ButtonEx1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ButtonEx1.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ButtonEx1.ForeColor = System.Drawing.Color.Yellow
        Me.ButtonEx1.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.ButtonEx1.Location = New System.Drawing.Point(184, 8)
        Me.ButtonEx1.Size = New System.Drawing.Size(16, 16)
        Me.ButtonEx1.Text = "?"
        '
        'ButtonEx4
        '
        Me.ButtonEx4.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ButtonEx4.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ButtonEx4.ForeColor = System.Drawing.Color.Yellow
        Me.ButtonEx4.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.ButtonEx4.Location = New System.Drawing.Point(184, 40)
        Me.ButtonEx4.Size = New System.Drawing.Size(16, 16)
        Me.ButtonEx4.Text = "?"
        '
        'ButtonEx5
        '
        Me.ButtonEx5.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ButtonEx5.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ButtonEx5.ForeColor = System.Drawing.Color.Yellow
        Me.ButtonEx5.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.ButtonEx5.Location = New System.Drawing.Point(184, 72)
        Me.ButtonEx5.Size = New System.Drawing.Size(16, 16)
        Me.ButtonEx5.Text = "?"
        '
        'ButtonEx16
        '
        Me.ButtonEx16.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ButtonEx16.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ButtonEx16.ForeColor = System.Drawing.Color.Yellow
        Me.ButtonEx16.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.ButtonEx16.Location = New System.Drawing.Point(184, 88)
        Me.ButtonEx16.Size = New System.Drawing.Size(16, 16)
        Me.ButtonEx16.Text = "?"
        '
        'CheckBoxEx1
        '
        Me.CheckBoxEx1.Location = New System.Drawing.Point(8, 8)
        Me.CheckBoxEx1.Size = New System.Drawing.Size(168, 16)
        Me.CheckBoxEx1.Text = "Pass as IE 6.0"
        '
        'CheckBoxEx2
        '
        Me.CheckBoxEx2.Location = New System.Drawing.Point(8, 24)
        Me.CheckBoxEx2.Size = New System.Drawing.Size(168, 16)
        Me.CheckBoxEx2.Text = "Use ClearType in PIE"
        '
        'CheckBoxEx5
        '
        Me.CheckBoxEx5.Location = New System.Drawing.Point(8, 40)
        Me.CheckBoxEx5.Size = New System.Drawing.Size(168, 16)
        Me.CheckBoxEx5.Text = "NetFront 3.x  as IE 6.0"
        '
        'CheckBoxEx7
        '
        Me.CheckBoxEx7.Location = New System.Drawing.Point(8, 72)
        Me.CheckBoxEx7.Size = New System.Drawing.Size(160, 16)
        Me.CheckBoxEx7.Text = "Download 8 Files Simult."
        '
        'CheckBoxEx18
        '
        Me.CheckBoxEx18.Location = New System.Drawing.Point(8, 88)
        Me.CheckBoxEx18.Size = New System.Drawing.Size(144, 16)
        Me.CheckBoxEx18.Text = "PIE Smooth Scrolling"
        '
        'CheckBoxEx6
        '
        Me.CheckBoxEx6.Location = New System.Drawing.Point(8, 56)
        Me.CheckBoxEx6.Size = New System.Drawing.Size(176, 16)
        Me.CheckBoxEx6.Text = "NetFront 3.1 as PIE"
        '
        'VScrollBar1
        '
        Me.VScrollBar1.Location = New System.Drawing.Point(216, 136)
        Me.VScrollBar1.Maximum = 91
        Me.VScrollBar1.Size = New System.Drawing.Size(16, 96)
        '
        'ButtonEx3
        '
        Me.ButtonEx3.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ButtonEx3.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ButtonEx3.ForeColor = System.Drawing.Color.Yellow
        Me.ButtonEx3.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.ButtonEx3.Location = New System.Drawing.Point(216, 80)
        Me.ButtonEx3.Size = New System.Drawing.Size(16, 16)
        Me.ButtonEx3.Text = "?"
        '
        'ButtonEx2
        '
        Me.ButtonEx2.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ButtonEx2.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ButtonEx2.ForeColor = System.Drawing.Color.Yellow
        Me.ButtonEx2.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.ButtonEx2.Location = New System.Drawing.Point(216, 32)
        Me.ButtonEx2.Size = New System.Drawing.Size(16, 16)
        Me.ButtonEx2.Text = "?"
        '
        'ComboBox2
        '
        Me.ComboBox2.Location = New System.Drawing.Point(48, 104)
        Me.ComboBox2.Size = New System.Drawing.Size(112, 22)
        '
        'ComboBox1
        '
        Me.ComboBox1.Location = New System.Drawing.Point(48, 56)
        Me.ComboBox1.Size = New System.Drawing.Size(112, 22)
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Size = New System.Drawing.Size(240, 20)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.CheckBoxEx15)
        Me.TabPage2.Controls.Add(Me.CheckBoxEx8)
        Me.TabPage2.Controls.Add(Me.PictureBox2)
        Me.TabPage2.Controls.Add(Me.ButtonEx12)
        Me.TabPage2.Controls.Add(Me.ButtonEx6)
        Me.TabPage2.Controls.Add(Me.ComboBox3)
        Me.TabPage2.Controls.Add(Me.ButtonEx10)
        Me.TabPage2.Controls.Add(Me.CheckBoxEx14)
        Me.TabPage2.Location = New System.Drawing.Point(4, 4)
        Me.TabPage2.Size = New System.Drawing.Size(466, 246)
        Me.TabPage2.Text = "Inbox"
        '
        'CheckBoxEx15
        '
        Me.CheckBoxEx15.Location = New System.Drawing.Point(8, 136)
        Me.CheckBoxEx15.Size = New System.Drawing.Size(152, 16)
        Me.CheckBoxEx15.Text = "Force SSL Off"
        '
        'CheckBoxEx8
        '
        Me.CheckBoxEx8.Location = New System.Drawing.Point(8, 80)
        Me.CheckBoxEx8.Size = New System.Drawing.Size(184, 16)
        Me.CheckBoxEx8.Text = "Save eMail Attachment in"
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Size = New System.Drawing.Size(240, 20)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'ButtonEx12
        '
        Me.ButtonEx12.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ButtonEx12.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ButtonEx12.ForeColor = System.Drawing.Color.Yellow
        Me.ButtonEx12.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.ButtonEx12.Location = New System.Drawing.Point(216, 136)
        Me.ButtonEx12.Size = New System.Drawing.Size(16, 16)
        Me.ButtonEx12.Text = "?"
        '
        'ButtonEx6
        '
        Me.ButtonEx6.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ButtonEx6.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ButtonEx6.ForeColor = System.Drawing.Color.Yellow
        Me.ButtonEx6.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.ButtonEx6.Location = New System.Drawing.Point(216, 80)
        Me.ButtonEx6.Size = New System.Drawing.Size(16, 16)
        Me.ButtonEx6.Text = "?"
        '
        'ComboBox3
        '
        Me.ComboBox3.Location = New System.Drawing.Point(48, 104)
        Me.ComboBox3.Size = New System.Drawing.Size(112, 22)
        '
        'ButtonEx10
        '
        Me.ButtonEx10.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ButtonEx10.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ButtonEx10.ForeColor = System.Drawing.Color.Yellow
        Me.ButtonEx10.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.ButtonEx10.Location = New System.Drawing.Point(216, 56)
        Me.ButtonEx10.Size = New System.Drawing.Size(16, 16)
        Me.ButtonEx10.Text = "?"
        '
        'CheckBoxEx14
        '
        Me.CheckBoxEx14.Location = New System.Drawing.Point(8, 56)
        Me.CheckBoxEx14.Size = New System.Drawing.Size(208, 16)
        Me.CheckBoxEx14.Text = "Increase Inbox Font"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.CheckBoxEx13)
        Me.TabPage4.Controls.Add(Me.CheckBoxEx12)
        Me.TabPage4.Controls.Add(Me.CheckBoxEx11)
        Me.TabPage4.Controls.Add(Me.CheckBoxEx10)
        Me.TabPage4.Controls.Add(Me.PictureBox4)
        Me.TabPage4.Controls.Add(Me.ButtonEx11)
        Me.TabPage4.Controls.Add(Me.ButtonEx9)
        Me.TabPage4.Controls.Add(Me.ButtonEx8)
        Me.TabPage4.Location = New System.Drawing.Point(4, 4)
        Me.TabPage4.Size = New System.Drawing.Size(466, 246)
        Me.TabPage4.Text = "Security"
        '
        'CheckBoxEx13
        '
        Me.CheckBoxEx13.Location = New System.Drawing.Point(8, 112)
        Me.CheckBoxEx13.Size = New System.Drawing.Size(200, 20)
        Me.CheckBoxEx13.Text = "Show Scripts Errors"
        '
        'CheckBoxEx12
        '
        Me.CheckBoxEx12.Location = New System.Drawing.Point(8, 88)
        Me.CheckBoxEx12.Size = New System.Drawing.Size(184, 16)
        Me.CheckBoxEx12.Text = "Turn Off Scripting"
        '
        'CheckBoxEx11
        '
        Me.CheckBoxEx11.Location = New System.Drawing.Point(8, 64)
        Me.CheckBoxEx11.Size = New System.Drawing.Size(200, 16)
        Me.CheckBoxEx11.Text = "Turn Off ActiveX Controls"
        '
        'CheckBoxEx10
        '
        Me.CheckBoxEx10.Location = New System.Drawing.Point(8, 40)
        Me.CheckBoxEx10.Size = New System.Drawing.Size(200, 16)
        Me.CheckBoxEx10.Text = "Caching SSL Pages"
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Size = New System.Drawing.Size(240, 20)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'ButtonEx11
        '
        Me.ButtonEx11.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ButtonEx11.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ButtonEx11.ForeColor = System.Drawing.Color.Yellow
        Me.ButtonEx11.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.ButtonEx11.Location = New System.Drawing.Point(216, 88)
        Me.ButtonEx11.Size = New System.Drawing.Size(16, 16)
        Me.ButtonEx11.Text = "?"
        '
        'ButtonEx9
        '
        Me.ButtonEx9.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ButtonEx9.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ButtonEx9.ForeColor = System.Drawing.Color.Yellow
        Me.ButtonEx9.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.ButtonEx9.Location = New System.Drawing.Point(216, 64)
        Me.ButtonEx9.Size = New System.Drawing.Size(16, 16)
        Me.ButtonEx9.Text = "?"
        '
        'ButtonEx8
        '
        Me.ButtonEx8.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ButtonEx8.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ButtonEx8.ForeColor = System.Drawing.Color.Yellow
        Me.ButtonEx8.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.ButtonEx8.Location = New System.Drawing.Point(216, 115)
        Me.ButtonEx8.Size = New System.Drawing.Size(16, 16)
        Me.ButtonEx8.Text = "?"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.PictureBox6)
        Me.TabPage3.Controls.Add(Me.PictureBox5)
        Me.TabPage3.Controls.Add(Me.CheckBoxEx16)
        Me.TabPage3.Controls.Add(Me.CheckBoxEx9)
        Me.TabPage3.Controls.Add(Me.CheckBoxEx17)
        Me.TabPage3.Controls.Add(Me.PictureBox3)
        Me.TabPage3.Controls.Add(Me.ButtonEx15)
        Me.TabPage3.Controls.Add(Me.TextBox1)
        Me.TabPage3.Controls.Add(Me.Button1)
        Me.TabPage3.Controls.Add(Me.ButtonEx13)
        Me.TabPage3.Controls.Add(Me.ButtonEx7)
        Me.TabPage3.Location = New System.Drawing.Point(4, 4)
        Me.TabPage3.Size = New System.Drawing.Size(466, 246)
        Me.TabPage3.Text = "NetWorking"
        '
        'PictureBox6
        '
        Me.PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"), System.Drawing.Image)
        Me.PictureBox6.Location = New System.Drawing.Point(192, 130)
        Me.PictureBox6.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(192, 130)
        Me.PictureBox5.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'CheckBoxEx16
        '
        Me.CheckBoxEx16.Location = New System.Drawing.Point(8, 104)
        Me.CheckBoxEx16.Size = New System.Drawing.Size(192, 16)
        Me.CheckBoxEx16.Text = "Disable Zero Configuration"
        '
        'CheckBoxEx9
        '
        Me.CheckBoxEx9.Location = New System.Drawing.Point(8, 80)
        Me.CheckBoxEx9.Size = New System.Drawing.Size(184, 16)
        Me.CheckBoxEx9.Text = "MAX TCP window size"
        '
        'CheckBoxEx17
        '
        Me.CheckBoxEx17.Location = New System.Drawing.Point(8, 56)
        Me.CheckBoxEx17.Size = New System.Drawing.Size(200, 16)
        Me.CheckBoxEx17.Text = "Wireless Ethernet Icon(2K3)"
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Size = New System.Drawing.Size(240, 20)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'ButtonEx15
        '
        Me.ButtonEx15.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ButtonEx15.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ButtonEx15.ForeColor = System.Drawing.Color.Yellow
        Me.ButtonEx15.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.ButtonEx15.Location = New System.Drawing.Point(216, 130)
        Me.ButtonEx15.Size = New System.Drawing.Size(16, 16)
        Me.ButtonEx15.Text = "?"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(150, 128)
        Me.TextBox1.Size = New System.Drawing.Size(40, 22)
        Me.TextBox1.Text = "TextBox1"
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
        Me.Button1.Location = New System.Drawing.Point(8, 128)
        Me.Button1.Size = New System.Drawing.Size(136, 22)
        Me.Button1.Text = "Change TS Client Port"
        '
        'ButtonEx13
        '
        Me.ButtonEx13.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ButtonEx13.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ButtonEx13.ForeColor = System.Drawing.Color.Yellow
        Me.ButtonEx13.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.ButtonEx13.Location = New System.Drawing.Point(216, 104)
        Me.ButtonEx13.Size = New System.Drawing.Size(16, 16)
        Me.ButtonEx13.Text = "?"
        '
        'ButtonEx7
        '
        Me.ButtonEx7.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ButtonEx7.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ButtonEx7.ForeColor = System.Drawing.Color.Yellow
        Me.ButtonEx7.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.ButtonEx7.Location = New System.Drawing.Point(216, 80)
        Me.ButtonEx7.Size = New System.Drawing.Size(16, 16)
        Me.ButtonEx7.Text = "?"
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
        'fInternet
        '
        Me.ClientSize = New System.Drawing.Size(474, 270)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.ToolBar1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Text = "fInternet"

    End Sub

End Class
