''' <summary>
''' A Windows Forms screen that lets the user pick a program and toggle a language-specific .MUI
''' file next to it. On load it sizes the toolbar icons by screen DPI and makes sure the MUI\Enable
''' registry value is 1. It then reads the language code into vLang as four hex digits, from
''' MUI\SysLang or, failing that, nls\DefaultLCID. PictureBox1 opens the FOpenFTWK file dialog,
''' whose result arrives through _filename and _filepath. ButtonEx2 then either deletes an existing
''' _filename.&lt;vLang&gt;.MUI or extracts hi_res.mui from twkres.twk and renames it to that name.
''' </summary>
Public Class fVGA

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' Buttons are dispatched by their index in the toolbar: 0 closes the form and 1 shows help, in
    ''' Spanish when SiTrad is set and in English otherwise.
    ''' </summary>
    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick

        Select Case Me.ToolBar1.Buttons.IndexOf(e.Button)
            Case 0
                Me.Close()
            Case 1
                If SiTrad Then
                    Dim myOrr1 As String
                    myOrr1 = "Esta pantalla le ayudará a cambiar algunas características del SO ocultas."
                    MessageBox.Show(myOrr1, "Help", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                Else
                    Dim myOrr1 As String
                    myOrr1 = "This Screen allows you to change some OS hidden features for VGA Devices."
                    MessageBox.Show(myOrr1, "Help", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Images are added in the order home, then help, so that indices 0 and 1 match ToolBarButton1
    ''' and ToolBarButton2. Exactly 192 DPI gets the 32x32 set, and any other DPI gets the 16x16
    ''' qvga set.
    ''' </summary>
    Private Sub fVGA_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If HiRes.BuscaDPI() = 192 Then
            Me.ImageList1.Images.Add(GetIcon("home"))
            Me.ImageList1.Images.Add(GetIcon("help"))
            Me.ImageList1.ImageSize = New System.Drawing.Size(32, 32)
        Else
            Me.ImageList1.Images.Add(GetIcon("homeqvga"))
            Me.ImageList1.Images.Add(GetIcon("helpqvga"))
            Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        End If
        Me.ToolBar1.ImageList = Me.ImageList1
        Me.ToolBarButton1.ImageIndex = 0
        Me.ToolBarButton2.ImageIndex = 1
        ' PictureBox1 is the normal image and PictureBox2 the pressed one; the mouse handlers
        ' below swap their visibility.
        PictureBox1.Visible = True
        PictureBox2.Visible = False
        HideStart()
        HiRes.AjustaADPI(Me)
        ' SPATrad runs here, before Label2 is extended, so the language code below is appended to
        ' the Spanish caption.
        If SiTrad Then SPATrad()
        Try
            ' If reading the value throws, it is written anyway. RegChd is set on every path that
            ' writes the value.
            If Registry.GetInt(Registry.RootKey.LocalMachine, "MUI", "Enable") <> 1 Then
                Registry.SetInt(Registry.RootKey.LocalMachine, "MUI", "Enable", 1)
                RegChd = True
            End If
        Catch ex As Exception
            Registry.SetInt(Registry.RootKey.LocalMachine, "MUI", "Enable", 1)
            RegChd = True
        End Try
        Dim rk As OpenNETCF.Win32.RegistryKey
        rk = OpenNETCF.Win32.Registry.LocalMachine.OpenSubKey("MUI")
        Dim vval As UInteger = DirectCast(rk.GetValue("SysLang"), UInteger)
        rk.Close()
        ' Example: SysLang 1033 gives Hex "409".
        vLang = Trim(Hex(Convert.ToInt32(vval)).ToString)
        ' A zero SysLang falls back to the nls DefaultLCID value, converted the same way.
        If Len(vLang) = 0 OrElse vval = 0 Then
            rk = OpenNETCF.Win32.Registry.LocalMachine.OpenSubKey("nls")
            Dim vval1 As UInteger = DirectCast(rk.GetValue("DefaultLCID"), UInteger)
            rk.Close()
            vLang = Trim(Hex(Convert.ToInt32(vval1)).ToString)
        End If
        ' Example: "409" becomes "0409". ButtonEx2_Click rejects any vLang that is not exactly
        ' four characters.
        If Len(vLang) <= 3 Then vLang = vLang.PadLeft(4, "0"c)
        Label2.Text = Label2.Text & " " & vLang

    End Sub
    ''' <summary>
    ''' Both Resize and GotFocus call MantienePortrait; tengofoco records whether this form
    ''' currently has focus.
    ''' </summary>
    Private Sub fVGA_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        MantienePortrait()
    End Sub

    Private Sub fVGA_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.LostFocus
        tengofoco = False
    End Sub

    Private Sub fVGA_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.GotFocus
        tengofoco = True
        MantienePortrait()
    End Sub

    ''' <summary>
    ''' Setting Capture makes GetCapture return this form's window handle, and the capture is
    ''' released at once. That handle is then passed to SHFullScreen with SHFS_HIDESTARTICON.
    ''' </summary>
    Function HideStart()
        Me.Capture = True
        Dim hwnd As IntPtr = GetCapture()
        Me.Capture = False
        SHFullScreen(hwnd, SHFS_HIDESTARTICON)
    End Function


    Private Sub PictureBox1_ParentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.ParentChanged

    End Sub

    ''' <summary>
    ''' The dialog runs modally, and this form's caption is blank until it returns. Afterwards
    ''' _filename is read back, and an empty value leaves tFilename unchanged.
    ''' </summary>
    Private Sub PictureBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        PictureBox1.Visible = False
        PictureBox2.Visible = True
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim pantallaNueva1 As New FOpenFTWK
        Dim newname As String
        newname = "CalmeTor .NET"
        Me.Text = ""
        pantallaNueva1.Text = newname
        pantallaNueva1.ShowDialog()
        pantallaNueva1.Close()
        Me.Text = newname
        If Len(_filename) <> 0 Then
            tFilename.Text = _filename
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub PictureBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDown
        PictureBox1.Visible = False
        PictureBox2.Visible = True
    End Sub

    Private Sub PictureBox1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseUp
        PictureBox1.Visible = True
        PictureBox2.Visible = False
    End Sub

    ''' <summary>
    ''' The checks run in order: four-character vLang, non-empty tFilename, and no CALMETOR.EXE in
    ''' the name (case-insensitive). The file actually handled is built from _filepath and
    ''' _filename, not from tFilename.Text.
    ''' </summary>
    Private Sub ButtonEx2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEx2.Click
        If Len(vLang) <> 4 Then
            If SiTrad Then
                MsgBox("No encuentro el código apropiado para el lenguaje en su Pocket PC.", MsgBoxStyle.Critical)
            Else
                MsgBox("Unable to find the proper languange code.", MsgBoxStyle.Critical)
            End If
            Exit Sub
        End If
        Dim myFile As String
        If Len(tFilename.Text) <> 0 Then

            If InStr(tFilename.Text.ToUpper, "CALMETOR.EXE") <> 0 Then
                If SiTrad Then
                    MsgBox("Lo siento pero no puede quitar el double pixeling en CalmeTor .NET.", MsgBoxStyle.Critical)
                Else
                    MsgBox("Sorry, you can't disable double pixeling in CalmeTor .NET.", MsgBoxStyle.Critical)
                End If
                Exit Sub
            End If
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            If System.IO.File.Exists(_filepath & "\" & _filename & "." & vLang & ".MUI") Then
                ' An existing .MUI file is deleted only when it is exactly 10752 bytes. Any other
                ' size shows a message and stops without changes.
                If FileSize(_filepath, _filename & "." & vLang & ".MUI") <> 10752 Then
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    If SiTrad Then
                        MsgBox("Este programa ya tiene este truco aplicado o no puede usar este truco.")
                    Else
                        MsgBox("This program is High Resolution Aware or just can't be used with this trick.")
                    End If
                    Exit Sub
                End If
                Try
                    ' A failed delete shows the "close" message. The existence check that follows
                    ' decides whether the deactivated message appears.
                    System.IO.File.Delete(_filepath & "\" & _filename & "." & vLang & ".MUI")
                Catch ex As Exception
                    If SiTrad Then
                        MsgBox("Por favor cierre " & _filename)
                    Else
                        MsgBox("Please close " & _filename)
                    End If
                End Try
                If Not System.IO.File.Exists(_filepath & "\" & _filename & "." & vLang & ".MUI") Then
                    If SiTrad Then
                        MsgBox("Detección de Alta resolución desactivada.")
                    Else
                        MsgBox("Hi Resolution aware patch deactivated")
                    End If
                End If
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Else
                Try
                    ' The archive is read from the application folder, and hi_res.mui is extracted
                    ' into the target program's folder. It is then renamed, for example to
                    ' prog.0409.MUI. Errors are swallowed, so success is reported only if the
                    ' renamed file exists.
                    Unzip(AppPath() & "\twkres.twk", _filepath, "hi_res.mui")
                    myFile = _filepath & "\" & "hi_res.mui"
                    System.IO.File.Move(myFile, _filepath & "\" & _filename & "." & vLang & ".MUI")
                Catch ex As Exception
                End Try
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                If System.IO.File.Exists(_filepath & "\" & _filename & "." & vLang & ".MUI") Then
                    If SiTrad Then
                        MsgBox("Detección de Alta resolución activada.")
                    Else
                        MsgBox("Hi Resolution aware patch activated")
                    End If
                End If
            End If
        Else
            If SiTrad Then
                MsgBox("Por favor seleccione un archivo...")
            Else
                MsgBox("Please, select a file...")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Set once in fVGA_Load and read by ButtonEx2_Click.
    ''' </summary>
    Dim vLang As String
    ''' <summary>
    ''' Replaces the captions with Spanish text and clears tFilename. Label2 is reset here so that
    ''' fVGA_Load appends the language code after the Spanish caption.
    ''' </summary>
    Private Sub SPATrad()
        Label1.Text = "Aplicar/Desactivar detección de Alta Resolución a:"
        tFilename.Text = ""
        ButtonEx2.Text = "Activar/Desactivar"
        Label2.Text = "Código de Idioma:"
    End Sub
End Class
