' Partial Windows Forms class for the fSystem form, holding its constructor, Dispose override and
' a fixed table of DLL file names.
Imports System.Data.SqlClient
Imports System.Drawing.Imaging
Imports OpenNETCF
Imports System.Resources
Imports OpenNETCF.Win32.Theming
Imports Microsoft.Win32
Imports OpenNETCF.Windows.Forms
Imports OpenNETCF.Drawing
Partial Public Class fSystem
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Bare DLL file names with no directory part, built fresh for each form instance.
    ''' </summary>
    Dim filestomove() As String = New String() {"RFileShell03.dll", "PRISMNDS.dll", "PRISMUSB.dll", "SpriteBackup.dll", "FusionAlarmNote.dll", "FusionAppointment.dll", "FusionContact.dll", "TomTomCodeInfo.dll", "TomTomMemInfo.dll", "ttbtdev.dll", "ASpriteCE.dll", "PITools.dll", "PIResources.dll", "PINewTask.dll", "PINewContact.dll", "PINewAppt.dll", "PINewAlarmNote.dll", "mfcce400.dll", "RFileShell.dll", "wgcore.dll", "strings.dll", "astro.dll", "agsnet.dll", "js_ce.dll", "wgrs.dll", "agprtcl.dll", "agnet.dll", "agconnct.dll", "agcmn.dll", "agclcmn.dll", "agcehdlr.dll"}

    ''' <summary>
    ''' Builds the base form first, then the designer-generated controls.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Only forwards to the base form's cleanup; nothing extra is released here.
        MyBase.Dispose(disposing)
    End Sub

End Class
