' These are the event handlers of the fSystem form. They show two-language help, clear option
' check boxes when their value controls change, and apply several registry and file tweaks. SiTrad
' picks Spanish or English for the help boxes and for most of the messages. ButtonEx16 and
' ButtonEx17 work as a pair: ButtonEx16 uses movefiles to move the dlls named in filestomove from
' \Windows to a System folder on the chosen card, records that card in SPLocation and rewrites
' Loader\SystemPath, and ButtonEx17 reads SPLocation back, moves the files home and restores the
' saved path. movefiles shares qtymovida, movido and indmov with its caller, so ButtonEx16 resets
' the first two before its loop and reads them afterwards.
Option Strict Off
Option Explicit On

Partial Public Class fSystem
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' All of the text-only help handlers here follow this pattern: SiTrad selects the Spanish text
	''' with the caption "Ayuda" or the English text with "Help". Each box has only an OK button, so
	''' the default-button argument has no visible effect.
	''' </summary>
	Private Sub ButtonEx8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEx8.Click
		If SiTrad Then
			Dim MsgIng As String = "Esta opción disminuye la cantidad de segundos que la Pocket PC permanece encendida en ciertos eventos. El valor predeterminado es 180 segundos. Al disminuir este tiempo ahorrará batería."
			MessageBox.Show(MsgIng, "Ayuda", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        Else
			Dim MsgIng As String = "This option will decrease the quantity of seconds that your Pocket PC will be On during some events. The default value is 180 seconds. Decreasing this time you are saving some power."
			MessageBox.Show(MsgIng, "Help", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        End If
	End Sub
	Private Sub ButtonEx9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEx9.Click
		If SiTrad Then
			' Chr(13) is a carriage return, and it breaks the message onto a new line inside the
			' box.
			Dim MsgIng As String = "Para cambiar el tamaño, desmarque, seleccione el tamaño deseado y vuelva a marcar esta opción." & Chr(13) & "El tamaño predeterminado se optiene al desmarcar esta opción."
			MessageBox.Show(MsgIng, "Ayuda", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        Else
			Dim MsgIng As String = "To Change the font size, Uncheck the check box, select the desired font size and then check the check box again." & Chr(13) & "The default size font is obtained when you uncheck the check box."
			MessageBox.Show(MsgIng, "Help", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        End If
	End Sub
    Private Sub ButtonEx10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEx10.Click
		If SiTrad Then
			Dim MsgIng As String = "Esta opción sólo esta disponible para aquellas Pocket PC donde luego de aplicado el truco la calidad de sonido era buena."
			MessageBox.Show(MsgIng, "Ayuda", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        Else
			' The English text is built from several literals joined with & and line
			' continuations, and it has more sentences than the Spanish branch.
			Dim MsgIng As String = "This option is activated only for those devices where the sound quality after applying this trick was good enough." & _
                "You can use a BT headset in iPAQs but the service is hidden" & _
                " because it didn't pass HP quality control. This will enable the " & _
                "communication between a BT Headset and iPaq. Sound won't be clear though, " & _
                "and that's why HP did hide this until they release a fix."
			MessageBox.Show(MsgIng, "Help", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        End If
	End Sub
	Private Sub ButtonEx11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEx11.Click
		If SiTrad Then
			Dim MsgIng As String = "Esta opción no es necesaria en Windows Mobile 2003 y 2003SE."
			MessageBox.Show(MsgIng, "Ayuda", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        Else
			Dim MsgIng As String = "This option is not longer needed in Windows Mobile 2003 and 2003SE."
			MessageBox.Show(MsgIng, "Help", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        End If
	End Sub
	Private Sub ButtonEx12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEx12.Click
		If SiTrad Then
			Dim MsgIng As String = "Con esta opción se aumenta de 15 a 60~180 la cantidad de segundos que la PPC estará en Resuming mode, es en este modo donde la PPC ejecuta los procedimientos de alarmas. Se piensa que con 15 segundos la PPC no tiene suficiente tiempo para ejecutar las alarmas. Aumente el número hasta encontrar el adecuado para su Pocket PC."
			MessageBox.Show(MsgIng, "Ayuda", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        Else
			Dim MsgIng As String = "This option increases the Resuming Mode Wake Up Time from 15 to 60~180 seconds. " & Chr(13) & "The Resuming state is the state between suspended an fully on. Resuming state runs at very low power with the screen off. In this state the system run the alarms. Many people including me, think that one of the reason why the alarms are not working properly is because 15 seconds is not enough time."
			MessageBox.Show(MsgIng, "Help", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        End If
	End Sub
	Private Sub ButtonEx13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEx13.Click
		If SiTrad Then
			' The Spanish branch shows its text in two boxes, and the second appears only after
			' the first is closed. The English branch puts everything in one box and separates the
			' paragraphs with blank lines made from two Chr(13) each.
			Dim MsgIng As String = "Con esta opción cuando la Pocket PC entra en Resuming Mode lo hace completamente encendida o a máxima capacidad. Sólo use esta opción si la de Reparar Alarmas no es suficiente. "
			MessageBox.Show(MsgIng, "Ayuda", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
			MsgIng = "Puede suceder que otros programas tomen el control de la PPC al encenderse durante una alarma y no vuelva a apagarse agotándose la batería. Es importante que cierre todos los programas antes de apagar su PPC."
			MessageBox.Show(MsgIng, "Ayuda", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        Else
			Dim MsgIng As String = "This will cause the Pocket PC to move to full power state when it is powered on." & Chr(13) & Chr(13) & "This can be useful for Alarms which do not wake up the Pocket PC properly." & Chr(13) & Chr(13) & "Warning: This could drain your battery since some applications, once active, can cause the Pocket PC to not go back to sleep once it is fully woken up."
			MessageBox.Show(MsgIng, "Help", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        End If
	End Sub
	Private Sub ButtonEx3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEx3.Click
		If SiTrad Then
			Dim MsgIng As String = "Disminuye la calidad de descompresión del WMP cuando este está funcionando en segundo plano." & Chr(13) & "-La ejecución con baja calidad utiliza menos el procesador así los programas en primer plano funcionarán mejor." & Chr(13) & "-La ejecución con alta calidad puede ralentizar a los programas en primer plano, pero podrás leer un eBook mientras oyes música."
			MessageBox.Show(MsgIng, "Ayuda", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        Else
			Dim MsgIng As String = "You can select the decompression quality used by Windows Media Player when it's running in the background." & Chr(13) & "-Playing at low quality, this use less CPU so the foreground application can run faster." & Chr(13) & "-Playing at full quality, this may slow down the foreground application, but allow you to really enjoy the music while working or reading an eBook"
			MessageBox.Show(MsgIng, "Help", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        End If
	End Sub
	Private Sub ButtonEx4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEx4.Click
		If SiTrad Then
			Dim MsgIng As String = "Esta opción añade una carpeta de Red al explorador de archivos. Aviso: Si presenta problemas al tratar de activar la opción de Mover los adjuntos de la Bandeja de Entrada hacia Tarjetas, desactive esta opción y trate de nuevo."
			MessageBox.Show(MsgIng, "Ayuda", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        Else
			Dim MsgIng As String = "This trick adds a Network Folder to your File Browser. Warning: If you are having problems trying to save the inbox attachments to Storage you should disable this option and only enable it when you have finished to move the attachments."
			MessageBox.Show(MsgIng, "Help", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        End If
	End Sub
	Private Sub ButtonEx6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEx6.Click
		If SiTrad Then
			Dim MsgIng As String = "Activa un aviso para indicarle que está usando una tarjeta y que su batería puede durar menos."
			MessageBox.Show(MsgIng, "Ayuda", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        Else
			Dim MsgIng As String = "You can enable a battery warning that will be displayed when you insert a card while on battery power."
			MessageBox.Show(MsgIng, "Help", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        End If
	End Sub
	Private Sub ButtonEx14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEx14.Click
		If SiTrad Then
			Dim MsgIng As String = "Sólo para Windows Mobile 2003 SE. Aviso: La calidad de las letras en Cleartype en modo apaisado no es buena, motivo por lo que ha sido deshabilitado por Microsoft."
			MessageBox.Show(MsgIng, "Ayuda", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        Else
			Dim MsgIng As String = "This Option only works in Windows Mobile 2003 SE. Warning: The ClearType quality is not good in Landscape being this the reason why it's disabled."
			MessageBox.Show(MsgIng, "Help", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        End If
	End Sub
	''' <summary>
	''' Computes a right-edge position from the form width. Forms wider than 250 get Width - 30, so
	''' width 320 gives 290. Narrower forms use the fixed 216, so width 240 gives 216 and not 210.
	''' </summary>
	Private Sub MoveButtons()
		Dim BordeDerecho As Integer
		If Me.Width > 250 Then
			BordeDerecho = Me.Width - 30
        Else
			BordeDerecho = 216
		End If
	End Sub
	
	Private Sub ButtonEx15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
	Private Sub ButtonEx5_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEx5.Click
		If SiTrad Then
			Dim MsgIng As String = "Añade un evento de Nivel de Baterías bajo en  Configuraciones / Sonido y Notificaciones."
			MessageBox.Show(MsgIng, "Ayuda", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        Else
			Dim MsgIng As String = "This will add a Low Battery Warning event in your Settings\Sounds & Notifications."
			MessageBox.Show(MsgIng, "Help", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        End If
	End Sub
	Private Sub ButtonEx15_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEx15.Click
		If SiTrad Then
			Dim MsgIng As String = "Esta opción está diseñada sólo para Toshibas e310, iPaqs h5400 e iPaqs h5500. La opción requiere un Soft Reset y alinear la pantalla, al finalizar la alineación debe entrar a CalmeTor, a esta misma pantalla para finalizar el proceso."
			MessageBox.Show(MsgIng, "Ayuda", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        Else
			Dim MsgIng As String = "This option only works in Toshibas e310, iPaqs h5400 and iPaqs h5500 running on Pocket PC 2002 or Windows Mobile 2003. This process requires a Soft Reset, after the Soft Reset you have to align the screen, to start the process, press the Navigation Button (also know as Joystick). To end the process, please run CalmeTor again and return to this Screen."
			MessageBox.Show(MsgIng, "Help", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        End If
	End Sub

    ''' <summary>
    ''' Any new selection clears CheckBoxEx3, so that box never stays checked across a change of
    ''' this combo's value. The NumericUpDown handlers below do the same for their own boxes.
    ''' </summary>
    Private Sub ComboBox1_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedValueChanged
        If CheckBoxEx3.Checked Then
            CheckBoxEx3.Checked = False
        End If

    End Sub

    ''' <summary>
    ''' Changing this value unchecks CheckBoxEx12, so the option has to be checked again after the
    ''' number is edited.
    ''' </summary>
    Private Sub NumericUpDown1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumericUpDown1.ValueChanged
        If CheckBoxEx12.Checked Then
            CheckBoxEx12.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Same rule as NumericUpDown1: a new value clears CheckBoxEx13.
    ''' </summary>
    Private Sub NumericUpDown2_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumericUpDown2.ValueChanged
        If CheckBoxEx13.Checked Then
            CheckBoxEx13.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Same rule again: a new value clears CheckBoxEx20.
    ''' </summary>
    Private Sub NumericUpDown3_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumericUpDown3.ValueChanged
        If CheckBoxEx20.Checked Then
            CheckBoxEx20.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' Moves one file from Origen to Destino. It first clears an existing destination when that
    ''' destination is outside \Windows, then moves the file only if the source is not read-only. A
    ''' successful move out of \Windows adds the file size to qtymovida and sets movido and indmov.
    ''' Errors never reach the caller: a failed delete is ignored and a failed move ends the method.
    ''' </summary>
    Public Sub movefiles(ByVal Origen As String, ByVal Destino As String)
        ' FO is taken from the source before anything moves, so the attribute test below reads the
        ' source file.
        Dim FO As New IO.FileInfo(Origen)
        ' An existing destination is deleted only when both files exist and the destination path
        ' has no "Windows" in it. Moving back into \Windows therefore never deletes a file already
        ' there. In that case File.Move throws because the target exists, and the file stays where
        ' it was.
        If IO.File.Exists(Destino) And InStr(Destino, "Windows") = 0 Then
            If IO.File.Exists(Origen) Then
                Try
                    ' Delete errors are ignored here. If the old destination survives, the Move
                    ' below fails and the method exits.
                    DeleteFile(Destino)
                Catch exp As Exception

                End Try
            End If
        End If

        ' Bit 1 is the read-only file attribute, so read-only sources are never moved or counted.
        If (FO.Attributes And 1) <> 1 Then
            If IO.File.Exists(Origen) Then
                Try
                    IO.File.Move(Origen, Destino)
                Catch exp As Exception
                    ' A failed move returns at once, so qtymovida, movido and indmov are not
                    ' changed for that file.
                    Exit Sub
                End Try
            End If
            ' Only a source that is now gone and whose path contains "Windows" is counted, so the
            ' tally covers moves out of \Windows and not the return trip. The InStr here uses the
            ' default binary compare, so it is case-sensitive.
            If IO.File.Exists(Origen) = False And InStr(Origen, "Windows") <> 0 Then
                Dim fd As New IO.FileInfo(Destino)

                ' qtymovida sums destination lengths across calls. For example, files of 10,000
                ' and 25,000 bytes moved in one run give 35,000.
                qtymovida = qtymovida + fd.Length
                movido = True
                ' indmov is set along with movido. Nothing in this file reads it.
                indmov = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Scan/Move: the dlls of filestomove found in \Windows go to a folder System on the card
    ''' chosen in ComboBox2, and that folder joins the saved system path (SysPath) in
    ''' Loader\SystemPath, which applies after a soft reset.
    ''' </summary>
    Private Sub ButtonEx16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEx16.Click
        Dim RegKey As OpenNETCF.Win32.RegistryKey
        Dim Carpeta As String
        Dim SysPath() As String
        Dim i As Integer
        ' "Windows" is where the dlls already are, so there is nothing to move.
        If ComboBox2.Text = "Windows" Then Exit Sub

        ' The wait cursor stays up through the moves and the registry writes and is reset to
        ' Default before the result message.
        Cursor.Current = Cursors.WaitCursor
        ' For example, a ComboBox2 value of "Storage Card" gives "\Storage Card\System".
        Carpeta = "\" & ComboBox2.Text & "\System"
        ' CreateDirectory does nothing when the folder already exists, so repeated runs can reuse
        ' it.
        IO.Directory.CreateDirectory(Carpeta)
        ' Both counters are reset here because movefiles only adds to them. Without the reset, the
        ' report would include totals from earlier runs.
        qtymovida = 0
        movido = False
        For i = 0 To filestomove.Length - 1
            ' Each name in filestomove is tried in turn. Names not found in \Windows are skipped
            ' inside movefiles without error.
            movefiles("\Windows\" & filestomove(i), Carpeta & "\" & filestomove(i))
        Next

        ' CreateSubKey opens the app's CurrentUser key, or creates it if it is missing.
        RegKey = OpenNETCF.Win32.Registry.CurrentUser.CreateSubKey("Software\PC Counselor CalmeTor .NET")
        ' The new path is always built from the saved SysPath, not from the current Loader value.
        ' Running this twice therefore still leaves the saved entries plus a single card folder.
        SysPath = RegKey.GetValue("SysPath")
        ' SPLocation records the card even when no file moved, and ButtonEx17 later rebuilds the
        ' folder name from it.
        RegKey.SetValue("SPLocation", ComboBox2.Text)
        ' ReDim Preserve grows the array by one and keeps the existing entries.
        ReDim Preserve SysPath(SysPath.Length)
        ' For example, a saved SysPath of two entries becomes three, and index 2 gets "\Storage
        ' Card\System\". The trailing backslash is added here and is not part of Carpeta.
        SysPath(SysPath.Length - 1) = Carpeta & "\"
        RegKey = OpenNETCF.Win32.Registry.LocalMachine.CreateSubKey("Loader")
        ' The string array is written as Loader\SystemPath under LocalMachine. The messages below
        ' say it takes effect after a soft reset.
        RegKey.SetValue("SystemPath", SysPath)
        RegKey.Close()
        Cursor.Current = Cursors.Default

        ' movido is set only by files actually moved out of \Windows in this run, so it decides
        ' between the bytes-moved report and the none-found message.
        If movido Then
            If SiTrad Then
                MsgBox("Se han movido " & qtymovida & " bytes hacia " & Carpeta & ". Los cambios se aplicarán después de un Soft Reset.")
            Else
                MsgBox(qtymovida & " bytes have been moved to " & Carpeta & ". The changes will take effect after a Soft Reset.")
            End If
        Else
            If SiTrad Then
                MsgBox("No se encontraron DLLs para mover en Windows.")
            Else
                MsgBox("No dlls to move were found in Windows.")
            End If
        End If
        ' RegChd is set after the registry writes, as in the other handlers here that change
        ' settings.
        RegChd = True
    End Sub

    ''' <summary>
    ''' Undo: the dlls go back from the System folder of the card in SPLocation to \Windows, and
    ''' Loader\SystemPath gets the saved SysPath again.
    ''' </summary>
    Private Sub ButtonEx17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEx17.Click
        Dim RegKey As OpenNETCF.Win32.RegistryKey
        Dim Carpeta As String
        Dim SysPath() As String
        Dim i As Integer

        Cursor.Current = Cursors.WaitCursor
        RegKey = OpenNETCF.Win32.Registry.CurrentUser.CreateSubKey("Software\PC Counselor CalmeTor .NET")
        ' Trim removes stray spaces from the stored card name. For example, " Storage Card " gives
        ' "\Storage Card\System". If SPLocation already reads "Windows", the loop looks in
        ' \Windows\System.
        Carpeta = "\" & Trim(RegKey.GetValue("SPLocation")) & "\System"
        For i = 0 To filestomove.Length - 1
            ' Source and destination are swapped compared with ButtonEx16. The card path normally
            ' has no "Windows" in it, so these moves add nothing to qtymovida or movido.
            movefiles(Carpeta & "\" & filestomove(i), "\Windows\" & filestomove(i))
        Next

        ' The saved SysPath is written back unchanged, which drops the card folder that ButtonEx16
        ' appended.
        SysPath = RegKey.GetValue("SysPath")
        ' Resetting SPLocation to "Windows" matches the value that makes ButtonEx16 exit early.
        RegKey.SetValue("SPLocation", "Windows")
        RegKey = OpenNETCF.Win32.Registry.LocalMachine.CreateSubKey("Loader")
        RegKey.SetValue("SystemPath", SysPath)
        RegKey.Close()
        ' ComboBox2 is set to "Windows" to match the stored location.
        ComboBox2.Text = "Windows"
        Cursor.Current = Cursors.Default

        ' The success message is shown whatever the file moves did, because movefiles reports no
        ' errors.
        If SiTrad Then
            MsgBox("Las DLLs han regresado a Windows. Los cambios se aplicarán después de un Soft Reset.")
        Else
            MsgBox("The dlls are back in Windows. The changes will take effect after a Soft Reset.")
        End If
        RegChd = True
    End Sub

    Private Sub ButtonEx18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEx18.Click
        If SiTrad Then
            Dim MsgIng As String = "Este truco añadirá otra carpeta al camino de búsqueda del Sistema llamado System, esta carpeta estará localizada en el dispositivo de Memoria escogido.El camino de búsqueda es la ruta utilizada por el Sistema para buscar las DLLs (bibliotecas) compartidas."
            MessageBox.Show(MsgIng, "Ayuda", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
            MsgIng = "CalmeTor moverá desde Windows hacia la carpeta System un grupo de DLLs que se ha comprobado que trabajan con este truco pero Usted puede tratar de mover otras desde Windows para esta carpeta. Recuerde comprobar que el programa que las usa continue trabajando."
            MessageBox.Show(MsgIng, "Ayuda", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        Else
            Dim MsgIng As String = "This trick will add a new folder to the System Path called System and located in the selected storage device.The System Path is the path used by the Operating System to look for shared dlls (libraries)."
            MessageBox.Show(MsgIng, "Help", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
            MsgIng = "CalmeTor will move from Windows to the System folder a few dlls that have been tested with this trick but you can try to move other dlls from Windows. Just be sure that the program that use them still working after you have moved them."
            MessageBox.Show(MsgIng, "Help", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        End If
    End Sub

    Private Sub fSystem_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Every resize calls MantienePortrait. GotFocus below calls it as well.
        MantienePortrait()
    End Sub
    Private Sub fSystem_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LostFocus
        ' tengofoco follows whether the form has focus: it is cleared here and set in GotFocus.
        tengofoco = False
    End Sub
    Private Sub fSystem_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        tengofoco = True
        MantienePortrait()
    End Sub
    Private Sub ButtonEx19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub ButtonEx2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEx2.Click
        If SiTrad Then
            Dim MsgIng As String
            MsgIng = "Este truco deshabilita la funcionalidad de asignar segundas tareas a botones de la LOOX 720 que son ejecutadas cuando estos se mantienen pulsados por varios segundos."
            MessageBox.Show(MsgIng, "Ayuda", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
            MsgIng = "Esta funcionalidad causa una demora significante a la hora de registrar las acciones de los botones lo que hace imposible usar la LOOX 720 para jugar algunos juegos. La única solución es deshabilitar la doble funcionalidad de los botones."
            MessageBox.Show(MsgIng, "Ayuda", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        Else
            Dim MsgIng As String
            MsgIng = "This trick will to turn off the 'hold'-function of the hardware buttons which allows you to assign a second function/shortcut to a button of Loox 720s."
            MessageBox.Show(MsgIng, "Help", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
            MsgIng = "This function causes a significant lag in button hit registration not allowing LOOX 720 owners to play games. The only solution is to turn off the 'hold'-function of the hardware buttons."
            MessageBox.Show(MsgIng, "Help", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        End If
    End Sub
    ''' <summary>
    ''' Checks whether the six shell key entries 40C7 to 40CC need to be backed up, and copies them
    ''' if so. The backup runs when the app's CurrentUser copy of 40C7 is missing, or when any
    ''' machine entry's Default string is longer than 3 characters. A backup therefore overwrites
    ''' any earlier copy every time a long value is present, not just the first time.
    ''' </summary>
    Private Function CheckAndBackup()
        Dim BackUpEliminado As Boolean = False
        If Registry.ExisteClave(Registry.RootKey.CurrentUser, "Software\SolvoLia Calmetor .NET\40C7") = False Then
            BackUpEliminado = True
        End If
        ' For example, a Default of "abcd" (4 characters) triggers the backup, while "" or "abc"
        ' does not. Each key is tested separately, and any single match is enough.
        If Len(Registry.GetString(Registry.RootKey.LocalMachine, "SOFTWARE\Microsoft\Shell\Keys\40C7", "Default")) > 3 Then
            BackUpEliminado = True
        End If
        If Len(Registry.GetString(Registry.RootKey.LocalMachine, "SOFTWARE\Microsoft\Shell\Keys\40C8", "Default")) > 3 Then
            BackUpEliminado = True
        End If
        If Len(Registry.GetString(Registry.RootKey.LocalMachine, "SOFTWARE\Microsoft\Shell\Keys\40C9", "Default")) > 3 Then
            BackUpEliminado = True
        End If
        If Len(Registry.GetString(Registry.RootKey.LocalMachine, "SOFTWARE\Microsoft\Shell\Keys\40CA", "Default")) > 3 Then
            BackUpEliminado = True
        End If
        If Len(Registry.GetString(Registry.RootKey.LocalMachine, "SOFTWARE\Microsoft\Shell\Keys\40CB", "Default")) > 3 Then
            BackUpEliminado = True
        End If
        If Len(Registry.GetString(Registry.RootKey.LocalMachine, "SOFTWARE\Microsoft\Shell\Keys\40CC", "Default")) > 3 Then
            BackUpEliminado = True
        End If
        If BackUpEliminado Then
            ' For each of the six keys, the Default string and the Flags integer are copied from
            ' LocalMachine into a subkey of the same name under the app's CurrentUser key.
            Dim dato As String = Registry.GetString(Registry.RootKey.LocalMachine, "SOFTWARE\Microsoft\Shell\Keys\40C7", "Default")
            Registry.SetString(Registry.RootKey.CurrentUser, "Software\SolvoLia Calmetor .NET\40C7", "Default", dato)
            Dim dato2 As Integer = Registry.GetInt(Registry.RootKey.LocalMachine, "SOFTWARE\Microsoft\Shell\Keys\40C7", "Flags")
            Registry.SetInt(Registry.RootKey.CurrentUser, "Software\SolvoLia Calmetor .NET\40C7", "Flags", dato2)
            dato = Registry.GetString(Registry.RootKey.LocalMachine, "SOFTWARE\Microsoft\Shell\Keys\40C8", "Default")
            Registry.SetString(Registry.RootKey.CurrentUser, "Software\SolvoLia Calmetor .NET\40C8", "Default", dato)
            dato2 = Registry.GetInt(Registry.RootKey.LocalMachine, "SOFTWARE\Microsoft\Shell\Keys\40C8", "Flags")
            Registry.SetInt(Registry.RootKey.CurrentUser, "Software\SolvoLia Calmetor .NET\40C8", "Flags", dato2)
            dato = Registry.GetString(Registry.RootKey.LocalMachine, "SOFTWARE\Microsoft\Shell\Keys\40C9", "Default")
            Registry.SetString(Registry.RootKey.CurrentUser, "Software\SolvoLia Calmetor .NET\40C9", "Default", dato)
            dato2 = Registry.GetInt(Registry.RootKey.LocalMachine, "SOFTWARE\Microsoft\Shell\Keys\40C9", "Flags")
            Registry.SetInt(Registry.RootKey.CurrentUser, "Software\SolvoLia Calmetor .NET\40C9", "Flags", dato2)
            dato = Registry.GetString(Registry.RootKey.LocalMachine, "SOFTWARE\Microsoft\Shell\Keys\40CA", "Default")
            Registry.SetString(Registry.RootKey.CurrentUser, "Software\SolvoLia Calmetor .NET\40CA", "Default", dato)
            dato2 = Registry.GetInt(Registry.RootKey.LocalMachine, "SOFTWARE\Microsoft\Shell\Keys\40CA", "Flags")
            Registry.SetInt(Registry.RootKey.CurrentUser, "Software\SolvoLia Calmetor .NET\40CA", "Flags", dato2)
            dato = Registry.GetString(Registry.RootKey.LocalMachine, "SOFTWARE\Microsoft\Shell\Keys\40CB", "Default")
            Registry.SetString(Registry.RootKey.CurrentUser, "Software\SolvoLia Calmetor .NET\40CB", "Default", dato)
            dato2 = Registry.GetInt(Registry.RootKey.LocalMachine, "SOFTWARE\Microsoft\Shell\Keys\40CB", "Flags")
            Registry.SetInt(Registry.RootKey.CurrentUser, "Software\SolvoLia Calmetor .NET\40CB", "Flags", dato2)
            dato = Registry.GetString(Registry.RootKey.LocalMachine, "SOFTWARE\Microsoft\Shell\Keys\40CC", "Default")
            Registry.SetString(Registry.RootKey.CurrentUser, "Software\SolvoLia Calmetor .NET\40CC", "Default", dato)
            dato2 = Registry.GetInt(Registry.RootKey.LocalMachine, "SOFTWARE\Microsoft\Shell\Keys\40CC", "Flags")
            Registry.SetInt(Registry.RootKey.CurrentUser, "Software\SolvoLia Calmetor .NET\40CC", "Flags", dato2)
        End If
    End Function

    Private Sub PictureBox5_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox5.MouseDown
        ' On press, PictureBox5 is hidden and PictureBox6 is shown in its place. MouseUp swaps
        ' them back.
        PictureBox5.Visible = False
        PictureBox6.Visible = True
    End Sub

    ''' <summary>
    ''' Opens the FOpenFTWK folder picker. If a folder comes back, it shows the path and asks for
    ''' confirmation before writing it as the BitMapDir value under another application's
    ''' CurrentUser key.
    ''' </summary>
    Private Sub PictureBox5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox5.Click
        Cursor.Current = Cursors.WaitCursor
        Dim title As String
        Dim f As New FOpenFTWK
        title = "CalmeTor .NET"
        ' The form's caption is blank while the dialog is open and is restored to the title once
        ' the dialog closes.
        Me.Text = ""
        f.Text = title
        f.Label1.Text = "Select a Folder"
        f.FMask.Text = "*.*"
        ' vTodo is set to True just before the dialog opens.
        vTodo = True
        f.ShowDialog()
        f.Close()
        Me.Text = title

        ' A non-empty _filepath after the dialog is taken as the chosen folder. An empty one ends
        ' the handler with no change.
        If Len(_filepath) <> 0 Then
            ' Label8 shows the chosen path before the question is asked, so it shows that path
            ' even if the user then answers No.
            Label8.Text = _filepath
            Dim Resp As DialogResult
            If SiTrad Then
                ' Button2, which is No, is the default, so the registry is written only on an
                ' explicit Yes.
                Resp = MessageBox.Show("Quiere cambiar la localización de la imágenes de DockWare a " & _filepath & "?", "¡Deténgase!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            Else
                Resp = MessageBox.Show("Do you want to change DockWare Picture Folder to " & _filepath, "Stop!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            End If

            If Resp = System.Windows.Forms.DialogResult.Yes Then
                Registry.SetString(Registry.RootKey.CurrentUser, "Software\Ilium Software\Dockware", "BitMapDir", _filepath)
            End If
        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub PictureBox5_MouseUp1(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox5.MouseUp
        ' Restores PictureBox5 and hides PictureBox6, undoing the pressed look set on MouseDown.
        PictureBox5.Visible = True
        PictureBox6.Visible = False
    End Sub

    Private Sub CheckBoxEx17_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx17.CheckStateChanged

    End Sub

    ''' <summary>
    ''' Asks for confirmation, makes sure the welcome.lnk shortcut is in the startup folder, and
    ''' then writes the display driver's Rotate value for the matching OEM string. After that it
    ''' shows a message and calls ResetPocketPC. The checked state at that point is the requested
    ''' setting.
    ''' </summary>
    Private Sub CheckBoxEx17_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx17.Click
        Dim resp As DialogResult
        ' This warning is English-only, and No is the default button.
        resp = MessageBox.Show("If you have any document, programs open or password protection at Start up, click NO NOW and close/deactive them.", "Warning!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        If resp = System.Windows.Forms.DialogResult.No Then
            ' On No, Checked is inverted and nothing else runs: no link is extracted, the registry
            ' is not touched and there is no reset.
            If CheckBoxEx17.Checked Then
                CheckBoxEx17.Checked = False
            Else
                CheckBoxEx17.Checked = True
            End If
            Exit Sub
        End If
        ' welcome.lnk is extracted from twkres.twk only when it is not already in the startup
        ' folder.
        If IO.File.Exists(StartUpPath() & "\welcome.lnk") = False Then
            Try
                Cursor.Current = Cursors.WaitCursor
                Unzip(AppPath() & "\twkres.twk", StartUpPath(), "welcome.lnk")
                Cursor.Current = Cursors.Default
            Catch ex As Exception
                ' If extraction fails, the handler exits before any registry write or reset.
                Exit Sub
            End Try
        End If
        Dim rkEntry As OpenNETCF.Win32.RegistryKey
        ' CompareMethod.Text makes the OEM match case-insensitive, so "E31" also matches.
        If InStr(1, strOEM, "e31", CompareMethod.Text) <> 0 Then
            rkEntry = OpenNETCF.Win32.Registry.LocalMachine.OpenSubKey("Drivers\Display\mq120", True)
            If CheckBoxEx17.Checked Then
                ' Checked writes Rotate 1 under mq120, and unchecked writes 0.
                rkEntry.SetValue("Rotate", 1)
            Else
                rkEntry.SetValue("Rotate", 0)
            End If
        End If
        ' Either "h50" or "h55" in strOEM selects the MQ1100 key. This test is separate from the
        ' "e31" test, so a string containing both would update both keys.
        If InStr(1, strOEM, "h50", CompareMethod.Text) <> 0 Or InStr(1, strOEM, "h55", CompareMethod.Text) <> 0 Then
            rkEntry = OpenNETCF.Win32.Registry.LocalMachine.OpenSubKey("Drivers\Display\MQ1100", True)
            If CheckBoxEx17.Checked Then
                ' Checked writes Rotate 3 for this driver, and unchecked writes 0, the same as the
                ' other key.
                rkEntry.SetValue("Rotate", 3)
            Else
                rkEntry.SetValue("Rotate", 0)
            End If
        End If
        rkEntry.Close()
        ' The instructions are shown before the reset so the user reads them first. ResetPocketPC
        ' runs after the box is closed.
        If SiTrad Then
            MsgBox("Al terminar el Soft Reset aparecerá la pantalla para alinear la pantalla. Pulse el botón del centro o botón de navegaciónPara poder acceder así al botón de alinear. Para finalizar el proceso, regrese a esta misma pantalla de CalmeTor")
        Else
            MsgBox("After the Soft Reset you will see the screen to Align the Screen, to Start the process, press the Navigation Button - The Big button in the middle also known as JoyStick. To finalize the process, run again CalmeTor and come back to this screen.")
        End If
        ResetPocketPC()
    End Sub

    Private Sub CheckBoxEx1_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx1.CheckStateChanged

    End Sub

    Private Sub CheckBoxEx1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx1.Click
        ' The It value under SYSTEM\GDI\SYSFNT follows the box: 1 when checked, 0 when not. RegChd
        ' is then set.
        If CheckBoxEx1.Checked Then
            Registry.SetInt(Registry.RootKey.LocalMachine, "SYSTEM\GDI\SYSFNT", "It", 1)
        Else
            Registry.SetInt(Registry.RootKey.LocalMachine, "SYSTEM\GDI\SYSFNT", "It", 0)
        End If
        RegChd = True
    End Sub

    Private Sub CheckBoxEx2_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEx2.CheckStateChanged

    End Sub
End Class
