' Reads and writes one packed registry value, ActiveTimes under
' HKLM\SOFTWARE\Microsoft\Calendar\ActiveTimes, which holds the start hour, end hour and working
' days for the calendar's day and week views. On load the form picks toolbar icons by screen DPI,
' switches labels to Spanish when SiTrad is set, hides the Start icon and calls CheckStatus to
' unpack the stored value into two hour spinners and seven day check boxes. PictureBox4 packs the
' controls back into the same layout and writes it. PictureBox6 only refills the controls with
' defaults, so PictureBox4 must still be clicked to save them.
Imports System.Resources
Imports OpenNETCF.Win32
Public Class fCalendar
    Inherits System.Windows.Forms.Form

#Region " Código generado por el Diseñador de Windows Forms "

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Agregar cualquier inicialización después de la llamada a InitializeComponent()

    End Sub

#End Region

    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        ' Buttons are matched by position, so index 0 closes the form and index 1 shows help in
        ' the current language.
        Select Case ToolBar1.Buttons.IndexOf(e.Button)
            Case 0
                Me.Close()
            Case 1
                If SiTrad = True Then
                    Dim ti As String = "Esta pantalla le permite cambiar la hora de inicio y final del día laboral y los días libres de la semana mostrados en la vista diaria y semanal del calendario." + Chr(13) + "Esté seguro que el calendario no esté abierto antes de aplicar los cambios."
                    MessageBox.Show(ti, "Ayuda", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                Else
                    Dim ti As String = "This Screen allows you to change the Start, End Time and Free Days from the Day and Week View of the MS Calendar." + Chr(13) + "Be sure that MS Calendar is closed before you apply any changes."
                    MessageBox.Show(ti, "Help", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                End If
        End Select
    End Sub
    Private Sub fCalendar_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' At 192 DPI the 32-pixel icons are used, otherwise the 16-pixel ones. Icons are added
        ' home first, then help, which is what ImageIndex 0 and 1 below rely on.
        If HiRes.BuscaDPI = 192 Then
            ImageList1.Images.Add(GetIcon("home"))
            ImageList1.Images.Add(GetIcon("help"))
            ImageList1.ImageSize = New Drawing.Size(32, 32)
        Else
            ImageList1.Images.Add(GetIcon("homeqvga"))
            ImageList1.Images.Add(GetIcon("helpqvga"))
            ImageList1.ImageSize = New Drawing.Size(16, 16)
        End If
        ToolBar1.ImageList = ImageList1
        ToolBarButton1.ImageIndex = 0
        ToolBarButton2.ImageIndex = 1
        HiRes.AjustaADPI(Me)

        ' Each button is a pair of picture boxes: the normal image starts visible and the pressed
        ' image starts hidden.
        PictureBox4.Visible = True
        PictureBox5.Visible = False
        PictureBox6.Visible = True
        PictureBox7.Visible = False

        If SiTrad = True Then
            Call SPATrad()
        End If
        '
        Label6.Text = ""
        Call HideStart()
        Call CheckStatus()
    End Sub

    ''' <summary>
    ''' Makes the form take mouse capture so GetCapture returns its window handle, releases the
    ''' capture, then hides the Start icon on that window.
    ''' </summary>
    Function HideStart()
        Me.Capture = True
        Dim hWnd As IntPtr = GetCapture()
        Me.Capture = False
        SHFullScreen(hWnd, SHFS_HIDESTARTICON)
    End Function


    Function CheckStatus()
        ' The value l is the fallback used when no stored setting can be read.
        Dim k As Boolean = True, l As Long = 571473982

        Dim ActiveTimes As UInteger = CUInt(l)
        Dim CalReg As RegistryKey = OpenNETCF.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Calendar\ActiveTimes") 'Can ensure no Key...
        ' If OpenSubKey returns Nothing, reading ValueCount throws and the catch picks the
        ' fallback. A key with no values also picks the fallback.
        Try
            If CalReg.ValueCount > 0 Then
                k = True
            Else
                k = False
            End If
        Catch ex As Exception
            k = False
        End Try
        If k = True Then ActiveTimes = CalReg.GetValue("ActiveTimes") Else ActiveTimes = CUInt(l)
        If CalReg IsNot Nothing Then CalReg.Close()
        ' The 8-digit hex string is read as four bytes. For example "2210003E" gives end = 0x22 =
        ' 34 / 2 = 17 and start = 0x10 = 16 / 2 = 8. PadLeft keeps the byte positions fixed when
        ' the top byte is below 0x10, and Int drops the half hour of an odd byte.
        Dim hx As String = Hex(CDec(ActiveTimes)).PadLeft(8, "0"c)
        Dim n As Decimal = Val("&H" + Mid(hx, 1, 2))
        NumericUpDown2.Value = Int(n / 2)
        Dim nn As Decimal = Val("&H" + Mid(hx, 3, 2))
        NumericUpDown1.Value = Int(nn / 2)

        ' The third byte (characters 5 and 6) is not read.
        Dim nnn As Decimal = Val("&H" + Mid(hx, 7, 2))
        ' Only the last 8 binary digits are kept. Digit 1 is ignored and digits 2 to 8 set
        ' CheckBoxEx7 down to CheckBoxEx1, so 0x3E = 00111110 checks Ex2 to Ex6 only.
        Dim y As String = Microsoft.VisualBasic.Right(LongToBinary(CLng(nnn), True), 8)

        Dim sfree As Integer
        sfree = Val(Mid(y, 2, 1)) '8 - sábado
        If sfree = 1 Then CheckBoxEx7.Checked = True Else CheckBoxEx7.Checked = False
        sfree = Val(Mid(y, 3, 1)) '7 - viernes
        If sfree = 1 Then CheckBoxEx6.Checked = True Else CheckBoxEx6.Checked = False
        sfree = Val(Mid(y, 4, 1)) '6 - jueves
        If sfree = 1 Then CheckBoxEx5.Checked = True Else CheckBoxEx5.Checked = False
        sfree = Val(Mid(y, 5, 1)) '5 - miércoles
        If sfree = 1 Then CheckBoxEx4.Checked = True Else CheckBoxEx4.Checked = False
        sfree = Val(Mid(y, 6, 1)) '4 - martes
        If sfree = 1 Then CheckBoxEx3.Checked = True Else CheckBoxEx3.Checked = False
        sfree = Val(Mid(y, 7, 1)) '3 - lunes
        If sfree = 1 Then CheckBoxEx2.Checked = True Else CheckBoxEx2.Checked = False
        sfree = Val(Mid(y, 8, 1)) '2 - domingo
        If sfree = 1 Then CheckBoxEx1.Checked = True Else CheckBoxEx1.Checked = False

    End Function
    Private Sub fCalendar_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        MantienePortrait()
    End Sub

    Private Sub fCalendar_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.LostFocus
        tengofoco = False
    End Sub
    ''' <summary>
    ''' The shared tengofoco flag is true while this form has focus and is cleared again in
    ''' LostFocus.
    ''' </summary>
    Private Sub fCalendar_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.GotFocus
        tengofoco = True
        MantienePortrait()
    End Sub

    Private Sub PictureBox4_ParentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox4.ParentChanged

    End Sub

    Private Sub PictureBox4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox4.Click
        Dim ActiveTimes As UInteger, l As Long = 571473982
        ' Start must be strictly earlier than end. Equal hours are rejected too, and nothing is
        ' written.
        If NumericUpDown1.Value >= NumericUpDown2.Value Then
            If SiTrad = True Then
                MessageBox.Show("La hora de comienzo debe ser menor que la hora de salida.", "Stop", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Else
                MessageBox.Show("End Time should be higher than Start Time.", "Stop", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            End If
            Exit Sub
        End If
        ' Hours are doubled, the reverse of the halving in CheckStatus. So 17 becomes 34 (hex 22)
        ' and 8 becomes 16 (hex 10).
        Dim hn As Long = CLng(NumericUpDown2.Value * 2)
        Dim hnn As Long = CLng(NumericUpDown1.Value * 2)
        ' The third byte is always written as 00, so whatever was stored there before is replaced.
        Dim x As String = Hex(hn.ToString.TrimEnd).PadLeft(2, "0") + Hex(hnn.ToString.TrimEnd).PadLeft(2, "0") + "00"

        Dim y As String = ""
        ' The leading "0" keeps the top bit clear. The order Ex7 to Ex1 matches the positions
        ' CheckStatus reads, so Monday to Friday builds "00111110", which is hex 3E.
        y = "0"
        If CheckBoxEx7.Checked = True Then y = y + "1" Else y = y + "0"
        If CheckBoxEx6.Checked = True Then y = y + "1" Else y = y + "0"
        If CheckBoxEx5.Checked = True Then y = y + "1" Else y = y + "0"
        If CheckBoxEx4.Checked = True Then y = y + "1" Else y = y + "0"
        If CheckBoxEx3.Checked = True Then y = y + "1" Else y = y + "0"
        If CheckBoxEx2.Checked = True Then y = y + "1" Else y = y + "0"
        If CheckBoxEx1.Checked = True Then y = y + "1" Else y = y + "0"
        x = x + Hex(BinaryToLong(y)).PadLeft(2, "0")
        ' Continuing the example, x is "2210003E", which is stored as an unsigned 32-bit value.
        ActiveTimes = CUInt("&H" + x.TrimEnd)
        ' CreateSubKey also creates the key when it is missing, unlike the OpenSubKey used in
        ' CheckStatus.
        Dim calReg As RegistryKey = OpenNETCF.Win32.Registry.LocalMachine.CreateSubKey("SOFTWARE\Microsoft\Calendar\ActiveTimes")
        calReg.SetValue("ActiveTimes", ActiveTimes)
        calReg.Close()
        '
        If SiTrad = True Then
            Label6.Text = "Cambios Aplicados!"
        Else
            Label6.Text = "Changes Applied!"
        End If
    End Sub

    ''' <summary>
    ''' While pressed, the button shows its alternate image PictureBox5, and MouseUp restores it.
    ''' </summary>
    Private Sub PictureBox4_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox4.MouseDown
        PictureBox4.Visible = False
        PictureBox5.Visible = True
    End Sub

    Private Sub PictureBox4_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox4.MouseUp
        PictureBox4.Visible = True
        PictureBox5.Visible = False
    End Sub

    Private Sub PictureBox6_ParentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox6.ParentChanged

    End Sub

    ''' <summary>
    ''' Only fills the controls with 8 to 17, Monday to Friday. The registry is untouched until
    ''' PictureBox4 is clicked.
    ''' </summary>
    Private Sub PictureBox6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox6.Click
        NumericUpDown1.Value = 8
        NumericUpDown2.Value = 17
        CheckBoxEx1.Checked = False
        CheckBoxEx7.Checked = False
        CheckBoxEx2.Checked = True
        CheckBoxEx3.Checked = True
        CheckBoxEx4.Checked = True
        CheckBoxEx5.Checked = True
        CheckBoxEx6.Checked = True
        If SiTrad = True Then
            Label6.Text = "<- Acepte!"
        Else
            Label6.Text = "<- Apply Changes!"
        End If
    End Sub

    ''' <summary>
    ''' Same pressed-image swap as PictureBox4, using PictureBox7.
    ''' </summary>
    Private Sub PictureBox6_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox6.MouseDown
        PictureBox6.Visible = False
        PictureBox7.Visible = True
    End Sub

    Private Sub PictureBox6_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox6.MouseUp
        PictureBox6.Visible = True
        PictureBox7.Visible = False
    End Sub

    Private Sub PictureBox5_ParentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox5.ParentChanged

    End Sub

    ''' <summary>
    ''' Replaces the English designer texts with Spanish ones. It is called from Load when SiTrad is
    ''' set.
    ''' </summary>
    Private Sub SPATrad()
        Label1.Text = "Su día de trabajo comienza a las:"
        Label2.Text = "Su día de trabajo termina a las:"

        Label3.Text = "Horas"
        Label4.Text = "Horas"
        Label5.Text = "Marque sus días laborables:"
        CheckBoxEx1.Text = "Domingo"
        CheckBoxEx2.Text = "Lunes"
        CheckBoxEx3.Text = "Martes"
        CheckBoxEx4.Text = "Miércoles"
        CheckBoxEx5.Text = "Jueves"
        CheckBoxEx6.Text = "Viernes"
        CheckBoxEx7.Text = "Sábado"

        Label6.Text = "Aplicado!"
    End Sub
End Class
