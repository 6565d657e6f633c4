Imports System.Runtime.InteropServices

Namespace Global.RtScr

    ''' <summary>Turns the device's screen through the display driver.</summary>
    Public Class ScreenOrientation

        Public Enum Angle
            Normal = 0
        End Enum

        Public Class ScreenMode
            Private Const DM_DISPLAYORIENTATION As Integer = &H800000

            <DllImport("coredll.dll")> Private Shared Function ChangeDisplaySettingsEx(ByVal lpszDeviceName As String, ByVal lpDevMode() As Byte, ByVal hwnd As IntPtr, ByVal dwflags As Integer, ByVal lParam As IntPtr) As Integer
            End Function

            ''' <summary>
            ''' DEVMODE carries its size at byte 68, the fields it sets at byte 72 and the display
            ''' orientation at byte 188.
            ''' </summary>
            Public Sub ChangeMode(ByVal angulo As Angle)
                Dim modo(191) As Byte
                BitConverter.GetBytes(CShort(modo.Length)).CopyTo(modo, 68)
                BitConverter.GetBytes(DM_DISPLAYORIENTATION).CopyTo(modo, 72)
                BitConverter.GetBytes(CInt(angulo)).CopyTo(modo, 188)
                ChangeDisplaySettingsEx(Nothing, modo, IntPtr.Zero, 0, IntPtr.Zero)
            End Sub
        End Class

    End Class

End Namespace
