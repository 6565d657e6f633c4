Namespace Font.Drawing

    ''' <summary>
    ''' The names of the fonts installed on the device, in the order the system lists them.
    ''' </summary>
    Public Class FontCollection
        Implements IDisposable

        Private instaladas As New System.Drawing.Text.InstalledFontCollection
        Private nombres As String() = Array.ConvertAll(instaladas.Families, Function(f As System.Drawing.FontFamily) f.Name)

        Public ReadOnly Property Count() As Integer
            Get
                Return nombres.Length
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As String
            Get
                Return nombres(index)
            End Get
        End Property

        Public Sub Dispose() Implements IDisposable.Dispose
            instaladas.Dispose()
        End Sub
    End Class

End Namespace
