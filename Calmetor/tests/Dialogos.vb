Imports System.Reflection

''' <summary>
''' Answers the modal dialogs a screen opens, from a timer on the UI thread, since a modal dialog
''' would otherwise block the test: message boxes get Respuesta, other dialogs go to AlAbrir.
''' </summary>
Public Class Dialogos
    Implements IDisposable

    ''' <summary>The texts of the message boxes shown, in order.</summary>
    Public ReadOnly Mensajes As New List(Of String)
    Public Respuesta As DialogResult = DialogResult.OK
    ''' <summary>Called once with each other modal form that opens; it must close it.</summary>
    Public AlAbrir As Action(Of Form) = Sub(f As Form) f.Close()

    Private WithEvents reloj As New Timer With {.Interval = 20}
    Private ReadOnly vistos As New HashSet(Of Form)

    Public Sub New()
        reloj.Start()
    End Sub

    Private Sub reloj_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles reloj.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If Not f.Modal OrElse Not f.Visible OrElse Not vistos.Add(f) Then Continue For
            If f.GetType().Name = "MessageBoxForm" Then
                Mensajes.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f)))
                f.DialogResult = Respuesta
            Else
                AlAbrir(f)
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        reloj.Dispose()
    End Sub
End Class
