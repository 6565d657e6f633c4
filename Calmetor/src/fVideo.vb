''' <summary>
''' Lets the user view and toggle two registry-backed video settings: the ATI device bitmap cache
''' and the GDI glyph cache limit. On load it builds toolbar icons sized by the screen DPI, scales
''' the form through HiRes.AjustaADPI, switches labels to Spanish when mGeneral.SiTrad is set, loads
''' both checkboxes from the registry and hides the Start icon. Checkbox clicks write the registry
''' and set RegChd. The focus handlers keep mGeneral.tengofoco current, and HiRes.MantienePortrait
''' does nothing while it is False, so rotation back to portrait only runs while this form has
''' focus.
''' </summary>
Public Class fVideo

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub ButtonEx20_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonEx20.Click
        Dim strmensaje As String
        If mGeneral.SiTrad Then
            strmensaje = "Esta opción solo trabaja en aquellas Pocket PC con el ATI IMAGEON Video Chip. Aviso: Al activar o tener activado el Cache de Video puede causar problemas o errores al usar algunos programas creados en Visual Studio .NET en la HP iPaq 4700."
            MessageBox.Show(strmensaje, "Ayuda", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        Else
            strmensaje = "This option is used only in Devices including the ATI IMAGEON Video Chip. Warning: Enabling this option in HP iPaq hx4700 could generate errors while trying to use programs made in Visual Studio .NET."
            MessageBox.Show(strmensaje, "Help", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        End If
    End Sub
    Private Sub fVideo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A DPI of exactly 192 selects the 32x32 icons; any other value selects the 16x16 "qvga"
        ' set. The images must be added in this order because the buttons below use indices 0, 1
        ' and 2, which match the cases in ToolBar1_ButtonClick.
        If HiRes.BuscaDPI = 192 Then
            ImageList1.Images.Add(mGeneral.GetIcon("home"))
            ImageList1.Images.Add(mGeneral.GetIcon("help"))
            ImageList1.Images.Add(mGeneral.GetIcon("vga"))
            ImageList1.ImageSize = New Size(32, 32)
        Else
            ImageList1.Images.Add(mGeneral.GetIcon("homeqvga"))
            ImageList1.Images.Add(mGeneral.GetIcon("helpqvga"))
            ImageList1.Images.Add(mGeneral.GetIcon("vgaqvga"))
            ImageList1.ImageSize = New Size(16, 16)
        End If
        ToolBar1.ImageList = ImageList1
        ToolBarButton1.ImageIndex = 0
        ToolBarButton2.ImageIndex = 1
        ToolBarButton3.ImageIndex = 2

        ' Scaling only happens when the screen is 480 or 640 pixels wide. It runs after the
        ' toolbar is set up, and the scaler does not recurse into the ToolBar.
        HiRes.AjustaADPI(Me)
        If mGeneral.SiTrad Then SPATrad()

        CheckStatus()
        HideStart()
    End Sub

    Private Function CheckStatus()
        Dim valor As Integer
        ' The value is read before its existence is checked. If it does not exist, the checkbox is
        ' disabled rather than shown as unchecked. Only 1 counts as checked.
        valor = Registry.GetInt(Registry.RootKey.LocalMachine, "\System\GDI\Drivers\ATI", "DisableDeviceBitmap")
        If Registry.ExisteValor(Registry.RootKey.LocalMachine, "\System\GDI\Drivers\ATI", "DisableDeviceBitmap") Then
            Try
                If valor = 1 Then
                    CheckBoxEx18.Checked = True
                Else
                    CheckBoxEx18.Checked = False
                End If
            Catch
                CheckBoxEx18.Enabled = False
            End Try
        Else
            CheckBoxEx18.Enabled = False
        End If

        ' Either value that CheckBoxEx5_Click writes for the checked state (32768 or 16384) shows
        ' the box as checked. The unchecked value 8192, or anything else, leaves it cleared.
        valor = Registry.GetInt(Registry.RootKey.LocalMachine, "SYSTEM\GDI\GLYPHCACHE", "limit")
        If valor = 32768 Or valor = 16384 Then
            CheckBoxEx5.Checked = True
        Else
            CheckBoxEx5.Checked = False
        End If
    End Function

    Function HideStart()
        ' Capturing the mouse for a moment makes GetCapture return this form's window handle,
        ' which SHFullScreen then uses to hide the Start icon.
        Me.Capture = True
        Dim hwnd As IntPtr = GetCapture()
        Me.Capture = False
        SHFullScreen(hwnd, SHFS_HIDESTARTICON)
    End Function

    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        Dim etiqueta As String
        Select Case ToolBar1.Buttons.IndexOf(e.Button)
            Case 0
                Me.Close()
            Case 1
                If mGeneral.SiTrad Then
                    etiqueta = "Esta pantalla le permite cambiar algunas opciones escondidas de las tarjetas de video"
                Else
                    etiqueta = "This Screen allows you to change some hidden features of the Video Chip installed and other video features."
                End If
                MessageBox.Show(etiqueta, "Help", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
            Case 2
                Dim opform As New fVGA
                Dim c$ = "CalmeTor .NET"
                ' The fVGA instance is already created, but on a non-VGA device the method returns
                ' before showing it.
                If Not mGeneral.isVGA Then
                    If mGeneral.SiTrad Then
                        MsgBox("Lo siento pero usted no tiene VGA")
                    Else
                        MsgBox("Sorry, you need a VGA device to use this option.")
                    End If
                    Return
                End If
                ' The title moves to the dialog while it is open. Afterward it is restored to the
                ' fixed string, not to the form's previous text.
                Me.Text = ""
                opform.Text = c
                opform.ShowDialog()
                opform.Close()
                Me.Text = c
        End Select
    End Sub

    Private Sub fVideo_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' When the screen is wider than it is tall and this form has focus, the orientation is set
        ' back to Normal.
        HiRes.MantienePortrait()
    End Sub

    Private Sub fVideo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.LostFocus
        mGeneral.tengofoco = False
    End Sub

    Private Sub fVideo_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.GotFocus
        ' The flag must be set before the call, or MantienePortrait would exit without rotating.
        mGeneral.tengofoco = True
        HiRes.MantienePortrait()
    End Sub

    Private Sub ButtonEx2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonEx2.Click
        If mGeneral.SiTrad Then
            Dim strmensaje As String = "Esa opción cambia el caché del tipo de letras, con ella tendrá más memoria para refrescar la pantalla. Se requieren mínimo de 8 MB de memoria principal."
            MessageBox.Show(strmensaje, "Ayuda", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        Else
            Dim strmensaje As String = "This option changes the amount of memory used for cache of fonts glyphs allowing to use more memory to speed up the display refresh process.Minimum of 8 Mb Program memory free is required. "
            MessageBox.Show(strmensaje, "Help", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        End If
    End Sub

    Private Sub CheckBoxEx18_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx18.CheckStateChanged
    End Sub

    Private Sub CheckBoxEx18_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx18.Click
        'Clave para desactivar la falsa mejora en pantalla de Video
        If CheckBoxEx18.Checked Then
            'Desactiva el cache de Pantalla
            Registry.SetInt(Registry.RootKey.LocalMachine, "\System\GDI\Drivers\ATI", "DisableDeviceBitmap", 1)
        Else
            'activa el Cache de Pantalla
            Registry.SetInt(Registry.RootKey.LocalMachine, "\System\GDI\Drivers\ATI", "DisableDeviceBitmap", 0)
        End If
        ' Click runs after Checked has already toggled, so Checked is the new state: 1 turns the
        ' ATI cache off and 0 turns it on. RegChd records that a registry value was written.
        RegChd = True
    End Sub

    Private Sub CheckBoxEx5_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx5.CheckStateChanged
    End Sub

    Private Sub CheckBoxEx5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx5.Click
        If CheckBoxEx5.Checked Then
            ' TotalMemory 64 writes 32768, while exactly 32 writes 16384. Unchecking always writes
            ' 8192.
            If TotalMemory() > 32 Then
                Registry.SetInt(Registry.RootKey.LocalMachine, "SYSTEM\GDI\GLYPHCACHE", "limit", 32768)
            Else
                Registry.SetInt(Registry.RootKey.LocalMachine, "SYSTEM\GDI\GLYPHCACHE", "limit", 16384)
            End If
        Else
            Registry.SetInt(Registry.RootKey.LocalMachine, "SYSTEM\GDI\GLYPHCACHE", "limit", 8192)
        End If
        RegChd = True
    End Sub
    ''' <summary>
    ''' Only the two checkbox captions are translated here. The toolbar help text is chosen at click
    ''' time.
    ''' </summary>
    Private Sub SPATrad()
        CheckBoxEx18.Text = "ATI, Desactivar BitMap Cache"
        CheckBoxEx5.Text = "Acelerar Pantalla"
    End Sub
End Class
