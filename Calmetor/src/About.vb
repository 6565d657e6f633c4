' Runs an About form: on load it fills the toolbar image list with icons sized by the value
' HiRes.BuscaDPI returns, lets HiRes.AjustaADPI scale the form, swaps in Spanish label text when
' SiTrad is set, hides the start icon and shows the assembly version. The two toolbar buttons
' close the form or show a help box. Tapping the picture opens a web page in the device browser
' only when IsConnected reports a connection. Focus events keep the shared tengofoco flag current,
' and focus and resize both call MantienePortrait.
Imports System.Reflection
Imports System.IO
Imports System.Resources


Partial Public Class About

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick

        ' Buttons are told apart by their position in the toolbar. Index 0 closes the form, index
        ' 1 shows help in Spanish or English depending on SiTrad, and any other index does
        ' nothing.
        Select Case ToolBar1.Buttons.IndexOf(e.Button)
            Case 0
                Me.Close()
            Case 1
                Dim strHelpMessage As String

                If SiTrad Then
                    Dim strAyuda As String = "¡Tome el Control de su Pocket PC!" + Chr(13) + _
                                             Chr(13) + _
                                             "Puede ver más información sobre este programa en: " + Chr(13) + Chr(13) + _
                                             "http://www.advisor.example" + Chr(13) + Chr(13) + _
                                             "Reporte cualquier error a: help@advisor.example"

                    MessageBox.Show(strAyuda, "Ayuda", _
                      MessageBoxButtons.OK, MessageBoxIcon.Question, _
                      MessageBoxDefaultButton.Button1)
                Else
                    strHelpMessage = "Take Control of Your Pocket PC!" + Chr(13) + _
                                                Chr(13) + _
                                                "You can find more information about this and other programs by " + Chr(13) + _
                                                "taping in the picture of this screen." + Chr(13) + Chr(13) + _
                                                "Please report any bug to: support@pocketutility.example"

                    MessageBox.Show(strHelpMessage, "Help", _
                       MessageBoxButtons.OK, MessageBoxIcon.Question, _
                       MessageBoxDefaultButton.Button1)

                End If
        End Select

    End Sub

    Private Sub About_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim resources As ResourceManager
        Dim sversion As String
        resources = New ResourceManager(GetType(About))

        ' When BuscaDPI returns 192, the full-size icons are loaded at 32x32. Any other value
        ' loads the qvga icons at 16x16.
        If HiRes.BuscaDPI = 192 Then
            ImageList1.Images.Add(GetIcon("home"))
            ImageList1.Images.Add(GetIcon("help"))

            ImageList1.ImageSize = New Size(32, 32)

        Else
            ImageList1.Images.Add(GetIcon("homeqvga"))
            ImageList1.Images.Add(GetIcon("helpqvga"))

            ImageList1.ImageSize = New Size(16, 16)
        End If

            ToolBar1.ImageList = ImageList1


        ' These indexes follow the order the icons were added above: home first at 0, help second
        ' at 1. Reordering the Add calls would swap the pictures on the two buttons.
        ToolBarButton1.ImageIndex = 0
            ToolBarButton2.ImageIndex = 1


        HiRes.AjustaADPI(Me)

        If SiTrad Then
            SPATrad()
        End If
        HideStart()
        If Handango = False Then
            Label6.Text = "www.pocketutility.example"
        Else
            Label6.Text = "Buy it at Handango.com"


        End If

        ' Label3 shows the running assembly's four-part version, such as 1.0.0.0.
        sversion = Assembly.GetExecutingAssembly.GetName.Version.ToString()
        Label3.Text = sversion


    End Sub

    Public Function HideStart()

        ' Taking mouse capture makes this form the capture window, so GetCapture returns its
        ' handle. Capture is released right away, and only the handle is kept for SHFullScreen,
        ' which hides the start icon.
        Me.Capture = True

        Dim hwnd As IntPtr = GetCapture()

        Me.Capture = False
        SHFullScreen(hwnd, SHFS_HIDESTARTICON)

    End Function

    Private Sub PictureBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.Click

        Dim path As String


        ' The browser is started only when connected. Otherwise a message is shown in the language
        ' SiTrad selects.
        If IsConnected() Then
            Dim Target As String = "http://www.pocketutility.example/mobile.htm"
            path = "\Windows\iexplore.exe"
            Execute(path, Target)

        Else
            If SiTrad Then
                MsgBox("No está conectado a Internet Internet")

            Else
                MsgBox("You are not connected to Internet")
            End If
        End If

    End Sub

    Private Sub About_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        MantienePortrait()
    End Sub

    Private Sub About_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.LostFocus
        ' tengofoco is set here and in GotFocus, so it is false whenever this form has lost focus.
        tengofoco = False
    End Sub

    Private Sub About_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.GotFocus
        tengofoco = True
        MantienePortrait()
    End Sub


    Private Sub SPATrad()
        Label2.Text = "por Alex Moreno"
        Label4.Text = "Diseñador Gráfico: "
        Label5.Text = "Pieles para Teclado Pablo Ruiz"
        Label7.Text = "Reportar errores a:"
        Label8.Text = "support@pocketutility.example"
        Label9.Text = "Revisado por Todo Pocket PC"
        Label10.Text = "Tom (Tomcat) B. Weber"

    End Sub

End Class
