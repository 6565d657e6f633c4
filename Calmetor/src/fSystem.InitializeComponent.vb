Imports System.ComponentModel, System.IO
Imports System.Threading, Microsoft.Win32, System.Data.SqlClient
Imports System.Runtime.InteropServices, OpenNETCF.Windows.Forms
Imports RtScr

Partial Public Class fSystem
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(fSystem))
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.CheckBoxEx5 = New System.Windows.Forms.CheckBox
        Me.CheckBoxEx8 = New System.Windows.Forms.CheckBox
        Me.CheckBoxEx7 = New System.Windows.Forms.CheckBox
        Me.CheckBoxEx4 = New System.Windows.Forms.CheckBox
        Me.CheckBoxEx2 = New System.Windows.Forms.CheckBox
        Me.CheckBoxEx1 = New System.Windows.Forms.CheckBox
        Me.CheckBoxEx17 = New System.Windows.Forms.CheckBox
        Me.ButtonEx2 = New OpenNETCF.Windows.Forms.ButtonEx
        Me.ButtonEx15 = New OpenNETCF.Windows.Forms.ButtonEx
        Me.ButtonEx4 = New OpenNETCF.Windows.Forms.ButtonEx
        Me.ButtonEx3 = New OpenNETCF.Windows.Forms.ButtonEx
        Me.ButtonEx1 = New OpenNETCF.Windows.Forms.ButtonEx
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.CheckBoxEx3 = New System.Windows.Forms.CheckBox
        Me.CheckBoxEx6 = New System.Windows.Forms.CheckBox
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.CheckBoxEx13 = New System.Windows.Forms.CheckBox
        Me.CheckBoxEx12 = New System.Windows.Forms.CheckBox
        Me.CheckBoxEx11 = New System.Windows.Forms.CheckBox
        Me.CheckBoxEx10 = New System.Windows.Forms.CheckBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.ButtonEx9 = New OpenNETCF.Windows.Forms.ButtonEx
        Me.ButtonEx8 = New OpenNETCF.Windows.Forms.ButtonEx
        Me.ButtonEx7 = New OpenNETCF.Windows.Forms.ButtonEx
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.NumericUpDown2 = New System.Windows.Forms.NumericUpDown
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.TrackBar1 = New System.Windows.Forms.TrackBar
        Me.Label1 = New System.Windows.Forms.Label
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.CheckBoxEx9 = New System.Windows.Forms.CheckBox
        Me.CheckBoxEx14 = New System.Windows.Forms.CheckBox
        Me.CheckBoxEx22 = New System.Windows.Forms.CheckBox
        Me.CheckBoxEx21 = New System.Windows.Forms.CheckBox
        Me.CheckBoxEx20 = New System.Windows.Forms.CheckBox
        Me.CheckBoxEx19 = New System.Windows.Forms.CheckBox
        Me.CheckBoxEx23 = New System.Windows.Forms.CheckBox
        Me.CheckBoxEx16 = New System.Windows.Forms.CheckBox
        Me.CheckBoxEx15 = New System.Windows.Forms.CheckBox
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.ButtonEx5 = New OpenNETCF.Windows.Forms.ButtonEx
        Me.ButtonEx14 = New OpenNETCF.Windows.Forms.ButtonEx
        Me.ButtonEx13 = New OpenNETCF.Windows.Forms.ButtonEx
        Me.ButtonEx12 = New OpenNETCF.Windows.Forms.ButtonEx
        Me.ButtonEx11 = New OpenNETCF.Windows.Forms.ButtonEx
        Me.ButtonEx10 = New OpenNETCF.Windows.Forms.ButtonEx
        Me.NumericUpDown3 = New System.Windows.Forms.NumericUpDown
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.CheckBox2 = New System.Windows.Forms.CheckBox
        Me.CheckBoxEx24 = New System.Windows.Forms.CheckBox
        Me.ButtonEx6 = New OpenNETCF.Windows.Forms.ButtonEx
        Me.ButtonEx17 = New System.Windows.Forms.Button
        Me.ButtonEx16 = New System.Windows.Forms.Button
        Me.PictureBox5 = New System.Windows.Forms.PictureBox
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.ButtonEx18 = New OpenNETCF.Windows.Forms.ButtonEx
        Me.ComboBox2 = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.PictureBox6 = New System.Windows.Forms.PictureBox
        Me.ImageList1 = New System.Windows.Forms.ImageList
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.CheckBox3 = New System.Windows.Forms.CheckBox
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(450, 272)
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.CheckBoxEx5)
        Me.TabPage1.Controls.Add(Me.CheckBoxEx8)
        Me.TabPage1.Controls.Add(Me.CheckBoxEx7)
        Me.TabPage1.Controls.Add(Me.CheckBoxEx4)
        Me.TabPage1.Controls.Add(Me.CheckBoxEx2)
        Me.TabPage1.Controls.Add(Me.CheckBoxEx1)
        Me.TabPage1.Controls.Add(Me.CheckBoxEx17)
        Me.TabPage1.Controls.Add(Me.ButtonEx2)
        Me.TabPage1.Controls.Add(Me.ButtonEx15)
        Me.TabPage1.Controls.Add(Me.ButtonEx4)
        Me.TabPage1.Controls.Add(Me.ButtonEx3)
        Me.TabPage1.Controls.Add(Me.ButtonEx1)
        Me.TabPage1.Controls.Add(Me.ComboBox1)
        Me.TabPage1.Controls.Add(Me.PictureBox1)
        Me.TabPage1.Controls.Add(Me.CheckBoxEx3)
        Me.TabPage1.Controls.Add(Me.CheckBoxEx6)
        Me.TabPage1.Location = New System.Drawing.Point(4, 4)
        Me.TabPage1.Size = New System.Drawing.Size(442, 246)
        Me.TabPage1.Text = "Collection 1"
        '
        'CheckBoxEx5
        '
        Me.CheckBoxEx5.Location = New System.Drawing.Point(8, 224)
        Me.CheckBoxEx5.Size = New System.Drawing.Size(200, 16)
        Me.CheckBoxEx5.Text = "Turn off  ""hold button function"""
        '
        'CheckBoxEx8
        '
        Me.CheckBoxEx8.Location = New System.Drawing.Point(8, 200)
        Me.CheckBoxEx8.Size = New System.Drawing.Size(200, 16)
        Me.CheckBoxEx8.Text = "Show NetWork Folder"
        '
        'CheckBoxEx7
        '
        Me.CheckBoxEx7.Location = New System.Drawing.Point(8, 176)
        Me.CheckBoxEx7.Size = New System.Drawing.Size(200, 16)
        Me.CheckBoxEx7.Text = "Start Menu Animation"
        '
        'CheckBoxEx4
        '
        Me.CheckBoxEx4.Location = New System.Drawing.Point(8, 128)
        Me.CheckBoxEx4.Size = New System.Drawing.Size(208, 16)
        Me.CheckBoxEx4.Text = "Animated Windows"
        '
        'CheckBoxEx2
        '
        Me.CheckBoxEx2.Location = New System.Drawing.Point(8, 80)
        Me.CheckBoxEx2.Size = New System.Drawing.Size(200, 16)
        Me.CheckBoxEx2.Text = "Bold System Font"
        '
        'CheckBoxEx1
        '
        Me.CheckBoxEx1.Location = New System.Drawing.Point(8, 56)
        Me.CheckBoxEx1.Size = New System.Drawing.Size(200, 16)
        Me.CheckBoxEx1.Text = "Italic System Font"
        '
        'CheckBoxEx17
        '
        Me.CheckBoxEx17.Location = New System.Drawing.Point(8, 32)
        Me.CheckBoxEx17.Size = New System.Drawing.Size(200, 16)
        Me.CheckBoxEx17.Text = "Screen Orientation"
        '
        'ButtonEx2
        '
        Me.ButtonEx2.BackColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.ButtonEx2.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ButtonEx2.ForeColor = System.Drawing.Color.Yellow
        Me.ButtonEx2.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.ButtonEx2.Location = New System.Drawing.Point(216, 224)
        Me.ButtonEx2.Size = New System.Drawing.Size(16, 16)
        Me.ButtonEx2.Text = "?"
        '
        'ButtonEx15
        '
        Me.ButtonEx15.BackColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.ButtonEx15.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ButtonEx15.ForeColor = System.Drawing.Color.Yellow
        Me.ButtonEx15.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.ButtonEx15.Location = New System.Drawing.Point(216, 32)
        Me.ButtonEx15.Size = New System.Drawing.Size(16, 16)
        Me.ButtonEx15.Text = "?"
        '
        'ButtonEx4
        '
        Me.ButtonEx4.BackColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.ButtonEx4.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ButtonEx4.ForeColor = System.Drawing.Color.Yellow
        Me.ButtonEx4.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.ButtonEx4.Location = New System.Drawing.Point(216, 200)
        Me.ButtonEx4.Size = New System.Drawing.Size(16, 16)
        Me.ButtonEx4.Text = "?"
        '
        'ButtonEx3
        '
        Me.ButtonEx3.BackColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.ButtonEx3.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ButtonEx3.ForeColor = System.Drawing.Color.Yellow
        Me.ButtonEx3.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.ButtonEx3.Location = New System.Drawing.Point(216, 152)
        Me.ButtonEx3.Size = New System.Drawing.Size(16, 16)
        Me.ButtonEx3.Text = "?"
        '
        'ButtonEx1
        '
        Me.ButtonEx1.BackColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.ButtonEx1.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ButtonEx1.ForeColor = System.Drawing.Color.Yellow
        Me.ButtonEx1.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.ButtonEx1.Location = New System.Drawing.Point(216, 104)
        Me.ButtonEx1.Size = New System.Drawing.Size(16, 16)
        Me.ButtonEx1.Text = "?"
        '
        'ComboBox1
        '
        Me.ComboBox1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
        Me.ComboBox1.Location = New System.Drawing.Point(104, 104)
        Me.ComboBox1.Size = New System.Drawing.Size(104, 21)
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Size = New System.Drawing.Size(240, 20)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'CheckBoxEx3
        '
        Me.CheckBoxEx3.Location = New System.Drawing.Point(8, 104)
        Me.CheckBoxEx3.Size = New System.Drawing.Size(136, 16)
        Me.CheckBoxEx3.Text = "System Font"
        '
        'CheckBoxEx6
        '
        Me.CheckBoxEx6.Location = New System.Drawing.Point(8, 152)
        Me.CheckBoxEx6.Size = New System.Drawing.Size(208, 16)
        Me.CheckBoxEx6.Text = "Low WMP background quality"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.CheckBox1)
        Me.TabPage2.Controls.Add(Me.CheckBoxEx13)
        Me.TabPage2.Controls.Add(Me.CheckBoxEx12)
        Me.TabPage2.Controls.Add(Me.CheckBoxEx11)
        Me.TabPage2.Controls.Add(Me.CheckBoxEx10)
        Me.TabPage2.Controls.Add(Me.PictureBox2)
        Me.TabPage2.Controls.Add(Me.ButtonEx9)
        Me.TabPage2.Controls.Add(Me.ButtonEx8)
        Me.TabPage2.Controls.Add(Me.ButtonEx7)
        Me.TabPage2.Controls.Add(Me.Label5)
        Me.TabPage2.Controls.Add(Me.Label4)
        Me.TabPage2.Controls.Add(Me.Label3)
        Me.TabPage2.Controls.Add(Me.Label2)
        Me.TabPage2.Controls.Add(Me.NumericUpDown2)
        Me.TabPage2.Controls.Add(Me.NumericUpDown1)
        Me.TabPage2.Controls.Add(Me.TextBox1)
        Me.TabPage2.Controls.Add(Me.TrackBar1)
        Me.TabPage2.Controls.Add(Me.Label1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 4)
        Me.TabPage2.Size = New System.Drawing.Size(442, 246)
        Me.TabPage2.Text = "Collection 2"
        '
        'CheckBox1
        '
        Me.CheckBox1.Location = New System.Drawing.Point(8, 144)
        Me.CheckBox1.Size = New System.Drawing.Size(200, 16)
        Me.CheckBox1.Text = "Show AM/PM in the clock"
        '
        'CheckBoxEx13
        '
        Me.CheckBoxEx13.Location = New System.Drawing.Point(8, 216)
        Me.CheckBoxEx13.Size = New System.Drawing.Size(144, 16)
        Me.CheckBoxEx13.Text = "Narrow the Scroll bars"
        '
        'CheckBoxEx12
        '
        Me.CheckBoxEx12.Location = New System.Drawing.Point(8, 192)
        Me.CheckBoxEx12.Size = New System.Drawing.Size(120, 16)
        Me.CheckBoxEx12.Text = "Font Size"
        '
        'CheckBoxEx11
        '
        Me.CheckBoxEx11.Location = New System.Drawing.Point(8, 168)
        Me.CheckBoxEx11.Size = New System.Drawing.Size(200, 16)
        Me.CheckBoxEx11.Text = "Wake up Power off time 60s"
        '
        'CheckBoxEx10
        '
        Me.CheckBoxEx10.Location = New System.Drawing.Point(8, 96)
        Me.CheckBoxEx10.Size = New System.Drawing.Size(200, 16)
        Me.CheckBoxEx10.Text = "Change Long Date Format"
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Size = New System.Drawing.Size(240, 20)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'ButtonEx9
        '
        Me.ButtonEx9.BackColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.ButtonEx9.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ButtonEx9.ForeColor = System.Drawing.Color.Yellow
        Me.ButtonEx9.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.ButtonEx9.Location = New System.Drawing.Point(216, 192)
        Me.ButtonEx9.Size = New System.Drawing.Size(16, 16)
        Me.ButtonEx9.Text = "?"
        '
        'ButtonEx8
        '
        Me.ButtonEx8.BackColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.ButtonEx8.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ButtonEx8.ForeColor = System.Drawing.Color.Yellow
        Me.ButtonEx8.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.ButtonEx8.Location = New System.Drawing.Point(216, 168)
        Me.ButtonEx8.Size = New System.Drawing.Size(16, 16)
        Me.ButtonEx8.Text = "?"
        '
        'ButtonEx7
        '
        Me.ButtonEx7.BackColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.ButtonEx7.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ButtonEx7.ForeColor = System.Drawing.Color.Yellow
        Me.ButtonEx7.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.ButtonEx7.Location = New System.Drawing.Point(216, 96)
        Me.ButtonEx7.Size = New System.Drawing.Size(16, 16)
        Me.ButtonEx7.Text = "?"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(128, 80)
        Me.Label5.Size = New System.Drawing.Size(40, 16)
        Me.Label5.Text = "Date"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(80, 80)
        Me.Label4.Size = New System.Drawing.Size(40, 16)
        Me.Label4.Text = "Time"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(192, 48)
        Me.Label3.Size = New System.Drawing.Size(40, 16)
        Me.Label3.Text = "Both"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 48)
        Me.Label2.Size = New System.Drawing.Size(40, 16)
        Me.Label2.Text = "None"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NumericUpDown2
        '
        Me.NumericUpDown2.Location = New System.Drawing.Point(152, 216)
        Me.NumericUpDown2.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.NumericUpDown2.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown2.Size = New System.Drawing.Size(56, 20)
        Me.NumericUpDown2.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Location = New System.Drawing.Point(152, 192)
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.NumericUpDown1.Size = New System.Drawing.Size(56, 20)
        Me.NumericUpDown1.Value = New Decimal(New Integer() {11, 0, 0, 0})
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(40, 120)
        Me.TextBox1.Size = New System.Drawing.Size(136, 22)
        Me.TextBox1.Text = "dddd, MMMM dd, yyyy"
        '
        'TrackBar1
        '
        Me.TrackBar1.LargeChange = 1
        Me.TrackBar1.Location = New System.Drawing.Point(48, 48)
        Me.TrackBar1.Maximum = 3
        Me.TrackBar1.Size = New System.Drawing.Size(144, 45)
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(32, 32)
        Me.Label1.Size = New System.Drawing.Size(184, 16)
        Me.Label1.Text = "Date and Time in the Top Bar"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.CheckBoxEx9)
        Me.TabPage3.Controls.Add(Me.CheckBoxEx14)
        Me.TabPage3.Controls.Add(Me.CheckBoxEx22)
        Me.TabPage3.Controls.Add(Me.CheckBoxEx21)
        Me.TabPage3.Controls.Add(Me.CheckBoxEx20)
        Me.TabPage3.Controls.Add(Me.CheckBoxEx19)
        Me.TabPage3.Controls.Add(Me.CheckBoxEx23)
        Me.TabPage3.Controls.Add(Me.CheckBoxEx16)
        Me.TabPage3.Controls.Add(Me.CheckBoxEx15)
        Me.TabPage3.Controls.Add(Me.PictureBox3)
        Me.TabPage3.Controls.Add(Me.ButtonEx5)
        Me.TabPage3.Controls.Add(Me.ButtonEx14)
        Me.TabPage3.Controls.Add(Me.ButtonEx13)
        Me.TabPage3.Controls.Add(Me.ButtonEx12)
        Me.TabPage3.Controls.Add(Me.ButtonEx11)
        Me.TabPage3.Controls.Add(Me.ButtonEx10)
        Me.TabPage3.Controls.Add(Me.NumericUpDown3)
        Me.TabPage3.Location = New System.Drawing.Point(4, 4)
        Me.TabPage3.Size = New System.Drawing.Size(442, 246)
        Me.TabPage3.Text = "Collection 3"
        '
        'CheckBoxEx9
        '
        Me.CheckBoxEx9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
        Me.CheckBoxEx9.Location = New System.Drawing.Point(8, 224)
        Me.CheckBoxEx9.Size = New System.Drawing.Size(200, 16)
        Me.CheckBoxEx9.Text = "Battery Warning Settings"
        '
        'CheckBoxEx14
        '
        Me.CheckBoxEx14.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
        Me.CheckBoxEx14.Location = New System.Drawing.Point(8, 200)
        Me.CheckBoxEx14.Size = New System.Drawing.Size(200, 16)
        Me.CheckBoxEx14.Text = "Enable ClearType in Landscape"
        '
        'CheckBoxEx22
        '
        Me.CheckBoxEx22.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
        Me.CheckBoxEx22.Location = New System.Drawing.Point(8, 176)
        Me.CheckBoxEx22.Size = New System.Drawing.Size(200, 16)
        Me.CheckBoxEx22.Text = "Transparent iTask for h3600"
        '
        'CheckBoxEx21
        '
        Me.CheckBoxEx21.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
        Me.CheckBoxEx21.Location = New System.Drawing.Point(8, 152)
        Me.CheckBoxEx21.Size = New System.Drawing.Size(200, 16)
        Me.CheckBoxEx21.Text = "Wake Up PPC to Full Power Mode"
        '
        'CheckBoxEx20
        '
        Me.CheckBoxEx20.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
        Me.CheckBoxEx20.Location = New System.Drawing.Point(8, 128)
        Me.CheckBoxEx20.Size = New System.Drawing.Size(136, 16)
        Me.CheckBoxEx20.Text = "Alarm Fix for WM2K3"
        '
        'CheckBoxEx19
        '
        Me.CheckBoxEx19.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
        Me.CheckBoxEx19.Location = New System.Drawing.Point(8, 104)
        Me.CheckBoxEx19.Size = New System.Drawing.Size(216, 16)
        Me.CheckBoxEx19.Text = "SoftReset Counter from  XX to 0"
        '
        'CheckBoxEx23
        '
        Me.CheckBoxEx23.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
        Me.CheckBoxEx23.Location = New System.Drawing.Point(8, 80)
        Me.CheckBoxEx23.Size = New System.Drawing.Size(192, 16)
        Me.CheckBoxEx23.Text = "Use ClearType (2K2)"
        '
        'CheckBoxEx16
        '
        Me.CheckBoxEx16.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
        Me.CheckBoxEx16.Location = New System.Drawing.Point(8, 56)
        Me.CheckBoxEx16.Size = New System.Drawing.Size(192, 16)
        Me.CheckBoxEx16.Text = "Enable BlueTooth HeadSet"
        '
        'CheckBoxEx15
        '
        Me.CheckBoxEx15.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
        Me.CheckBoxEx15.Location = New System.Drawing.Point(8, 32)
        Me.CheckBoxEx15.Size = New System.Drawing.Size(200, 16)
        Me.CheckBoxEx15.Text = "Contrast Control for e740, x50"
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Size = New System.Drawing.Size(240, 20)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'ButtonEx5
        '
        Me.ButtonEx5.BackColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.ButtonEx5.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ButtonEx5.ForeColor = System.Drawing.Color.Yellow
        Me.ButtonEx5.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.ButtonEx5.Location = New System.Drawing.Point(216, 224)
        Me.ButtonEx5.Size = New System.Drawing.Size(16, 16)
        Me.ButtonEx5.Text = "?"
        '
        'ButtonEx14
        '
        Me.ButtonEx14.BackColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.ButtonEx14.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ButtonEx14.ForeColor = System.Drawing.Color.Yellow
        Me.ButtonEx14.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.ButtonEx14.Location = New System.Drawing.Point(216, 200)
        Me.ButtonEx14.Size = New System.Drawing.Size(16, 16)
        Me.ButtonEx14.Text = "?"
        '
        'ButtonEx13
        '
        Me.ButtonEx13.BackColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.ButtonEx13.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ButtonEx13.ForeColor = System.Drawing.Color.Yellow
        Me.ButtonEx13.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.ButtonEx13.Location = New System.Drawing.Point(216, 152)
        Me.ButtonEx13.Size = New System.Drawing.Size(16, 16)
        Me.ButtonEx13.Text = "?"
        '
        'ButtonEx12
        '
        Me.ButtonEx12.BackColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.ButtonEx12.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ButtonEx12.ForeColor = System.Drawing.Color.Yellow
        Me.ButtonEx12.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.ButtonEx12.Location = New System.Drawing.Point(216, 128)
        Me.ButtonEx12.Size = New System.Drawing.Size(16, 16)
        Me.ButtonEx12.Text = "?"
        '
        'ButtonEx11
        '
        Me.ButtonEx11.BackColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.ButtonEx11.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ButtonEx11.ForeColor = System.Drawing.Color.Yellow
        Me.ButtonEx11.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.ButtonEx11.Location = New System.Drawing.Point(216, 80)
        Me.ButtonEx11.Size = New System.Drawing.Size(16, 16)
        Me.ButtonEx11.Text = "?"
        '
        'ButtonEx10
        '
        Me.ButtonEx10.BackColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.ButtonEx10.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ButtonEx10.ForeColor = System.Drawing.Color.Yellow
        Me.ButtonEx10.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.ButtonEx10.Location = New System.Drawing.Point(216, 56)
        Me.ButtonEx10.Size = New System.Drawing.Size(16, 16)
        Me.ButtonEx10.Text = "?"
        '
        'NumericUpDown3
        '
        Me.NumericUpDown3.Location = New System.Drawing.Point(152, 128)
        Me.NumericUpDown3.Maximum = New Decimal(New Integer() {180, 0, 0, 0})
        Me.NumericUpDown3.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.NumericUpDown3.Size = New System.Drawing.Size(56, 20)
        Me.NumericUpDown3.Value = New Decimal(New Integer() {60, 0, 0, 0})
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.CheckBox3)
        Me.TabPage4.Controls.Add(Me.CheckBox2)
        Me.TabPage4.Controls.Add(Me.CheckBoxEx24)
        Me.TabPage4.Controls.Add(Me.ButtonEx6)
        Me.TabPage4.Controls.Add(Me.ButtonEx17)
        Me.TabPage4.Controls.Add(Me.ButtonEx16)
        Me.TabPage4.Controls.Add(Me.PictureBox5)
        Me.TabPage4.Controls.Add(Me.PictureBox4)
        Me.TabPage4.Controls.Add(Me.Panel1)
        Me.TabPage4.Controls.Add(Me.Label7)
        Me.TabPage4.Controls.Add(Me.ButtonEx18)
        Me.TabPage4.Controls.Add(Me.ComboBox2)
        Me.TabPage4.Controls.Add(Me.Label6)
        Me.TabPage4.Controls.Add(Me.PictureBox6)
        Me.TabPage4.Location = New System.Drawing.Point(4, 4)
        Me.TabPage4.Size = New System.Drawing.Size(442, 246)
        Me.TabPage4.Text = "Collection 4"
        '
        'CheckBox2
        '
        Me.CheckBox2.Location = New System.Drawing.Point(8, 192)
        Me.CheckBox2.Size = New System.Drawing.Size(224, 16)
        Me.CheckBox2.Text = "Disable TouchPad (hx4700)"
        '
        'CheckBoxEx24
        '
        Me.CheckBoxEx24.Location = New System.Drawing.Point(8, 168)
        Me.CheckBoxEx24.Size = New System.Drawing.Size(192, 16)
        Me.CheckBoxEx24.Text = "Card Battery Warning"
        '
        'ButtonEx6
        '
        Me.ButtonEx6.BackColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.ButtonEx6.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ButtonEx6.ForeColor = System.Drawing.Color.Yellow
        Me.ButtonEx6.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.ButtonEx6.Location = New System.Drawing.Point(216, 168)
        Me.ButtonEx6.Size = New System.Drawing.Size(16, 16)
        Me.ButtonEx6.Text = "?"
        '
        'ButtonEx17
        '
        Me.ButtonEx17.Location = New System.Drawing.Point(128, 84)
        Me.ButtonEx17.Size = New System.Drawing.Size(88, 24)
        Me.ButtonEx17.Text = "Undo"
        '
        'ButtonEx16
        '
        Me.ButtonEx16.Location = New System.Drawing.Point(24, 84)
        Me.ButtonEx16.Size = New System.Drawing.Size(88, 24)
        Me.ButtonEx16.Text = "Scan/Move"
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(200, 120)
        Me.PictureBox5.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Size = New System.Drawing.Size(240, 20)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Black
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Location = New System.Drawing.Point(8, 136)
        Me.Panel1.Size = New System.Drawing.Size(216, 24)
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(8, 8)
        Me.Label8.Size = New System.Drawing.Size(200, 20)
        Me.Label8.Text = "Label8"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(24, 120)
        Me.Label7.Size = New System.Drawing.Size(144, 16)
        Me.Label7.Text = "DockWare Files Location"
        '
        'ButtonEx18
        '
        Me.ButtonEx18.BackColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.ButtonEx18.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ButtonEx18.ForeColor = System.Drawing.Color.Yellow
        Me.ButtonEx18.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.ButtonEx18.Location = New System.Drawing.Point(216, 32)
        Me.ButtonEx18.Size = New System.Drawing.Size(16, 16)
        Me.ButtonEx18.Text = "?"
        '
        'ComboBox2
        '
        Me.ComboBox2.Location = New System.Drawing.Point(56, 56)
        Me.ComboBox2.Size = New System.Drawing.Size(128, 22)
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(56, 32)
        Me.Label6.Size = New System.Drawing.Size(128, 16)
        Me.Label6.Text = "Move Shared Dlls to:"
        '
        'PictureBox6
        '
        Me.PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"), System.Drawing.Image)
        Me.PictureBox6.Location = New System.Drawing.Point(200, 120)
        Me.PictureBox6.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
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
        'CheckBox3
        '
        Me.CheckBox3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
        Me.CheckBox3.Location = New System.Drawing.Point(8, 216)
        Me.CheckBox3.Size = New System.Drawing.Size(208, 16)
        Me.CheckBox3.Text = "Editor in Album (HTC Magician)"
        '
        'fSystem
        '
        Me.ClientSize = New System.Drawing.Size(450, 270)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.ToolBar1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Text = "System Tricks"

    End Sub

End Class
