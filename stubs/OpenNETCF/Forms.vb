' Stand-ins for the OpenNETCF.Windows.Forms controls CalmeTor uses, handing on to WinForms' own.

Namespace Drawing

    ''' <summary>Stand-in for OpenNETCF.Drawing.ContentAlignment, System.Drawing's values.</summary>
    Public Enum ContentAlignment
        TopLeft = 1
        TopCenter = 2
        TopRight = 4
        MiddleLeft = 16
        MiddleCenter = 32
        MiddleRight = 64
        BottomLeft = 256
        BottomCenter = 512
        BottomRight = 1024
    End Enum

End Namespace

Namespace Windows.Forms

    ''' <summary>A Button whose colours are the device's: opaque, as device colours carry no alpha.</summary>
    Public Class ButtonEx
        Inherits Button

        Public Shadows Property ImageAlign() As OpenNETCF.Drawing.ContentAlignment
            Get
                Return CType(MyBase.ImageAlign, OpenNETCF.Drawing.ContentAlignment)
            End Get
            Set(ByVal value As OpenNETCF.Drawing.ContentAlignment)
                MyBase.ImageAlign = CType(value, System.Drawing.ContentAlignment)
            End Set
        End Property

        Public Overrides Property BackColor() As Color
            Get
                Return MyBase.BackColor
            End Get
            Set(ByVal value As Color)
                MyBase.BackColor = Color.FromArgb(255, value)
            End Set
        End Property
    End Class

    Public Class TextBoxEx
        Inherits TextBox
    End Class

    Public Class ColorDialog
        Inherits System.Windows.Forms.ColorDialog
    End Class

    ''' <summary>Shows the main battery's charge as the device reports it.</summary>
    Public Class BatteryLife
        Inherits Control

        ' SYSTEM_POWER_STATUS_EX: AC line, battery flag, then the battery's percentage at byte 2.
        <DllImport("coredll.dll")> Private Shared Function GetSystemPowerStatusEx(ByVal pstatus() As Byte, ByVal fUpdate As Boolean) As Boolean
        End Function

        Public ReadOnly Property Percent() As Integer
            Get
                Dim estado(19) As Byte
                If Not GetSystemPowerStatusEx(estado, True) OrElse estado(2) > 100 Then Return -1
                Return estado(2)
            End Get
        End Property

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim nivel As Integer = Percent
            Dim barra As New Rectangle(0, 0, Width - 1, Height \ 2)
            e.Graphics.DrawRectangle(Pens.Black, barra)
            If nivel > 0 Then e.Graphics.FillRectangle(Brushes.Green, 1, 1, (Width - 2) * nivel \ 100, Height \ 2 - 1)
            Dim texto As String = If(nivel < 0, "Battery: unknown", "Battery: " & nivel & "%")
            Using letra As New SolidBrush(ForeColor)
                e.Graphics.DrawString(texto, Font, letra, 0, Height \ 2 + 2)
            End Using
            MyBase.OnPaint(e)
        End Sub
    End Class

End Namespace
