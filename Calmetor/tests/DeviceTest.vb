<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Each test starts from the device as it was when the run began: its registry, its settings and
''' the files of its folders, with the program's shared state as it starts. An exception a screen
''' throws into the message loop (as from its Load) fails the test.
''' </summary>
Public MustInherit Class DeviceTest
    Implements IDisposable
    Shared ReadOnly dispositivo As String = If(Environment.GetEnvironmentVariable("COREDLL_DIR"), ".")
    Shared ReadOnly carpetas() As String = {"\Windows", "\My Documents", "\Storage Card"}
    Shared semilla As Dictionary(Of String, Byte())
    ReadOnly fallos As New List(Of Exception)
    ReadOnly alFallar As Threading.ThreadExceptionEventHandler = Sub(s, e) fallos.Add(e.Exception)

    Protected Sub New()
        AddHandler Application.ThreadException, alFallar
        Dim archivos As New Dictionary(Of String, Byte())
        For Each nombre As String In New String() {"registry.txt", "device.ini"}
            archivos(Path.Combine(dispositivo, nombre)) = Nothing
        Next
        For Each carpeta As String In carpetas
            For Each archivo As String In Directory.GetFiles(carpeta, "*", SearchOption.AllDirectories)
                archivos(archivo) = Nothing
            Next
        Next
        If semilla Is Nothing Then
            semilla = archivos.Keys.ToDictionary(Function(a) a, Function(a) File.ReadAllBytes(a))
            Return
        End If
        For Each archivo As String In archivos.Keys.Except(semilla.Keys)
            File.Delete(archivo)
        Next
        For Each par As KeyValuePair(Of String, Byte()) In semilla
            Directory.CreateDirectory(Path.GetDirectoryName(par.Key))
            File.WriteAllBytes(par.Key, par.Value)
        Next
        Calmetor.mGeneral.RegChd = False
        Calmetor.mGeneral.vTodo = False
        Calmetor.mGeneral._filepath = ""
        Calmetor.mGeneral._filename = ""
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        RemoveHandler Application.ThreadException, alFallar
        Assert.Empty(fallos)
    End Sub

    ''' <summary>A user's click: a check box toggles, then its Click handlers run.</summary>
    Protected Shared Sub Clic(ByVal control As Control)
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(control, New Object() {EventArgs.Empty})
    End Sub

    ''' <summary>The user leaves the screen and opens it again.</summary>
    Protected Shared Function Reabre(Of T As {Form, New})(ByVal f As T) As T
        f.Close()
        Dim otra As New T
        otra.Show()
        Return otra
    End Function

    ''' <summary>A tap on a toolbar's button.</summary>
    Protected Shared Sub Boton(ByVal barra As ToolBar, ByVal indice As Integer)
        GetType(ToolBar).GetMethod("OnButtonClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(barra, New Object() {New ToolBarButtonClickEventArgs(barra.Buttons(indice))})
    End Sub

    ''' <summary>Poses the device as another one: a line of device.ini changed or added.</summary>
    Protected Shared Sub Ajuste(ByVal clave As String, ByVal valor As String)
        Dim ini As String = Path.Combine(dispositivo, "device.ini")
        Dim lineas As List(Of String) = File.ReadAllLines(ini).Where(Function(l) Not l.StartsWith(clave & "=")).ToList()
        lineas.Add(clave & "=" & valor)
        File.WriteAllLines(ini, lineas)
    End Sub
End Class
