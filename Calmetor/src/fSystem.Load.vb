Option Strict Off
Option Explicit On

Imports Calmetor.mGeneral

Partial Public Class fSystem
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Load fills the toolbar image list for the current DPI and applies the DPI adjustment. It
    ''' switches captions to Spanish when SiTrad is set, then sets the picture boxes and calls
    ''' CheckStatus, HideStart and MoveButtons in that order.
    ''' </summary>
    Private Sub fSystem_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' At 192 DPI, full-size icons are shown at 32x32; otherwise the qvga variants are shown at
        ' 16x16.
        If HiRes.BuscaDPI() = 192 Then
            ' The add order must match the ImageIndex values below and the button positions
            ' handled in ToolBar1_ButtonClick.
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
        ' The list is attached to the toolbar only after it holds its three images and has its
        ' size, so the indexes 0 to 2 below point at loaded icons.
        ToolBar1.ImageList = ImageList1
        ToolBarButton1.ImageIndex = 0
        ToolBarButton2.ImageIndex = 1
        ToolBarButton3.ImageIndex = 2

        ' AjustaADPI gets the whole form after the image list has been fixed at 32 or 16 pixels.
        HiRes.AjustaADPI(Me)

        ' SPATrad only overwrites captions, so when SiTrad is False the designer text stays in
        ' place.
        If SiTrad Then SPATrad()

        ' PictureBox5 starts shown and PictureBox6 hidden before CheckStatus runs.
        PictureBox5.Visible = True : PictureBox6.Visible = False
        CheckStatus()
        HideStart()
        MoveButtons()
    End Sub

    Function HideStart()

        ' Briefly taking mouse capture makes this form's window the capture window, so GetCapture
        ' returns its handle; capture is released before the handle is used.
        Me.Capture = True
        ' The handle is read while capture is still held, between setting and clearing Capture.
        Dim hwnd As IntPtr = mGeneral.GetCapture
        Me.Capture = False
        ' The handle passed here is the form's own window; per the screen's purpose, this call
        ' hides the Start icon.
        mGeneral.SHFullScreen(hwnd, SHFS_HIDESTARTICON)

    End Function

    ''' <summary>
    ''' Position 0 closes the form. Position 1 shows help in the current language. Position 2 opens
    ''' fVGA as a modal dialog, but only on VGA devices.
    ''' </summary>
    Private Sub ToolBar1_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        ' Cases follow the buttons' toolbar positions, so reordering the buttons changes their
        ' actions.
        Select Case Me.ToolBar1.Buttons.IndexOf(e.Button)
            Case 0
                Me.Close()
            Case 1
                If SiTrad Then
                    Dim nom As String = "Esta pantalla le permitirá cambiar características ocultas del Sistema Operativo."
                    MessageBox.Show(nom, "Ayuda", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                Else
                    Dim nom As String = "This Screen allows you to change all OS hidden features."
                    MessageBox.Show(nom, "Help", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                End If
            Case 2
                Dim nom As String
                Dim tweaks As New fVGA

                nom = "CalmeTor .NET"

                ' On a non-VGA device a message in the current language is shown, and the handler
                ' returns before fVGA is shown, so this form's title is left unchanged.
                If Not isVGA() Then
                    If SiTrad Then
                        MsgBox("Lo siento pero su Pocket PC no soporta VGA.")
                    Else
                        MsgBox("Sorry, you need a VGA device to use this option.")
                    End If
                    Exit Sub
                End If

                ' The title is blanked while fVGA is open, and fVGA carries the name instead: a
                ' title "X" becomes "" during the dialog and "CalmeTor .NET" after it.
                Me.Text = ""
                tweaks.Text = nom
                ' ShowDialog blocks until fVGA is dismissed, so Close and the title change below
                ' run only after that.
                tweaks.ShowDialog()
                tweaks.Close()
                ' The title becomes nom, not whatever it was before.
                Me.Text = nom
        End Select
    End Sub

    ''' <summary>
    ''' Designer captions are replaced with Spanish text, grouped by tab page. Each control named
    ''' here must exist on the form, and controls not named keep their original text.
    ''' </summary>
    Private Sub SPATrad()
        TabPage1.Text = "Colección 1"
        CheckBoxEx17.Text = "Orientación de la Pantalla"
        CheckBoxEx1.Text = "Letra del Sistema en Cursiva"
        CheckBoxEx2.Text = "Letra del Sistema en Negrita"
        CheckBoxEx3.Text = "Letra del Sistema"
        CheckBoxEx4.Text = "Ventanas Animadas"
        CheckBoxEx6.Text = "Baja calidad del WMP de fondo"
        CheckBoxEx7.Text = "Animación del Menú Inicio"
        CheckBoxEx8.Text = "Mostrar Carpeta de Red"
        ' The doubled quotes yield single quote characters, so the caption reads Desactivar
        ' "mantener pulsado".
        CheckBoxEx5.Text = "Desactivar ""mantener pulsado"""

        TabPage2.Text = "Colección 2"
        Label1.Text = "Fecha y Hora en la Barra Superior"
        ' Label2 to Label5 caption the four top-bar choices: none, both, time and date.
        Label2.Text = "Nada"
        Label3.Text = "Ambas"
        Label4.Text = "Hora"
        Label5.Text = "Fecha"
        CheckBoxEx10.Text = "Cambiar Formato de Fecha Larga"
        CheckBox1.Text = "Mostrar AM/PM en el reloj"
        CheckBoxEx11.Text = "Apagar a los 60s al despertar"
        CheckBoxEx12.Text = "Tamaño de Letra"
        CheckBoxEx13.Text = "Estrechar las Barras"

        TabPage3.Text = "Colección 3"
        CheckBoxEx15.Text = "Control de Contraste e740, x50"
        CheckBoxEx16.Text = "Activar Auriculares BlueTooth"
        CheckBoxEx23.Text = "Usar ClearType (2K2)"
        CheckBoxEx20.Text = "Reparar Alarmas WM2K3"
        CheckBoxEx21.Text = "Despertar a Máxima Potencia"
        CheckBoxEx22.Text = "iTask Transparente para h3600"
        CheckBoxEx14.Text = "ClearType en modo Apaisado"
        CheckBoxEx9.Text = "Aviso de Batería Baja"

        TabPage4.Text = "Colección 4"
        ' On the fourth tab, Label6 introduces the target folder for shared DLLs, and ButtonEx16
        ' and ButtonEx17 become search/move and undo.
        Label6.Text = "Mover Dlls Compartidas a:"
        ButtonEx16.Text = "Buscar/Mover"
        ButtonEx17.Text = "Deshacer"
        Label7.Text = "Ubicación de Archivos DockWare"
        CheckBoxEx24.Text = "Aviso de Batería con Tarjeta"
        CheckBox2.Text = "Desactivar TouchPad (hx4700)"
        CheckBox3.Text = "Editor en Álbum (HTC Magician)"
    End Sub

End Class
