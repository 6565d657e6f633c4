''' <summary>
''' The start menu: opens each screen the way the screens open each other, and on leaving offers
''' the soft reset that applies the registry changes the screens made (RegChd).
''' </summary>
Public Class fMenu
    Inherits System.Windows.Forms.Form

    Friend btnSystem As New Button
    Friend btnInternet As New Button
    Friend btnKeyboards As New Button
    Friend btnSecurity As New Button
    Friend btnColors As New Button
    Friend btnCalendar As New Button
    Friend btnVideo As New Button
    Friend btnBattery As New Button
    Friend btnAbout As New Button

    Public Sub New()
        MyBase.New()
        ' The three arrays are parallel: index i pairs a button, its caption and a factory for its
        ' screen, so all three must keep the same order and length.
        Dim botones() As Button = {btnSystem, btnInternet, btnKeyboards, btnSecurity, btnColors, btnCalendar, btnVideo, btnBattery, btnAbout}
        Dim textos() As String = {"System", "Internet", "Keyboards", "Security", "Today Colors", "Calendar", "Video", "Battery", "About"}
        Dim pantallas() As Func(Of Form) = {Function() New fSystem, Function() New fInternet, Function() New fKeyboards, Function() New fSecurity, _
                                            Function() New fColors, Function() New fCalendar, Function() New fVideo, Function() New fBattery, Function() New About}
        For i As Integer = 0 To botones.Length - 1
            ' Buttons stack 28 pixels apart from y=8. The ninth (i=8) sits at y=232 and ends at
            ' 256, inside the 268-pixel client height set below.
            botones(i).Location = New Point(20, 8 + i * 28)
            botones(i).Size = New Size(200, 24)
            botones(i).Text = textos(i)
            ' Tag holds a factory rather than a form, so each click builds a fresh screen instead
            ' of reusing a closed one.
            botones(i).Tag = pantallas(i)
            AddHandler botones(i).Click, AddressOf Boton_Click
            Me.Controls.Add(botones(i))
        Next
        Me.ClientSize = New Size(240, 268)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Text = "CalmeTor .NET"
    End Sub

    Private Sub fMenu_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        HiRes.AjustaADPI(Me)
        ' The Spanish captions replace the English ones set in the constructor. btnInternet keeps
        ' "Internet" in both languages.
        If SiTrad Then SPATrad()
        SHFullScreen(Me.Handle, SHFS_HIDESTARTICON)
    End Sub

    Private Sub SPATrad()
        btnSystem.Text = "Sistema"
        btnKeyboards.Text = "Teclados"
        btnSecurity.Text = "Seguridad"
        btnColors.Text = "Colores de Hoy"
        btnCalendar.Text = "Calendario"
        btnVideo.Text = "Vídeo"
        btnBattery.Text = "Batería"
        btnAbout.Text = "Acerca de"
    End Sub

    ''' <summary>Each button opens its screen.</summary>
    Private Sub Boton_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Tag is cast back to the factory stored in the constructor and invoked, so any button
        ' wired here must carry a Func(Of Form) Tag.
        Abrir(CType(CType(sender, Button).Tag, Func(Of Form))())
    End Sub

    Private Sub Abrir(ByVal pantalla As Form)
        Dim titulo As String = "CalmeTor .NET"
        ' Only the open modal screen carries the title while it is shown. The menu gets it back
        ' once ShowDialog returns.
        Me.Text = ""
        pantalla.Text = titulo
        pantalla.ShowDialog()
        pantalla.Close()
        Me.Text = titulo
    End Sub

    Private Sub fMenu_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' The prompt appears only after some screen has set RegChd.
        If Not RegChd Then Exit Sub
        Dim resp As DialogResult
        If SiTrad Then
            resp = MessageBox.Show("Algunos cambios necesitan un Soft Reset para aplicarse. ¿Desea hacer un Soft Reset ahora?", "CalmeTor .NET", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        Else
            resp = MessageBox.Show("Some changes need a Soft Reset to take effect. Do you want to Soft Reset now?", "CalmeTor .NET", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        End If
        ' Neither answer cancels the closing. No simply exits without a reset.
        If resp = System.Windows.Forms.DialogResult.Yes Then ResetPocketPC()
    End Sub
End Class
