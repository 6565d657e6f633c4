<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Each test starts from the device folder's registry as it was when the run began.
''' </summary>
Public MustInherit Class DeviceTest
    Shared ReadOnly registro As String = Path.Combine(If(Environment.GetEnvironmentVariable("COREDLL_DIR"), "."), "registry.txt")
    Shared semilla As Byte()

    Protected Sub New()
        If semilla Is Nothing Then
            semilla = File.ReadAllBytes(registro)
        Else
            File.WriteAllBytes(registro, semilla)
        End If
    End Sub
End Class
