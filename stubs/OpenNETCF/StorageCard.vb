' Stand-in for OpenNETCF.IO.StorageCard: the storage cards the device (the coredll stand-in) reports.

Namespace IO

    Public NotInheritable Class StorageCard
        ' WIN32_FIND_DATA on the device: the file name starts at byte 40, 260 UTF-16 characters.
        <DllImport("coredll.dll")> Private Shared Function FindFirstFlashCard(ByVal lpFindFlashData() As Byte) As IntPtr
        End Function
        <DllImport("coredll.dll")> Private Shared Function FindNextFlashCard(ByVal hFlashCard As IntPtr, ByVal lpFindFlashData() As Byte) As Boolean
        End Function
        <DllImport("coredll.dll")> Private Shared Function FindClose(ByVal hFindFile As IntPtr) As Boolean
        End Function

        Private Sub New()
        End Sub

        ''' <summary>The card folders' names, such as "Storage Card".</summary>
        Public Shared Function GetStorageCardNames() As String()
            Dim nombres As New List(Of String)
            Dim datos(40 + 520 - 1) As Byte
            Dim busqueda As IntPtr = FindFirstFlashCard(datos)
            If busqueda = New IntPtr(-1) Then Return nombres.ToArray()
            Do
                Dim nombre As String = System.Text.Encoding.Unicode.GetString(datos, 40, 520)
                nombres.Add(nombre.Substring(0, nombre.IndexOf(ChrW(0))))
            Loop While FindNextFlashCard(busqueda, datos)
            FindClose(busqueda)
            Return nombres.ToArray()
        End Function
    End Class

End Namespace
