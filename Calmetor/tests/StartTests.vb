Imports Calmetor.mGeneral

Public Class StartTests
    Inherits DeviceTest

    <Fact>
    Public Sub The_menu_opens_a_screen_filled_from_the_registry()
        ' Setting It beforehand means the opened fSystem must show CheckBoxEx1 ticked, which
        ' proves the screen read the registry.
        Registry.SetInt(HKEY_LOCAL_MACHINE, "SYSTEM\GDI\SYSFNT", "It", 1)
        Dim abierta As fSystem = Nothing
        Using menu As New fMenu, dialogos As New Dialogos
            ' The handler receives the opened screen. While fSystem is open the menu caption is
            ' empty, and after it closes the caption is back to "CalmeTor .NET".
            dialogos.AlAbrir = Sub(f As Form)
                                   abierta = CType(f, fSystem)
                                   Assert.Equal("", menu.Text)
                                   Assert.True(abierta.CheckBoxEx1.Checked)
                                   f.Close()
                               End Sub
            menu.Show()
            menu.btnSystem.PerformClick()

            Assert.NotNull(abierta)
            Assert.Empty(dialogos.Mensajes)
            Assert.Equal("CalmeTor .NET", menu.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Leaving_after_a_change_offers_the_soft_reset()
        Dim arranques As Integer = Registry.GetInt(HKEY_LOCAL_MACHINE, "Comm", "Bootcount")
        ' Yes answers the reset prompt. Closing the menu with RegChd False asks nothing, while
        ' with RegChd True it asks once and Bootcount rises by one.
        Using dialogos As New Dialogos With {.Respuesta = DialogResult.Yes}
            Dim menu As New fMenu
            menu.Show()
            menu.Close()
            Assert.Empty(dialogos.Mensajes)

            RegChd = True
            menu = New fMenu
            menu.Show()
            menu.Close()
            Assert.Single(dialogos.Mensajes)
        End Using
        ' RegChd is shared state, so it is put back before another test runs.
        RegChd = False
        Assert.Equal(arranques + 1, Registry.GetInt(HKEY_LOCAL_MACHINE, "Comm", "Bootcount"))
    End Sub
End Class
