' Lets the user pick colours for eight Today-screen and menu elements, and stores each colour
' under HKLM\SOFTWARE\Microsoft\Color as a four-byte value. On load the form sizes its toolbar
' icons for the screen DPI, applies Spanish labels when SiTrad is set, and hides the Start icon.
' It then reads each registry value to tick its check box and paint the matching button. Each
' check box Click handler writes or deletes one value name, using ColorDialog1, GetItRight and
' ColorFromHexString to convert between dialog colours, stored bytes and button colours. Some
' handlers set the shared RegChd flag, and OSType decides whether the seventh entry is usable and
' whether handler eight also writes value "0".
Imports System.Math
Imports OpenNETCF.Win32

''' <summary>
''' Each check box and button pair maps to one registry value name: 1 to "6", 2 to "4", 3 to "9", 4
''' to "7", 5 to "5", 6 to "8", 7 to "39" and 8 to "40". A box is left ticked after its value was
''' read or written, and an unticked box shows white on its button.
''' </summary>
Public Class fColors

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Agregar código de inicialización después de la llamada a InitializeComponent

    End Sub

    ''' <summary>
    ''' Reads the current colours once when the form opens. The ticks set here are what each Click
    ''' handler later sees toggled, and that tells the handler whether to set or clear its value.
    ''' </summary>
    Private Sub fColors_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim cret(3) As Byte
        Dim myStringA As String
        Dim sTam As System.Drawing.Size

        cret(0) = 0
        cret(1) = 0
        cret(2) = 0
        cret(3) = 0
        ' At 192 DPI the larger icons with 32x32 images are used; any other DPI falls back to the
        ' qvga icons at 16x16.
        If HiRes.BuscaDPI = 192 Then
            ImageList1.Images.Add(GetIcon("home"))
            ImageList1.Images.Add(GetIcon("help"))
            sTam = New Size(32, 32)
            ImageList1.ImageSize = sTam
        Else
            ImageList1.Images.Add(GetIcon("homeqvga"))
            ImageList1.Images.Add(GetIcon("helpqvga"))
            sTam = New Size(16, 16)
            ImageList1.ImageSize = sTam
        End If
        'Ajuste del TOOL BAR
        ToolBar1.ImageList = ImageList1
        ' The indexes match the order of the Images.Add calls above, home first and help second,
        ' and ToolBar1_ButtonClick depends on the same button order.
        ToolBarButton1.ImageIndex = 0
        ToolBarButton2.ImageIndex = 1
        'Ajuste del ADPI

        Call HiRes.AjustaADPI(Me)

        ' SPATrad only replaces check box captions, so calling it before the registry reads does
        ' not affect their results.
        If SiTrad Then
            SPATrad()
        End If

        HideStart()

        Dim rkHKLM As OpenNETCF.Win32.RegistryKey
        Dim bValor() As Byte
        ' Each block below follows the same pattern. It starts from "FFFFFFFF", which parses to
        ' white, and ticks the box. It unticks the box if reading or converting the value throws.
        ' The button is painted either way.
        myStringA = "FFFFFFFF"
        ' OpenSubKey does not create the branch. If the branch is missing, rkHKLM is Nothing,
        ' every GetValue below throws inside its Try, and all boxes end up unticked with white
        ' buttons.
        rkHKLM = OpenNETCF.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Color")
        CheckBoxEx1.Checked = True
        Try
            ' GetValue returns Object, so the result is cast to a byte array. The text from
            ' ToHexString is then parsed by ColorFromHexString, which takes characters 1-2, 3-4
            ' and 5-6 as red, green and blue.
            bValor = CType(rkHKLM.GetValue("6"), Byte())
            myStringA = ToHexString(bValor)
        Catch
            CheckBoxEx1.Checked = False
        End Try
        ' Runs whether or not the read succeeded, so a missing or unreadable value shows as a
        ' white button.
        ButtonEx1.BackColor = ColorFromHexString(myStringA)
        myStringA = "FFFFFFFF"
        CheckBoxEx2.Checked = True
        Try
            bValor = CType(rkHKLM.GetValue("4"), Byte())
            myStringA = ToHexString(bValor)
        Catch
            CheckBoxEx2.Checked = False
        End Try
        ButtonEx2.BackColor = ColorFromHexString(myStringA)

        myStringA = "FFFFFFFF"
        CheckBoxEx3.Checked = True
        Try
            bValor = CType(rkHKLM.GetValue("9"), Byte())
            myStringA = ToHexString(bValor)
        Catch
            CheckBoxEx3.Checked = False
        End Try
        ButtonEx3.BackColor = ColorFromHexString(myStringA)

        myStringA = "FFFFFFFF"
        CheckBoxEx4.Checked = True
        Try
            bValor = CType(rkHKLM.GetValue("7"), Byte())
            myStringA = ToHexString(bValor)
        Catch
            CheckBoxEx4.Checked = False
        End Try
        ButtonEx4.BackColor = ColorFromHexString(myStringA)

        myStringA = "FFFFFFFF"
        CheckBoxEx5.Checked = True
        Try
            bValor = CType(rkHKLM.GetValue("5"), Byte())
            myStringA = ToHexString(bValor)
        Catch
            CheckBoxEx5.Checked = False
        End Try
        ButtonEx5.BackColor = ColorFromHexString(myStringA)

        myStringA = "FFFFFFFF"
        CheckBoxEx6.Checked = True
        Try
            bValor = CType(rkHKLM.GetValue("8"), Byte())
            myStringA = ToHexString(bValor)
        Catch
            CheckBoxEx6.Checked = False
        End Try
        ButtonEx6.BackColor = ColorFromHexString(myStringA)

        ' InStr returns the position of "2003" in OSType, and any non-zero position counts as
        ' True. On other systems the seventh entry is disabled and greyed, and its button colour
        ' is not set.
        If InStr(OSType, "2003") Then
            myStringA = "FFFFFFFF"
            CheckBoxEx7.Checked = True
            Try
                bValor = CType(rkHKLM.GetValue("39"), Byte())
                myStringA = ToHexString(bValor)
            Catch
                CheckBoxEx7.Checked = False
            End Try
            ButtonEx7.BackColor = ColorFromHexString(myStringA)
        Else
            myStringA = "FFFFFFFF"
            CheckBoxEx7.Checked = False
            CheckBoxEx7.Enabled = False
            CheckBoxEx7.ForeColor = Color.Gray
        End If

        myStringA = "FFFFFFFF"
        CheckBoxEx8.Checked = True
        Try
            bValor = CType(rkHKLM.GetValue("40"), Byte())
            myStringA = ToHexString(bValor)
        Catch
            CheckBoxEx8.Checked = False
        End Try
        ButtonEx8.BackColor = ColorFromHexString(myStringA)
        ' The Try blocks keep going when the key is missing, so this Close is guarded against a
        ' Nothing key.
        If rkHKLM IsNot Nothing Then rkHKLM.Close()
    End Sub

    ' Hides the Start Menu and everything
    Function HideStart()
        ' Setting Capture makes this form's window the mouse-capture window, so GetCapture returns
        ' its handle. Capture is released straight away, and the handle is passed to SHFullScreen
        ' to hide the Start icon.
        Me.Capture = True
        Dim hwnd As IntPtr = GetCapture()
        Me.Capture = False
        SHFullScreen(hwnd, SHFS_HIDESTARTICON)
    End Function

    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        ' The button's position decides the action: index 0 closes the form and index 1 shows help
        ' in Spanish or English depending on SiTrad. Other indexes do nothing.
        Select Case ToolBar1.Buttons.IndexOf(e.Button)
            Case 0
                Me.Close()
            Case 1
                If SiTrad Then
                    Dim myString As String = "Esta pantalla le permite cambiar los colores de la pantalla de Hoy."
                    MessageBox.Show(myString, "Ayuda", MessageBoxButtons.OK, MessageBoxIcon.Question, _
                        MessageBoxDefaultButton.Button1)
                Else
                    Dim myString As String = "This Screen allows you to change Today Screen Colors"
                    MessageBox.Show(myString, "Help", MessageBoxButtons.OK, MessageBoxIcon.Question, _
                        MessageBoxDefaultButton.Button1)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Runs after the click has already toggled Checked. When ticked, the user picks a colour,
    ''' which is saved under "40" and also under "0" when OSType contains "2002"; cancelling the
    ''' dialog unticks the box and deletes those values. When unticked, the values are deleted and
    ''' the button turns white. RegChd is set on every path.
    ''' </summary>
    Private Sub CheckBoxEx8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxEx8.Click
        ' Sixteen fixed entries fill the dialog's custom colour palette, and the same list is
        ' repeated in each handler.
        Dim cCol() As Integer = New Integer(15) {6916092, 15195440, 16107657, 1836924, 3758726, _
                                                 12566463, 7526079, 7405793, 6945974, 241502, _
                                                 2296476, 5130294, 3102017, 7324121, 14993507, 11730944}
        Dim myStr(), bvalor1(3) As Byte
        Dim myString As String

        ColorDialog1.CustomColors = cCol
        Dim rkHKLM As OpenNETCF.Win32.RegistryKey
        ' CreateSubKey opens the branch or creates it when absent, so the writes and deletes below
        ' have a key to work on.
        rkHKLM = OpenNETCF.Win32.Registry.LocalMachine.CreateSubKey("SOFTWARE\Microsoft\Color") 'Crea rama
        If CheckBoxEx8.Checked Then
            If ColorDialog1.ShowDialog() = DialogResult.OK Then
                ' For an opaque colour, ToArgb gives eight hex digits with alpha first, and
                ' GetItRight drops the alpha and appends "00". For example, R=&H12, G=&H34, B=&H56
                ' gives "FF123456", which becomes "12345600".
                myString = GetItRight(Hex(ColorDialog1.Color.ToArgb).ToString)
                ' The three pairs become the stored bytes in red, green, blue order, followed by a
                ' zero byte, so the example above is stored as 12 34 56 00.
                bvalor1(0) = Val("&h" & Mid(myString, 1, 2)) 'R
                bvalor1(1) = Val("&h" & Mid(myString, 3, 2)) 'G
                bvalor1(2) = Val("&h" & Mid(myString, 5, 2)) 'B
                bvalor1(3) = 0
                myStr = bvalor1
                rkHKLM.SetValue("40", myStr)
                ' When OSType contains "2002", the same bytes are also written to value "0", and
                ' both value names are removed together on the clearing paths.
                If InStr(OSType, "2002") Then rkHKLM.SetValue("0", myStr)
                rkHKLM.Close()
                ButtonEx8.BackColor = ColorDialog1.Color           'Actualiza Boton
            Else
                ' Cancelling the dialog turns the entry off rather than keeping the previous
                ' colour.
                CheckBoxEx8.Checked = False
                If InStr(OSType, "2002") Then rkHKLM.DeleteValue("0")
                rkHKLM.DeleteValue("40")
                myString = "FFFFFFFF"
                ButtonEx8.BackColor = ColorFromHexString(myString)           'Actualiza Boton
            End If
        Else
            rkHKLM.DeleteValue("40")
            If InStr(OSType, "2002") Then rkHKLM.DeleteValue("0")
            myString = "FFFFFFFF"
            ButtonEx8.BackColor = ColorFromHexString(myString)           'Actualiza Boton
        End If
        rkHKLM.Close()
        ' RegChd is raised here and in the handlers for boxes 4 and 5; the handlers for boxes 1,
        ' 2, 3, 6 and 7 change the registry without setting it.
        RegChd = True
    End Sub

    ''' <summary>
    ''' Builds a Color from hex text in pairs: characters 1-2 are red, 3-4 green and 5-6 blue.
    ''' Anything after the sixth character is ignored.
    ''' </summary>
    Public Function ColorFromHexString(ByVal _vString As String) As System.Drawing.Color

        ' RGB takes red, green and blue and returns blue*65536 + green*256 + red, so the pairs are
        ' passed in reverse to land as &HRRGGBB for FromArgb. For example, "FF800000" gives
        ' RGB(&H00, &H80, &HFF) = &HFF8000, which is red FF, green 80, blue 00. "FFFFFFFF" gives
        ' white.
        ColorFromHexString = Color.FromArgb(RGB(Val("&h" & Mid(_vString, 5, 2)), Val("&h" & Mid(_vString, 3, 2)), Val("&h" & Mid(_vString, 1, 2))))
    End Function

    Public Function GetItRight(ByVal xxString As String) As String
        ' Expects an eight-character "AARRGGBB" string. Characters 3 to 8 are the colour, and "00"
        ' pads it back to eight characters for the byte slicing in the handlers, which reads it in
        ' pairs.
        GetItRight = Mid(xxString, 3, 6) & "00"
    End Function

    ''' <summary>
    ''' Same flow as CheckBoxEx8_Click but for value "6", without the OSType branch and without
    ''' setting RegChd.
    ''' </summary>
    Private Sub CheckBoxEx1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxEx1.Click
        Dim cCol() As Integer = New Integer(15) {6916092, 15195440, 16107657, 1836924, 3758726, _
                                                 12566463, 7526079, 7405793, 6945974, 241502, _
                                                 2296476, 5130294, 3102017, 7324121, 14993507, 11730944}
        Dim myStr(), bvalor1(3) As Byte
        Dim myString As String

        ColorDialog1.CustomColors = cCol
        Dim rkHKLM As OpenNETCF.Win32.RegistryKey
        rkHKLM = OpenNETCF.Win32.Registry.LocalMachine.CreateSubKey("SOFTWARE\Microsoft\Color") 'Crea rama
        ' The state checked here is the one after the click toggled it: a ticked box opens the
        ' colour dialog, and an unticked one clears the value.
        If CheckBoxEx1.Checked Then
            If ColorDialog1.ShowDialog() = DialogResult.OK Then
                myString = GetItRight(Hex(ColorDialog1.Color.ToArgb).ToString)
                bvalor1(0) = Val("&h" & Mid(myString, 1, 2)) 'R
                bvalor1(1) = Val("&h" & Mid(myString, 3, 2)) 'G
                bvalor1(2) = Val("&h" & Mid(myString, 5, 2)) 'B
                bvalor1(3) = 0
                myStr = bvalor1
                rkHKLM.SetValue("6", myStr)
                rkHKLM.Close()
                ButtonEx1.BackColor = ColorDialog1.Color           'Actualiza Boton
            Else
                CheckBoxEx1.Checked = False
                rkHKLM.DeleteValue("6")
                myString = "FFFFFFFF"
                ButtonEx1.BackColor = ColorFromHexString(myString)           'Actualiza Boton 
            End If
        Else
            rkHKLM.DeleteValue("6")
            myString = "FFFFFFFF"
            ButtonEx1.BackColor = ColorFromHexString(myString)           'Actualiza Boton 
        End If
        rkHKLM.Close()
    End Sub

    ''' <summary>
    ''' Handles value "4" with the same pattern as CheckBoxEx1_Click. The dialog's OK path writes
    ''' four bytes; the other paths delete the value and paint the button white.
    ''' </summary>
    Private Sub CheckBoxEx2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxEx2.Click
        Dim cCol() As Integer = New Integer(15) {6916092, 15195440, 16107657, 1836924, 3758726, _
                                                 12566463, 7526079, 7405793, 6945974, 241502, _
                                                 2296476, 5130294, 3102017, 7324121, 14993507, 11730944}
        Dim myStr(), bvalor1(3) As Byte
        Dim myString As String

        ColorDialog1.CustomColors = cCol
        Dim rkHKLM As OpenNETCF.Win32.RegistryKey
        rkHKLM = OpenNETCF.Win32.Registry.LocalMachine.CreateSubKey("SOFTWARE\Microsoft\Color") 'Crea rama
        If CheckBoxEx2.Checked Then
            If ColorDialog1.ShowDialog() = DialogResult.OK Then
                myString = GetItRight(Hex(ColorDialog1.Color.ToArgb).ToString)
                bvalor1(0) = Val("&h" & Mid(myString, 1, 2)) 'R
                bvalor1(1) = Val("&h" & Mid(myString, 3, 2)) 'G
                bvalor1(2) = Val("&h" & Mid(myString, 5, 2)) 'B
                bvalor1(3) = 0
                myStr = bvalor1
                rkHKLM.SetValue("4", myStr)
                rkHKLM.Close()
                ButtonEx2.BackColor = ColorDialog1.Color           'Actualiza Boton
            Else
                CheckBoxEx2.Checked = False
                rkHKLM.DeleteValue("4")
                myString = "FFFFFFFF"
                ButtonEx2.BackColor = ColorFromHexString(myString)           'Actualiza Boton
            End If
        Else
            rkHKLM.DeleteValue("4")
            myString = "FFFFFFFF"
            ButtonEx2.BackColor = ColorFromHexString(myString)           'Actualiza Boton
        End If
        rkHKLM.Close()
    End Sub

    ''' <summary>
    ''' Same pattern as CheckBoxEx1_Click, storing the third entry under value "9".
    ''' </summary>
    Private Sub CheckBoxEx3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxEx3.Click
        Dim cCol() As Integer = New Integer(15) {6916092, 15195440, 16107657, 1836924, 3758726, _
                                                 12566463, 7526079, 7405793, 6945974, 241502, _
                                                 2296476, 5130294, 3102017, 7324121, 14993507, 11730944}
        Dim myStr(), bvalor1(3) As Byte
        Dim myString As String

        ColorDialog1.CustomColors = cCol
        Dim rkHKLM As OpenNETCF.Win32.RegistryKey
        rkHKLM = OpenNETCF.Win32.Registry.LocalMachine.CreateSubKey("SOFTWARE\Microsoft\Color") 'Crea rama
        If CheckBoxEx3.Checked Then
            If ColorDialog1.ShowDialog() = DialogResult.OK Then
                myString = GetItRight(Hex(ColorDialog1.Color.ToArgb).ToString)
                bvalor1(0) = Val("&h" & Mid(myString, 1, 2)) 'R
                bvalor1(1) = Val("&h" & Mid(myString, 3, 2)) 'G
                bvalor1(2) = Val("&h" & Mid(myString, 5, 2)) 'B
                bvalor1(3) = 0
                myStr = bvalor1
                rkHKLM.SetValue("9", myStr)
                rkHKLM.Close()
                ButtonEx3.BackColor = ColorDialog1.Color           'Actualiza Boton
            Else
                CheckBoxEx3.Checked = False
                rkHKLM.DeleteValue("9")
                myString = "FFFFFFFF"
                ButtonEx3.BackColor = ColorFromHexString(myString)           'Actualiza Boton
            End If
        Else
            rkHKLM.DeleteValue("9")
            myString = "FFFFFFFF"
            ButtonEx3.BackColor = ColorFromHexString(myString)           'Actualiza Boton
        End If
        rkHKLM.Close()
    End Sub

    ''' <summary>
    ''' Stores the fourth entry under value "7" with the same steps and, unlike the handlers for
    ''' boxes 1 to 3, sets RegChd afterwards.
    ''' </summary>
    Private Sub CheckBoxEx4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxEx4.Click
        Dim cCol() As Integer = New Integer(15) {6916092, 15195440, 16107657, 1836924, 3758726, _
                                                 12566463, 7526079, 7405793, 6945974, 241502, _
                                                 2296476, 5130294, 3102017, 7324121, 14993507, 11730944}
        Dim myStr(), bvalor1(3) As Byte
        Dim myString As String

        ColorDialog1.CustomColors = cCol
        Dim rkHKLM As OpenNETCF.Win32.RegistryKey
        rkHKLM = OpenNETCF.Win32.Registry.LocalMachine.CreateSubKey("SOFTWARE\Microsoft\Color") 'Crea rama
        If CheckBoxEx4.Checked Then
            If ColorDialog1.ShowDialog() = DialogResult.OK Then
                myString = GetItRight(Hex(ColorDialog1.Color.ToArgb).ToString)
                bvalor1(0) = Val("&h" & Mid(myString, 1, 2)) 'R
                bvalor1(1) = Val("&h" & Mid(myString, 3, 2)) 'G
                bvalor1(2) = Val("&h" & Mid(myString, 5, 2)) 'B
                bvalor1(3) = 0
                myStr = bvalor1
                rkHKLM.SetValue("7", myStr)
                rkHKLM.Close()
                ButtonEx4.BackColor = ColorDialog1.Color           'Actualiza Boton
            Else
                CheckBoxEx4.Checked = False
                rkHKLM.DeleteValue("7")
                myString = "FFFFFFFF"
                ButtonEx4.BackColor = ColorFromHexString(myString)           'Actualiza Boton
            End If
        Else
            rkHKLM.DeleteValue("7")
            myString = "FFFFFFFF"
            ButtonEx4.BackColor = ColorFromHexString(myString)           'Actualiza Boton
        End If
        rkHKLM.Close()
        ' Set on every path through this handler, including cancel and clear.
        RegChd = True
    End Sub

    ''' <summary>
    ''' Value "5" for the fifth entry, with the same steps as CheckBoxEx4_Click, including setting
    ''' RegChd.
    ''' </summary>
    Private Sub CheckBoxEx5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxEx5.Click
        Dim cCol() As Integer = New Integer(15) {6916092, 15195440, 16107657, 1836924, 3758726, _
                                                 12566463, 7526079, 7405793, 6945974, 241502, _
                                                 2296476, 5130294, 3102017, 7324121, 14993507, 11730944}
        Dim myStr(), bvalor1(3) As Byte
        Dim myString As String

        ColorDialog1.CustomColors = cCol
        Dim rkHKLM As OpenNETCF.Win32.RegistryKey
        rkHKLM = OpenNETCF.Win32.Registry.LocalMachine.CreateSubKey("SOFTWARE\Microsoft\Color") 'Crea rama
        If CheckBoxEx5.Checked Then
            If ColorDialog1.ShowDialog() = DialogResult.OK Then
                myString = GetItRight(Hex(ColorDialog1.Color.ToArgb).ToString)
                bvalor1(0) = Val("&h" & Mid(myString, 1, 2)) 'R
                bvalor1(1) = Val("&h" & Mid(myString, 3, 2)) 'G
                bvalor1(2) = Val("&h" & Mid(myString, 5, 2)) 'B
                bvalor1(3) = 0
                myStr = bvalor1
                rkHKLM.SetValue("5", myStr)
                rkHKLM.Close()
                ButtonEx5.BackColor = ColorDialog1.Color           'Actualiza Boton
            Else
                CheckBoxEx5.Checked = False
                rkHKLM.DeleteValue("5")
                myString = "FFFFFFFF"
                ButtonEx5.BackColor = ColorFromHexString(myString)           'Actualiza Boton
            End If
        Else
            rkHKLM.DeleteValue("5")
            myString = "FFFFFFFF"
            ButtonEx5.BackColor = ColorFromHexString(myString)           'Actualiza Boton
        End If
        rkHKLM.Close()
        RegChd = True
    End Sub

    ''' <summary>
    ''' Value "8" for the sixth entry, with the same steps as CheckBoxEx1_Click and no RegChd.
    ''' </summary>
    Private Sub CheckBoxEx6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxEx6.Click
        Dim cCol() As Integer = New Integer(15) {6916092, 15195440, 16107657, 1836924, 3758726, _
                                                 12566463, 7526079, 7405793, 6945974, 241502, _
                                                 2296476, 5130294, 3102017, 7324121, 14993507, 11730944}
        Dim myStr(), bvalor1(3) As Byte
        Dim myString As String

        ColorDialog1.CustomColors = cCol
        Dim rkHKLM As OpenNETCF.Win32.RegistryKey
        rkHKLM = OpenNETCF.Win32.Registry.LocalMachine.CreateSubKey("SOFTWARE\Microsoft\Color") 'Crea rama
        If CheckBoxEx6.Checked Then
            If ColorDialog1.ShowDialog() = DialogResult.OK Then
                myString = GetItRight(Hex(ColorDialog1.Color.ToArgb).ToString)
                bvalor1(0) = Val("&h" & Mid(myString, 1, 2)) 'R
                bvalor1(1) = Val("&h" & Mid(myString, 3, 2)) 'G
                bvalor1(2) = Val("&h" & Mid(myString, 5, 2)) 'B
                bvalor1(3) = 0
                myStr = bvalor1
                rkHKLM.SetValue("8", myStr)
                rkHKLM.Close()
                ButtonEx6.BackColor = ColorDialog1.Color           'Actualiza Boton
            Else
                CheckBoxEx6.Checked = False
                rkHKLM.DeleteValue("8")
                myString = "FFFFFFFF"
                ButtonEx6.BackColor = ColorFromHexString(myString)           'Actualiza Boton
            End If
        Else
            rkHKLM.DeleteValue("8")
            myString = "FFFFFFFF"
            ButtonEx6.BackColor = ColorFromHexString(myString)           'Actualiza Boton
        End If
        rkHKLM.Close()
    End Sub

    ''' <summary>
    ''' MantienePortrait runs on every resize and again each time the form gains focus.
    ''' </summary>
    Private Sub fColors_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        MantienePortrait()
    End Sub

    ''' <summary>
    ''' tengofoco tracks whether this form has focus; it is set false here and true in
    ''' fColors_GotFocus.
    ''' </summary>
    Private Sub fColors_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.LostFocus
        tengofoco = False
    End Sub

    Private Sub fColors_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.GotFocus
        tengofoco = True
        MantienePortrait()
    End Sub

    ''' <summary>
    ''' Only the eight check box captions are changed, each to its Spanish text.
    ''' </summary>
    Private Sub SPATrad()

        CheckBoxEx1.Text = "Lineas - Hoy"
        CheckBoxEx2.Text = "Letras - Hoy"
        CheckBoxEx3.Text = "Letras barra superior"
        CheckBoxEx4.Text = "Barra Inferior"
        CheckBoxEx5.Text = "Izquierda Barra Superior"
        CheckBoxEx6.Text = "Derecha Barra Superior"
        CheckBoxEx7.Text = "Letras - Menú de Inicio"
        CheckBoxEx8.Text = "Circulitos en Menús"


    End Sub

    Private Sub CheckBoxEx7_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxEx7.CheckStateChanged

    End Sub

    ''' <summary>
    ''' Value "39" for the seventh entry. On load this box is disabled unless OSType contains
    ''' "2003", and while disabled it cannot be clicked.
    ''' </summary>
    Private Sub CheckBoxEx7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxEx7.Click
        Dim cCol() As Integer = New Integer(15) {6916092, 15195440, 16107657, 1836924, 3758726, _
                                                 12566463, 7526079, 7405793, 6945974, 241502, _
                                                 2296476, 5130294, 3102017, 7324121, 14993507, 11730944}
        Dim myStr(), bvalor1(3) As Byte
        Dim myString As String

        ColorDialog1.CustomColors = cCol
        Dim rkHKLM As OpenNETCF.Win32.RegistryKey
        rkHKLM = OpenNETCF.Win32.Registry.LocalMachine.CreateSubKey("SOFTWARE\Microsoft\Color") 'Crea rama
        If CheckBoxEx7.Checked Then
            If ColorDialog1.ShowDialog() = DialogResult.OK Then
                myString = GetItRight(Hex(ColorDialog1.Color.ToArgb).ToString)
                bvalor1(0) = Val("&h" & Mid(myString, 1, 2)) 'R
                bvalor1(1) = Val("&h" & Mid(myString, 3, 2)) 'G
                bvalor1(2) = Val("&h" & Mid(myString, 5, 2)) 'B
                bvalor1(3) = 0
                myStr = bvalor1
                ' Only value "39" is written; unlike CheckBoxEx8_Click, there is no extra value
                ' for systems whose OSType contains "2002".
                rkHKLM.SetValue("39", myStr)
                rkHKLM.Close()
                ButtonEx7.BackColor = ColorDialog1.Color           'Actualiza Boton
            Else
                CheckBoxEx7.Checked = False
                rkHKLM.DeleteValue("39")
                myString = "FFFFFFFF"
                ButtonEx7.BackColor = ColorFromHexString(myString)           'Actualiza Boton
            End If
        Else
            rkHKLM.DeleteValue("39")
            myString = "FFFFFFFF"
            ButtonEx7.BackColor = ColorFromHexString(myString)           'Actualiza Boton
        End If
        rkHKLM.Close()
    End Sub
End Class
