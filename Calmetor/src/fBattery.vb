' Shows device information on this form, with icons and text chosen at load time. Icon size
' follows the screen DPI: 192 gets 32-pixel icons, anything else gets the 16-pixel "qvga" set.
' When SiTrad is set, every user-visible string is the Spanish one. The shared tengofoco flag
' tracks whether this form has focus. MantienePortrait is called on each resize and on each focus
' gain.
Option Strict On
Option Explicit On 

Imports System

Partial Public Class fBattery

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

    End Sub

    Private Sub fBattery_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim s As String
        ' Home is added before help, so image indexes 0 and 1 line up with the two toolbar buttons
        ' assigned below.
        If BuscaDPI() = 192 Then
            ImageList1.Images.Add(GetIcon("home"))
            ImageList1.Images.Add(GetIcon("help"))
            ImageList1.ImageSize = New Size(32, 32)
        Else
            ImageList1.Images.Add(GetIcon("homeqvga"))
            ImageList1.Images.Add(GetIcon("helpqvga"))
            ImageList1.ImageSize = New Size(16, 16)
        End If
        ToolBar1.ImageList = ImageList1
        ToolBarButton1.ImageIndex = 0
        ToolBarButton2.ImageIndex = 1
        ' HideStart runs before AjustaADPI scales the form's layout for the current DPI.
        HideStart()
        AjustaADPI(Me)
        ' SPATrad only translates Label4; Label1 and Label2 get their Spanish text from the SiTrad
        ' checks below.
        If SiTrad Then SPATrad()
        ' Only four OS codes are recognised; any other string, including an empty one, falls
        ' through to the unknown text.
        s = OSType()
        If s = "PPC2000" Then
            If SiTrad Then
                Label1.Text = "SO: Pocket PC 2000"
            Else
                Label1.Text = "OS: Pocket PC 2000"
            End If
        ElseIf s = "PPC2002" Then
            If SiTrad Then
                Label1.Text = "SO: Pocket PC 2002"
            Else
                Label1.Text = "OS: Pocket PC 2002"
            End If
        ElseIf s = "WM2003" Then
            If SiTrad Then
                Label1.Text = "SO: Windows Mobile 2003"
            Else
                Label1.Text = "OS: Windows Mobile 2003"
            End If
        ElseIf s = "WM2003SE" Then
            If SiTrad Then
                Label1.Text = "SO: Windows Mobile 2003 SE"
            Else
                Label1.Text = "OS: Windows Mobile 2003 SE"
            End If
        Else
            If SiTrad Then
                Label1.Text = "SO: Desconocido"
            Else
                Label1.Text = "OS: UNKNOW"
            End If
        End If
        If SiTrad Then
            Label2.Text = "Versión del SO: " & OSVersion
        Else
            Label2.Text = "OS Version: " & OSVersion
        End If
    End Sub

    ''' <summary>
    ''' Capturing the mouse for a moment makes GetCapture return this form's window handle. Capture
    ''' is released before SHFullScreen hides the Start icon for that window. Nothing is assigned to
    ''' the return value.
    ''' </summary>
    Function HideStart() As Object
        Me.Capture = True
        Dim hwnd As IntPtr = GetCapture()
        Me.Capture = False
        SHFullScreen(hwnd, SHFS_HIDESTARTICON)
    End Function

    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        ' The button's position in the toolbar decides the action, so reordering the buttons
        ' changes which one closes the form.
        Select Case ToolBar1.Buttons.IndexOf(e.Button)
            Case 0 : Me.Close()
            Case 1
                If SiTrad Then
                    Dim s As String = "Información sobre la batería y otros parámetros de la Pocket PC."
                    MessageBox.Show(s, "Ayuda", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                Else
                    Dim s As String = "Information about your Battery and Other caracteristics of your Device."
                    MessageBox.Show(s, "Help", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                End If
        End Select
    End Sub

    Private Sub fBattery_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        MantienePortrait()
    End Sub

    Private Sub fBattery_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.LostFocus
        tengofoco = False
    End Sub

    Private Sub fBattery_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.GotFocus
        tengofoco = True
        ' Orientation is re-checked on refocus as well as on resize.
        MantienePortrait()
    End Sub

    Private Sub SPATrad()
        Label4.Text = "Nivel de Batería Interna"
    End Sub
End Class
