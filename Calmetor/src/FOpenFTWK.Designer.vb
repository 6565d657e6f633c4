Partial Class FOpenFTWK
    Inherits System.Windows.Forms.Form

    ' overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents trvDirectorio As System.Windows.Forms.TreeView
    Friend WithEvents txtRuta As OpenNETCF.Windows.Forms.TextBoxEx
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents FMask As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label

    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FOpenFTWK))
        Me.trvDirectorio = New System.Windows.Forms.TreeView
        Me.txtRuta = New OpenNETCF.Windows.Forms.TextBoxEx
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.FMask = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        '
        'trvDirectorio
        '
        Me.trvDirectorio.ImageIndex = -1
        Me.trvDirectorio.Location = New System.Drawing.Point(8, 40)
        Me.trvDirectorio.SelectedImageIndex = -1
        Me.trvDirectorio.Size = New System.Drawing.Size(224, 86)
        '
        'txtRuta
        '
        Me.txtRuta.Location = New System.Drawing.Point(8, 132)
        Me.txtRuta.Size = New System.Drawing.Size(224, 20)
        Me.txtRuta.Text = ""
        '
        'ListBox1
        '
        Me.ListBox1.Location = New System.Drawing.Point(8, 160)
        Me.ListBox1.Size = New System.Drawing.Size(224, 100)
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 266)
        Me.StatusBar1.Size = New System.Drawing.Size(240, 22)
        Me.StatusBar1.Text = "StatusBar1"
        '
        'FMask
        '
        Me.FMask.Items.Add("*.*")
        Me.FMask.Items.Add("*.EXE")
        Me.FMask.Items.Add("*.DLL")
        Me.FMask.Location = New System.Drawing.Point(168, 8)
        Me.FMask.Size = New System.Drawing.Size(56, 22)
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(14, 12)
        Me.Label1.Size = New System.Drawing.Size(146, 16)
        Me.Label1.Text = "Select File of Type:"
        '
        'FOpenFTWK
        '
        Me.ClientSize = New System.Drawing.Size(240, 288)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.FMask)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.txtRuta)
        Me.Controls.Add(Me.trvDirectorio)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Text = "Directorios"

    End Sub
End Class
