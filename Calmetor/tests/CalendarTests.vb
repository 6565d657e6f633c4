''' <summary>
''' Checks the work-time screen. The start hour, end hour and ticked weekdays are packed into the
''' one ActiveTimes number and read back on reopening. The defaults button only fills the screen,
''' and an end hour not after the start is refused without storing anything.
''' </summary>
Public Class CalendarTests
    Inherits DeviceTest

    Const Calendario As String = "SOFTWARE\Microsoft\Calendar\ActiveTimes"

    <Fact>
    Public Sub Work_hours_and_days_are_stored_and_read_back()
        Dim f As New fCalendar
        f.Show()
        f.NumericUpDown1.Value = 7
        f.NumericUpDown2.Value = 19
        Clic(f.CheckBoxEx1)
        Clic(f.CheckBoxEx2)
        Clic(f.CheckBoxEx7)
        ' PictureBox4 applies. Until it is clicked, nothing is written.
        Clic(f.PictureBox4)
        Assert.Equal("Changes Applied!", f.Label6.Text)
        f.Close()
        ' End 19 and start 7 doubled, then the days Saturday down to Sunday: 0111 1101.
        Assert.Equal(&H260E007D, Registry.GetInt(HKEY_LOCAL_MACHINE, Calendario, "ActiveTimes"))

        ' A fresh screen reads the number back, which proves the hours and boxes come from the
        ' registry and not from the earlier form.
        f = New fCalendar
        f.Show()
        Assert.Equal(7D, f.NumericUpDown1.Value)
        Assert.Equal(19D, f.NumericUpDown2.Value)
        Assert.Equal({True, False, True, True, True, True, True}, {f.CheckBoxEx1.Checked, f.CheckBoxEx2.Checked, f.CheckBoxEx3.Checked, f.CheckBoxEx4.Checked, f.CheckBoxEx5.Checked, f.CheckBoxEx6.Checked, f.CheckBoxEx7.Checked})
        f.Close()
    End Sub

    <Fact>
    Public Sub Defaults_fill_8_to_17_Monday_to_Friday_and_are_written_only_when_applied()
        ' Start 6, end 23 and days Sunday and Saturday, in the layout above: &H2E is 23 doubled,
        ' &H0C is 6 doubled, and &H41 is 0100 0001, the first and seventh boxes.
        Registry.SetInt(HKEY_LOCAL_MACHINE, Calendario, "ActiveTimes", &H2E0C0041)
        Dim f As New fCalendar
        f.Show()
        Assert.Equal({6D, 23D}, {f.NumericUpDown1.Value, f.NumericUpDown2.Value})
        Assert.Equal({True, False, False, False, False, False, True}, {f.CheckBoxEx1.Checked, f.CheckBoxEx2.Checked, f.CheckBoxEx3.Checked, f.CheckBoxEx4.Checked, f.CheckBoxEx5.Checked, f.CheckBoxEx6.Checked, f.CheckBoxEx7.Checked})
        Clic(f.PictureBox6)
        Assert.Equal({8D, 17D}, {f.NumericUpDown1.Value, f.NumericUpDown2.Value})
        Assert.Equal({False, True, True, True, True, True, False}, {f.CheckBoxEx1.Checked, f.CheckBoxEx2.Checked, f.CheckBoxEx3.Checked, f.CheckBoxEx4.Checked, f.CheckBoxEx5.Checked, f.CheckBoxEx6.Checked, f.CheckBoxEx7.Checked})
        Assert.Equal("<- Apply Changes!", f.Label6.Text)
        ' The defaults change only the screen, so the stored number keeps its old value until
        ' PictureBox4 applies.
        Assert.Equal(&H2E0C0041, Registry.GetInt(HKEY_LOCAL_MACHINE, Calendario, "ActiveTimes"))
        Clic(f.PictureBox4)
        f.Close()
        ' 8 to 17, Monday to Friday: &H22 is 17 doubled, &H10 is 8 doubled, and &H3E is 0011 1110,
        ' boxes two to six.
        Assert.Equal(&H2210003E, Registry.GetInt(HKEY_LOCAL_MACHINE, Calendario, "ActiveTimes"))
    End Sub

    <Fact>
    Public Sub An_end_not_after_the_start_is_refused()
        Ajuste("UILanguage", "0x0C0A")
        Using d As New Dialogos
            Dim f As New fCalendar
            f.Show()
            Assert.Equal("Marque sus días laborables:", f.Label5.Text)
            ' A start of 17 is not before the end hour a fresh screen shows, so applying is
            ' refused.
            f.NumericUpDown1.Value = 17
            Clic(f.PictureBox4)
            f.Close()
            Assert.Equal({"La hora de comienzo debe ser menor que la hora de salida."}, d.Mensajes)
        End Using
        ' The refusal writes nothing, so the Calendar key is still absent.
        Assert.False(Registry.ExisteClave(HKEY_LOCAL_MACHINE, Calendario))
    End Sub
End Class
