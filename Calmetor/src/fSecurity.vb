' Lets the user hide or show selected entries of the device's Settings screen by writing values
' under HKEY_LOCAL_MACHINE\ControlPanel in the registry. On load, the form picks toolbar icons by
' screen DPI and hides the title-bar Start icon. It then applies Spanish labels when SiTrad is
' set, and CheckStatus reads each subkey's Hide value to set the matching check box. Each check
' box's Click handler writes Hide, Group and Redirect for one subkey, closes the key, and sets the
' shared RegChd flag to True. The toolbar closes the form or shows help in the language chosen by
' SiTrad, and focus events keep the shared tengofoco flag current.
Imports OpenNETCF.Win32
Imports System.Runtime.InteropServices
Imports OpenNETCF.WindowsCE
''' <summary>
''' Pairs ten check boxes with ten ControlPanel subkeys: boxes 1 to 10 map to AdminPassword, About,
''' Owner, Buttons, Menus, Today, Password, Connections, Beam and Network, in that order. The
''' mapping is repeated in CheckStatus and in each Click handler, so both places must change
''' together.
''' </summary>
Public Class fSecurity
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    
    ''' <summary>
    ''' Dispatches on the button's position in the Buttons collection rather than on the button
    ''' object, so reordering the toolbar buttons changes which action runs. Index 0 closes the
    ''' form, index 1 shows help, and any other index does nothing.
    ''' </summary>
    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        Dim temp As String
        Select Case ToolBar1.Buttons.IndexOf(e.Button)
            Case 0
                Me.Close()
            Case 1
                ' When SiTrad is set the Spanish message and caption are shown; otherwise the
                ' English ones are.
                If SiTrad Then
                    temp = "Esta pantalla te permite ocultar algunas de los icones en la Pantalla de Inicio/Configuraciones. De esta manera la configuración de tu Pocket PC no puede ser cambiada."
                    MessageBox.Show(temp, "Ayuda", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                Else
                    temp = "This Screen allows you to hide some of the applets from the Start/Settings Screens. In this way the Pocket PC configuration can't be changed."
                    MessageBox.Show(temp, "Help", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                End If

        End Select
    End Sub

    ''' <summary>
    ''' Prepares the form in a fixed order: icons are loaded before the toolbar is bound to them,
    ''' then the Start icon is hidden and AjustaADPI and the labels are applied, and the check-box
    ''' states are read from the registry last.
    ''' </summary>
    Private Sub fSecurity_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A DPI of 192 loads the large icon set at 32 by 32 pixels; any other value loads the qvga
        ' set at 16 by 16, so a 96 DPI screen, for example, gets 16-pixel icons.
        If BuscaDPI() = 192 Then
            ImageList1.Images.Add(GetIcon("home"))
            ImageList1.Images.Add(GetIcon("help"))
            ImageList1.ImageSize = New Size(32, 32)
        Else
            ImageList1.Images.Add(GetIcon("homeqvga"))
            ImageList1.Images.Add(GetIcon("helpqvga"))
            ImageList1.ImageSize = New Size(16, 16)
        End If
        ' The image indices below depend on the Add order above: home is added first and becomes
        ' index 0, and help is added second and becomes index 1.
        ToolBar1.ImageList = ImageList1
        ToolBarButton1.ImageIndex = 0
        ToolBarButton2.ImageIndex = 1
        HideStart()
        AjustaADPI(Me)
        ' SPATrad only changes label texts, so running it before CheckStatus has no effect on the
        ' loaded check states.
        If SiTrad Then SPATrad()
        CheckStatus()
    End Sub
    ''' <summary>
    ''' Reads the Hide value of each ControlPanel subkey and sets the matching check box, without
    ''' writing any Hide, Group or Redirect value. CreateSubKey opens a subkey or creates it when
    ''' absent, so reading on a device that lacks a subkey leaves an empty one behind.
    ''' </summary>
    Private Function CheckStatus()
        Dim Key As RegistryKey
        ' When OSType's text contains 2000, the administrator box is unchecked, grayed and
        ' disabled, and its subkey is not opened. On any other result the box reflects the
        ' AdminPassword Hide value.
        If InStr(OSType(), "2000") Then
            CheckBoxEx1.Checked = False
            CheckBoxEx1.ForeColor = Color.Gray
            CheckBoxEx1.Enabled = False
        Else
            Key = OpenNETCF.Win32.Registry.LocalMachine.CreateSubKey("ControlPanel\AdminPassword")
            ' GetValue's result is cast to UInt32, turned into text and parsed by Val; if GetValue
            ' returns Nothing for a missing value, CType turns it into 0. This test treats every
            ' nonzero value as checked, while the tests below treat only exactly 1 as checked. A
            ' stored 2, for example, checks this box but would leave any of the others unchecked.
            If Val(CType(Key.GetValue("Hide"), UInt32).ToString) = 0 Then
                'No Esta oculto
                CheckBoxEx1.Checked = False
            Else
                CheckBoxEx1.Checked = True
            End If
            Key.Close()
        End If

        ' Each subkey below follows the same pattern: open or create it, test whether Hide equals
        ' 1, set the box, and close the key before the variable is reused for the next subkey.
        Key = OpenNETCF.Win32.Registry.LocalMachine.CreateSubKey("ControlPanel\About")
        If Val(CType(Key.GetValue("Hide"), UInt32).ToString) = 1 Then
            'Esta oculto
            CheckBoxEx2.Checked = True
        Else
            'No Esta oculto
            CheckBoxEx2.Checked = False
        End If
        Key.Close()

        Key = OpenNETCF.Win32.Registry.LocalMachine.CreateSubKey("ControlPanel\Owner")
        If Val(CType(Key.GetValue("Hide"), UInt32).ToString) = 1 Then
            'Esta oculto
            CheckBoxEx3.Checked = True
        Else
            'No Esta oculto
            CheckBoxEx3.Checked = False
        End If
        Key.Close()

        Key = OpenNETCF.Win32.Registry.LocalMachine.CreateSubKey("ControlPanel\Buttons")
        If Val(CType(Key.GetValue("Hide"), UInt32).ToString) = 1 Then
            'Esta oculto
            CheckBoxEx4.Checked = True
        Else
            'No Esta oculto
            CheckBoxEx4.Checked = False
        End If
        Key.Close()

        Key = OpenNETCF.Win32.Registry.LocalMachine.CreateSubKey("ControlPanel\Menus")
        If Val(CType(Key.GetValue("Hide"), UInt32).ToString) = 1 Then
            'Esta oculto
            CheckBoxEx5.Checked = True
        Else
            'No Esta oculto
            CheckBoxEx5.Checked = False
        End If
        Key.Close()

        Key = OpenNETCF.Win32.Registry.LocalMachine.CreateSubKey("ControlPanel\Today")
        If Val(CType(Key.GetValue("Hide"), UInt32).ToString) = 1 Then
            'Esta oculto
            CheckBoxEx6.Checked = True
        Else
            'No Esta oculto
            CheckBoxEx6.Checked = False
        End If
        Key.Close()

        Key = OpenNETCF.Win32.Registry.LocalMachine.CreateSubKey("ControlPanel\Password")
        If Val(CType(Key.GetValue("Hide"), UInt32).ToString) = 1 Then
            'Esta oculto
            CheckBoxEx7.Checked = True
        Else
            'No Esta oculto
            CheckBoxEx7.Checked = False
        End If
        Key.Close()

        Key = OpenNETCF.Win32.Registry.LocalMachine.CreateSubKey("ControlPanel\Connections")
        If Val(CType(Key.GetValue("Hide"), UInt32).ToString) = 1 Then
            'Esta oculto
            CheckBoxEx8.Checked = True
        Else
            'No Esta oculto
            CheckBoxEx8.Checked = False
        End If
        Key.Close()

        ' The Beam subkey is read only when the OS major version is 4 or higher. On earlier
        ' versions box 9 is unchecked, grayed and disabled, and its subkey is neither opened nor
        ' created here.
        If Environment.OSVersion.Version.Major >= 4 Then
            Key = OpenNETCF.Win32.Registry.LocalMachine.CreateSubKey("ControlPanel\Beam")
            If Val(CType(Key.GetValue("Hide"), UInt32).ToString) = 1 Then
                'Esta oculto
                CheckBoxEx9.Checked = True
            Else
                'No Esta oculto
                CheckBoxEx9.Checked = False
            End If
            Key.Close()
        Else
            CheckBoxEx9.Checked = False
            CheckBoxEx9.ForeColor = Color.Gray
            CheckBoxEx9.Enabled = False
        End If

        ' Network has no OS or version test, so its box stays enabled on every system.
        Key = OpenNETCF.Win32.Registry.LocalMachine.CreateSubKey("ControlPanel\Network")
        If Val(CType(Key.GetValue("Hide"), UInt32).ToString) = 1 Then
            'Esta oculto
            CheckBoxEx10.Checked = True
        Else
            'No Esta oculto
            CheckBoxEx10.Checked = False
        End If
        Key.Close()

    End Function

    ''' <summary>
    ''' Hides the Start icon on this form's title bar. Setting Capture makes this form the capture
    ''' window, so GetCapture returns its native handle, and Capture is released right away.
    ''' </summary>
    Public Function HideStart()
        Me.Capture = True
        Dim hwnd As IntPtr = GetCapture()
        Me.Capture = False
        SHFullScreen(hwnd, SHFS_HIDESTARTICON)
    End Function

    ''' <summary>
    ''' Shows help about the administrator option. When SiTrad is set it shows two Spanish message
    ''' boxes; otherwise it shows a single longer English box, where Chr(13) inserts a carriage
    ''' return.
    ''' </summary>
    Private Sub ButtonEx1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEx1.Click
        Dim temp As String
        If SiTrad Then
            temp = "Cuando uses esta opción aparecerá un nuevo Icono en tu ventana de configuraciones: Polizas. Este Icono restringe la instalación de nuevos programas protegiéndola con contraseña. "
            MessageBox.Show(temp, "Ayuda", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
            temp = "Para comenzar a usar esta opción, marque ocultar primer0 y luego desmarque (Mostrar) así aparecerá el Icono en la pantalla de configuraciones."
            MessageBox.Show(temp, "Ayuda", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        Else
            temp = "When you enable this option a new icon will appear in the Settings Screen: Policy." & Chr(13) & "The Policy icon restrics addition of new programs. This password protected option could be very useful for bussines.If you are using for the first time this option, check Hide First and them Uncheck it (Show) to get the Policy Icon shown."
            MessageBox.Show(temp, "Help", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        End If
    End Sub

    ''' <summary>
    ''' Both Resize and GotFocus call MantienePortrait, so it runs again whenever the form's size
    ''' changes or the form regains focus.
    ''' </summary>
    Private Sub fSecurity_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        MantienePortrait()
    End Sub

    ''' <summary>
    ''' tengofoco is shared state declared outside this class; this form sets it False on losing
    ''' focus and True on gaining it, so it tracks this form's focus while the form is open.
    ''' </summary>
    Private Sub fSecurity_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.LostFocus
        tengofoco = False
    End Sub

    Private Sub fSecurity_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.GotFocus
        tengofoco = True
        MantienePortrait()
    End Sub

    ''' <summary>
    ''' The CheckStateChanged handlers are all empty; each box's registry write happens only in its
    ''' Click handler.
    ''' </summary>
    Private Sub CheckBoxEx1_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx1.CheckStateChanged

    End Sub

    ''' <summary>
    ''' Writes the AdminPassword subkey to match the box's Checked value. Unchecked deletes Redirect
    ''' and stores Group 1 and Hide 0. Checked stores an empty Redirect and Hide 1, plus Group 10
    ''' only when the OS major version is below 4, so on version 4 or later the earlier Group value
    ''' stays. The key is closed before RegChd is set, and RegChd is set after every click whichever
    ''' branch ran.
    ''' </summary>
    Private Sub CheckBoxEx1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx1.Click
        Dim Key As RegistryKey
        Key = OpenNETCF.Win32.Registry.LocalMachine.CreateSubKey("ControlPanel\AdminPassword")
        If CheckBoxEx1.Checked = False Then
            Key.DeleteValue("Redirect")
            Key.SetValue("Group", 1)
            Key.SetValue("Hide", 0)
        Else
            Key.SetValue("Redirect", "")
            If Environment.OSVersion.Version.Major < 4 Then
                Key.SetValue("Group", 10)
            End If
            Key.SetValue("Hide", 1)
        End If
        Key.Close()
        RegChd = True
    End Sub

    Private Sub CheckBoxEx2_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx2.CheckStateChanged

    End Sub

    ''' <summary>
    ''' Same write pattern as box 1, for the About subkey, including Group 1 when unchecked.
    ''' </summary>
    Private Sub CheckBoxEx2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx2.Click
        Dim Key As RegistryKey
        Key = OpenNETCF.Win32.Registry.LocalMachine.CreateSubKey("ControlPanel\About")
        If CheckBoxEx2.Checked = False Then
            Key.DeleteValue("Redirect")
            Key.SetValue("Group", 1)
            Key.SetValue("Hide", 0)
        Else
            Key.SetValue("Redirect", "")
            If Environment.OSVersion.Version.Major < 4 Then
                Key.SetValue("Group", 10)
            End If
            Key.SetValue("Hide", 1)
        End If
        Key.Close()
        RegChd = True
    End Sub

    Private Sub CheckBoxEx3_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx3.CheckStateChanged

    End Sub

    ''' <summary>
    ''' Owner follows the same pattern but stores Group 0 when unchecked; checked stores an empty
    ''' Redirect, Hide 1 and, below OS major version 4, Group 10.
    ''' </summary>
    Private Sub CheckBoxEx3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx3.Click
        Dim Key As RegistryKey
        Key = OpenNETCF.Win32.Registry.LocalMachine.CreateSubKey("ControlPanel\Owner")
        If CheckBoxEx3.Checked = False Then
            Key.DeleteValue("Redirect")
            Key.SetValue("Group", 0)
            Key.SetValue("Hide", 0)
        Else
            Key.SetValue("Redirect", "")
            If Environment.OSVersion.Version.Major < 4 Then
                Key.SetValue("Group", 10)
            End If
            Key.SetValue("Hide", 1)
        End If
        Key.Close()
        RegChd = True
    End Sub

    Private Sub CheckBoxEx4_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx4.CheckStateChanged

    End Sub

    ''' <summary>
    ''' Buttons subkey, same as Owner: Group 0 and Hide 0 when unchecked, and an empty Redirect and
    ''' Hide 1 when checked.
    ''' </summary>
    Private Sub CheckBoxEx4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx4.Click
        Dim Key As RegistryKey
        Key = OpenNETCF.Win32.Registry.LocalMachine.CreateSubKey("ControlPanel\Buttons")
        If CheckBoxEx4.Checked = False Then
            Key.DeleteValue("Redirect")
            Key.SetValue("Group", 0)
            Key.SetValue("Hide", 0)
        Else
            Key.SetValue("Redirect", "")
            If Environment.OSVersion.Version.Major < 4 Then
                Key.SetValue("Group", 10)
            End If
            Key.SetValue("Hide", 1)
        End If
        Key.Close()
        RegChd = True
    End Sub

    Private Sub CheckBoxEx5_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx5.CheckStateChanged

    End Sub

    ''' <summary>
    ''' Menus subkey, same as Owner, with Group 0 when unchecked.
    ''' </summary>
    Private Sub CheckBoxEx5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx5.Click
        Dim Key As RegistryKey
        Key = OpenNETCF.Win32.Registry.LocalMachine.CreateSubKey("ControlPanel\Menus")
        If CheckBoxEx5.Checked = False Then
            Key.DeleteValue("Redirect")
            Key.SetValue("Group", 0)
            Key.SetValue("Hide", 0)
        Else
            Key.SetValue("Redirect", "")
            If Environment.OSVersion.Version.Major < 4 Then
                Key.SetValue("Group", 10)
            End If
            Key.SetValue("Hide", 1)
        End If
        Key.Close()
        RegChd = True
    End Sub

    Private Sub CheckBoxEx6_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx6.CheckStateChanged

    End Sub

    ''' <summary>
    ''' Today subkey, same as Owner, with Group 0 when unchecked.
    ''' </summary>
    Private Sub CheckBoxEx6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx6.Click
        Dim Key As RegistryKey
        Key = OpenNETCF.Win32.Registry.LocalMachine.CreateSubKey("ControlPanel\Today")
        If CheckBoxEx6.Checked = False Then
            Key.DeleteValue("Redirect")
            Key.SetValue("Group", 0)
            Key.SetValue("Hide", 0)
        Else
            Key.SetValue("Redirect", "")
            If Environment.OSVersion.Version.Major < 4 Then
                Key.SetValue("Group", 10)
            End If
            Key.SetValue("Hide", 1)
        End If
        Key.Close()
        RegChd = True
    End Sub

    Private Sub CheckBoxEx7_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx7.CheckStateChanged

    End Sub

    ''' <summary>
    ''' Password subkey, same as Owner, with Group 0 when unchecked.
    ''' </summary>
    Private Sub CheckBoxEx7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx7.Click
        Dim Key As RegistryKey
        Key = OpenNETCF.Win32.Registry.LocalMachine.CreateSubKey("ControlPanel\Password")
        If CheckBoxEx7.Checked = False Then
            Key.DeleteValue("Redirect")
            Key.SetValue("Group", 0)
            Key.SetValue("Hide", 0)
        Else
            Key.SetValue("Redirect", "")
            If Environment.OSVersion.Version.Major < 4 Then
                Key.SetValue("Group", 10)
            End If
            Key.SetValue("Hide", 1)
        End If
        Key.Close()
        RegChd = True
    End Sub

    Private Sub CheckBoxEx8_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx8.CheckStateChanged

    End Sub

    ''' <summary>
    ''' For the Connections subkey, unchecking deletes Redirect and stores Group 2 and Hide 0.
    ''' Checking stores Hide 1 and, below OS major version 4, Group 10.
    ''' </summary>
    Private Sub CheckBoxEx8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx8.Click
        Dim Key As RegistryKey
        Key = OpenNETCF.Win32.Registry.LocalMachine.CreateSubKey("ControlPanel\Connections")
        If CheckBoxEx8.Checked = False Then
            Key.DeleteValue("Redirect")
            Key.SetValue("Group", 2)
            Key.SetValue("Hide", 0)
        Else
            If Environment.OSVersion.Version.Major < 4 Then
                Key.SetValue("Group", 10)
            End If
            Key.SetValue("Hide", 1)
        End If
        Key.Close()
        RegChd = True
    End Sub

    Private Sub CheckBoxEx9_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx9.CheckStateChanged

    End Sub

    ''' <summary>
    ''' For the Beam subkey, unchecking deletes Redirect and stores Group 2 and Hide 0. Checking
    ''' stores an empty Redirect and Hide 1, plus Group 10 below OS major version 4.
    ''' </summary>
    Private Sub CheckBoxEx9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx9.Click
        Dim Key As RegistryKey
        Key = OpenNETCF.Win32.Registry.LocalMachine.CreateSubKey("ControlPanel\Beam")
        If CheckBoxEx9.Checked = False Then
            Key.DeleteValue("Redirect")
            Key.SetValue("Group", 2)
            Key.SetValue("Hide", 0)
        Else
            Key.SetValue("Redirect", "")
            If Environment.OSVersion.Version.Major < 4 Then
                Key.SetValue("Group", 10)
            End If
            Key.SetValue("Hide", 1)
        End If
        Key.Close()
        RegChd = True
    End Sub

    Private Sub CheckBoxEx10_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx10.CheckStateChanged

    End Sub

    ''' <summary>
    ''' For the Network subkey, unchecking deletes Redirect and stores Group 2 and Hide 0. Checking
    ''' stores Hide 1 and, below OS major version 4, Group 10.
    ''' </summary>
    Private Sub CheckBoxEx10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx10.Click
        Dim Key As RegistryKey
        Key = OpenNETCF.Win32.Registry.LocalMachine.CreateSubKey("ControlPanel\Network")
        If CheckBoxEx10.Checked = False Then
            Key.DeleteValue("Redirect")
            Key.SetValue("Group", 2)
            Key.SetValue("Hide", 0)
        Else
            If Environment.OSVersion.Version.Major < 4 Then
                Key.SetValue("Group", 10)
            End If
            Key.SetValue("Hide", 1)
        End If
        Key.Close()
        RegChd = True
    End Sub

    ''' <summary>
    ''' Replaces all ten check-box labels with Spanish text; Load calls it only when SiTrad is set.
    ''' </summary>
    Private Sub SPATrad()
        CheckBoxEx1.Text = "Ocultar Icono de Administración"
        CheckBoxEx2.Text = "Ocultar Icono de Créditos"
        CheckBoxEx3.Text = "Ocultar Icono de Propietario"
        CheckBoxEx4.Text = "Ocultar Icono de Botones"
        CheckBoxEx5.Text = "Ocultar Icono de Menús"
        CheckBoxEx6.Text = "Ocultar Icono de Hoy"
        CheckBoxEx7.Text = "Ocultar Icono de Contraseña"
        CheckBoxEx8.Text = "Ocultar Icono de Conexiones"
        CheckBoxEx9.Text = "Ocultar Icono de Infrared(2K3)"
        CheckBoxEx10.Text = "Ocultar Icono de Red"
    End Sub

End Class
