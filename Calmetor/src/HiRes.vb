Imports System.Runtime.InteropServices
Imports System.Reflection
''' <summary>
''' Shared helpers for DPI detection, doubling form layouts on 480- or 640-wide screens, and keeping
''' portrait orientation.
''' </summary>
Public Class HiRes
    ''' <summary>
    ''' Esta es una constante tomada del Windows hecho en C++
    ''' </summary>
    ''' <remarks></remarks>
    Const LOGPIXELSX = 88

    Private Declare Function GetDeviceCaps Lib "Coredll.dll" (ByVal hdc As Integer, ByVal nIndex As Integer) As Integer
    Private Declare Function GetDC Lib "Coredll.dll" (ByVal hwnd As Integer) As Integer
    Private Declare Function ReleaseDC Lib "Coredll.dll" (ByVal hwnd As Integer, ByVal hDc As Integer) As Integer

    ''' <summary>
    ''' Devuelve cuantos DPI tiene la pantalla.
    ''' </summary>
    ''' <returns>Te devuelve los DPI detectados</returns>
    ''' <remarks></remarks>
    Public Shared Function BuscaDPI() As Integer
        Dim hdc As Integer
        ' The screen DC is released before returning, and only the LOGPIXELSX reading is kept.
        hdc = GetDC(0)
        BuscaDPI = GetDeviceCaps(hdc, LOGPIXELSX)
        hdc = ReleaseDC(0, hdc)
    End Function

    ''' <summary>
    ''' Adapta el formulario a la resolución de la pantalla. Para localizar los controles por su nombre se usa la reflexión.
    ''' </summary>
    ''' <param name="formulario">Este parámetro deberá contener el formulario a redimensionar/ajustar</param>
    ''' <remarks></remarks>
    Public Shared Sub AjustaADPI(ByVal formulario As Form)
        Dim DPI As Integer
        Dim pequeño As Boolean
        Dim ancho As Integer
        ancho = Screen.PrimaryScreen.Bounds.Width
        ' Only widths 480 and 640 count. Any other width leaves the form unchanged.
        pequeño = (ancho = 480 Or ancho = 640)
        DPI = HiRes.BuscaDPI
        If Not pequeño Then Exit Sub
        ' The scale factor is fixed at 2, so a control at Top 40 with Height 16 becomes Top 80
        ' with Height 32.
        EscalaObjeto(formulario, formulario, 2, DPI)
    End Sub
    Private Shared Sub EscalaObjeto(ByVal formulario As Form, ByVal objeto As Control, ByVal escala As Integer, ByVal dpi As Integer)
        Dim obj2 As Control
        Dim nom As String
        Dim obj3 As PictureBox = Nothing
        Dim tipo As Type

        ' The form itself keeps its size; only its descendants are scaled.
        If objeto IsNot formulario Then

            ' At 96 DPI a control reaching the bottom band grows by 26 before doubling, ending 52
            ' taller. This must run before the multiply because LlegaAbajo is called with escalado
            ' False and compares unscaled values against 268.
            If dpi = 96 AndAlso LlegaAbajo(formulario, objeto, escala, False) Then objeto.Height += 26
            objeto.Top = objeto.Top * escala
            objeto.Left = objeto.Left * escala
            objeto.Width = objeto.Width * escala
            objeto.Height = objeto.Height * escala

            If objeto.GetType Is GetType(PictureBox) Then
                nom = TomaNombreControl(formulario, objeto)
                If nom IsNot Nothing AndAlso Not (nom.Substring(Len(nom) - 3) = "_hi") Then

                    If obj3 IsNot Nothing Then
                    End If
                End If
            End If
            If dpi = 96 Then
                tipo = objeto.GetType
                ' GetType Is matches exact types only, so subclasses of these controls keep their
                ' font size.
                If tipo Is GetType(TextBox) Or tipo Is GetType(Label) Or _
                 tipo Is GetType(Button) Or tipo Is GetType(CheckBox) Or tipo Is GetType(RadioButton) Or tipo Is GetType(ComboBox) Then
                    objeto.Font = New System.Drawing.Font(objeto.Font.Name, objeto.Font.Size * escala, objeto.Font.Style)
                End If
            End If
        End If
        ' ToolBar children are skipped. A parent is always scaled before its children are visited.
        If Not objeto.Controls Is Nothing And Not objeto.GetType Is GetType(ToolBar) Then
            For Each obj2 In objeto.Controls
                EscalaObjeto(formulario, obj2, escala, dpi)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Returns the name of the form field holding objeto, minus one leading underscore, or Nothing
    ''' when no field refers to it.
    ''' </summary>
    Private Shared Function TomaNombreControl(ByVal formulario As Form, ByVal objeto As Control) As String
        Dim ntipo As Type
        Dim campos As Reflection.FieldInfo()
        Dim campo As Reflection.FieldInfo
        Dim cadena As String
        Dim cont As Integer
        ntipo = formulario.GetType
        campos = ntipo.GetFields(BindingFlags.IgnoreCase Or BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
        For cont = 0 To campos.Length - 1
            campo = campos(cont)
            If campo.GetValue(formulario) Is objeto Then
                cadena = campo.Name
                If cadena.Substring(0, 1) = "_" Then cadena = cadena.Substring(1)
                TomaNombreControl = cadena
                Return TomaNombreControl
            End If
        Next
    End Function
    ''' <summary>
    ''' Looks up the field "_" &amp; nom without regard to case. Returns Nothing when the field is
    ''' absent or unset.
    ''' </summary>
    Private Shared Function EncuentraControl(ByVal objeto As Control, ByVal nom As String) As Control
        Dim ntipo As Type
        Dim objetoencontrado As Object
        Dim campo As Reflection.FieldInfo
        Dim comp As String
        comp = "_" & nom
        ntipo = objeto.GetType()
        campo = ntipo.GetField(comp, BindingFlags.IgnoreCase Or BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
        If campo Is Nothing Then
            EncuentraControl = Nothing
        Else
            objetoencontrado = campo.GetValue(objeto)
            If objetoencontrado Is Nothing Then
                EncuentraControl = Nothing
            Else
                EncuentraControl = CType(objetoencontrado, Control)
            End If
        End If
    End Function
    'Esto viene muy bien para ajustar la pantalla a portrait
    Public Shared Sub MantienePortrait()
        Dim modo As RtScr.ScreenOrientation.ScreenMode
        ' Rotation happens only while a form has focus and the screen is wider than tall.
        If Not tengofoco Then Exit Sub
        If Screen.PrimaryScreen.Bounds.Width > Screen.PrimaryScreen.Bounds.Height Then
            modo = New RtScr.ScreenOrientation.ScreenMode
            modo.ChangeMode(RtScr.ScreenOrientation.Angle.Normal)
        End If
    End Sub
    ''' <summary>
    ''' A direct child of the form counts when its bottom reaches 268, for example Top 250 plus
    ''' Height 20 gives 270. Parents are already doubled by the time a child is checked, so escalado
    ''' True divides them back by escala. A nested control counts only if its parent does and its
    ''' own unscaled bottom lies within 26 of the parent's unscaled height.
    ''' </summary>
    Private Shared Function LlegaAbajo(ByVal formulario As Form, ByVal objeto As Control, ByVal escala As Integer, ByVal escalado As Boolean) As Boolean
        If objeto.Parent Is formulario Then
            If Not escalado Then
                If objeto.Top + objeto.Height >= 268 Then Return True Else Return False
            Else
                If objeto.Top / escala + objeto.Height / escala >= 268 Then Return True Else Return False
            End If
        End If
        If Not LlegaAbajo(formulario, objeto.Parent, escala, True) Then Return False
        If (objeto.Top + objeto.Height) / If(escalado, escala, 1) >= objeto.Parent.Height / escala - 26 Then Return True Else Return False
    End Function
End Class
