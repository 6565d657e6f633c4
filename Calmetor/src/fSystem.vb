' Declares the fields of a Windows Forms dialog: its controls and a small set of private
' per-instance state. The controls are a tab control with four pages, a toolbar with three buttons
' and an image list, picture boxes, a panel, labels, a track bar, a text box, three numeric
' up-downs, two combo boxes, a mix of OpenNETCF ButtonEx and standard buttons, and a bank of check
' boxes. Every control field is declared WithEvents, so a handler bound through a Handles clause
' stays attached to whatever instance is currently assigned to that field. The four private fields
' after the region hold a font collection, two Boolean flags and a Long count.
Imports OpenNETCF.Windows.Forms

Imports System.Runtime.InteropServices.Marshal
Imports OpenNETCF.Win32
Imports OpenNETCF.IO
Imports OpenNETCF
Imports Microsoft.Win32
Imports OpenNETCF.Drawing
Imports System.ComponentModel
Imports OpenNETCF.Runtime.InteropServices

Partial Public Class fSystem
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Because these are WithEvents fields, assigning a new instance to one moves any Handles-bound
    ''' handlers to the new control and detaches them from the old one.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar

    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TrackBar1 As System.Windows.Forms.TrackBar
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents ButtonEx1 As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents ButtonEx3 As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents ButtonEx4 As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents ButtonEx7 As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents ButtonEx8 As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents ButtonEx9 As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents ButtonEx10 As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents ButtonEx11 As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents ButtonEx12 As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents ButtonEx13 As OpenNETCF.Windows.Forms.ButtonEx
    ''' <summary>
    ''' The toolbar button fields sit among the ButtonEx fields, but each is a ToolBarButton.
    ''' </summary>
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ButtonEx14 As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents ButtonEx5 As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents ButtonEx15 As OpenNETCF.Windows.Forms.ButtonEx

    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ButtonEx2 As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents ButtonEx6 As OpenNETCF.Windows.Forms.ButtonEx
    ''' <summary>
    ''' Despite the ButtonEx prefix, these two fields are typed as the standard
    ''' System.Windows.Forms.Button, so only members of the standard Button are available through
    ''' them.
    ''' </summary>
    Friend WithEvents ButtonEx16 As System.Windows.Forms.Button
    Friend WithEvents ButtonEx17 As System.Windows.Forms.Button
    Friend WithEvents ButtonEx18 As OpenNETCF.Windows.Forms.ButtonEx
    ''' <summary>
    ''' Whatever the CheckBoxEx names suggest, every field in this block is a standard
    ''' System.Windows.Forms.CheckBox. Handlers for them therefore work against the plain CheckBox
    ''' members.
    ''' </summary>
    Friend WithEvents CheckBoxEx1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEx2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEx3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEx4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEx5 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEx6 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEx7 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEx8 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEx9 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEx10 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEx11 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEx12 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEx13 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEx14 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEx15 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEx16 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEx17 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEx19 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEx20 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEx21 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEx22 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEx23 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEx24 As System.Windows.Forms.CheckBox

#End Region

    ''' <summary>
    ''' Its type comes from the program's own Calmetor.Font.Drawing namespace, not from the
    ''' framework. As a reference field it is Nothing until code assigns it, so any use must allow
    ''' for that.
    ''' </summary>
    Private fonts As Calmetor.Font.Drawing.FontCollection
    ''' <summary>
    ''' With no initialiser, this Boolean starts as False when the form is constructed.
    ''' </summary>
    Private movido As Boolean
    ''' <summary>
    ''' This Long is a 64-bit signed integer that starts at zero when the form is constructed.
    ''' </summary>
    Private qtymovida As Long
    ''' <summary>
    ''' With no initialiser, this Boolean starts as False.
    ''' </summary>
    Private indmov As Boolean
End Class
