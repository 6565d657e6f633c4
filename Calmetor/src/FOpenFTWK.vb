' Lets the user pick a file: the form loads a tree of every folder under the root, choosing a
' folder lists its files that match the mask, and choosing a file stores its name. The folder path
' goes into txtRuta and _filepath, and the file name into _filename. A later change of mask reads
' txtRuta again to refresh the list. The focus handlers keep the shared tengofoco flag current.
Option Explicit On 

Imports System.Windows.Forms
Imports System.IO
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic.FileIO


Public Class FOpenFTWK

    Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Adds one child node for each subfolder of sDir, then recurses into it. If an error occurs,
    ''' the rest of that folder's siblings are skipped, but the nodes already added stay.
    ''' </summary>
    Private Sub Search_For_Folders(ByVal sDir As String, ByRef nodoprincipal As TreeNode)
        Cursor.Current = Cursors.WaitCursor
        Dim d As String
        Dim treenodo As TreeNode    'creating treenode

        Try
            For Each d In GetDirectoriesSorted(sDir)
                ' The node text is the last path segment, so "\Windows\StartUp" shows as
                ' "StartUp". The full path goes in Tag.
                treenodo = New TreeNode(d.Substring(d.ToString.LastIndexOf("\") + 1))
                treenodo.Tag = d.ToString   'a treenodo object has a tag propert which i'm 
                nodoprincipal.Nodes.Add(treenodo)
                ' using to hold path information asociated with the treenodo for later use.
                Search_For_Folders(d.ToString(), treenodo)
            Next d
        Catch excpt As Exception

        End Try
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub frmPrincipal_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The root node gets no Tag, so selecting it later gives an empty path and no files are
        ' listed.
        Dim tnodo As New TreeNode("\")
        AjustaADPI(Me)
        If SiTrad Then
            Label1.Text = "Escoja un Archivo tipo:"
        End If
        HideStart()
        Cursor.Current = Cursors.WaitCursor
        ' The mask index defaults to 1 and becomes 0 when vTodo is set. Setting it here runs the
        ' mask-change handler before any folder has been chosen.
        Me.FMask.SelectedIndex = 1

        If vTodo Then
            Me.FMask.SelectedIndex = 0
        End If
        Search_For_Folders("\", tnodo)
        trvDirectorio.Nodes.Add(tnodo)

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub trvDirectorio_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trvDirectorio.AfterSelect
        Dim cadena As String
        cadena = CStr(e.Node.Tag)

        txtRuta.Text = cadena
        _filepath = cadena

        ' An empty Tag, as on the root, skips listing the files.
        If Len(cadena) Then Getfilenames(cadena)

    End Sub
    Private Function Getfilenames(ByVal dirname As String)
        Dim mifile As String  ' Create variable.
        ' A trailing "\" is added, so "\Windows" is searched as "\Windows\".
        Dim paths() As String = GetFilesSorted(dirname & "\", Trim(Me.FMask.Text))
        Cursor.Current = Cursors.WaitCursor

        ListBox1.Items.Clear()
        StatusBar1.Text = "File:"
        For Each mifile In paths
            ListBox1.Items.Add(mifile.Substring(mifile.LastIndexOf("\") + 1))
        Next
        Cursor.Current = Cursors.Default
    End Function

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged

        ' This guard ignores clearing or a selection with no text, so _filename keeps its last
        ' value.
        If Len(ListBox1.Text) Then
            StatusBar1.Text = "File: " & ListBox1.Text
            _filename = ListBox1.Text
        End If

    End Sub


    Private Sub FMask_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FMask.SelectedValueChanged
        Getfilenames(txtRuta.Text)
    End Sub

    Private Function GetDirectoriesSorted(ByVal sDir As String) As String()
        ' Mono joins the names with "/" ("\/Windows", "\Windows/StartUp"): back to device form.
        Dim directories() As String = Array.ConvertAll(Directory.GetDirectories(sDir), Function(d As String) d.Replace("\/", "\").Replace("/", "\"))
        Array.Sort(directories)
        Return directories
    End Function
    Private Function GetFilesSorted(ByVal sDir As String, ByVal sFiltro As String) As String()
        ' Likewise for files ("\Windows\/notepad.exe"), and the mask matched without case, as on the device.
        Dim directories() As String = Array.FindAll(Directory.GetFiles(sDir), Function(f As String) LCase(f) Like LCase(sFiltro).Replace("*.*", "*"))
        directories = Array.ConvertAll(directories, Function(f As String) f.Replace("\/", "\").Replace("/", "\"))
        Array.Sort(directories)
        Return directories
    End Function

    Private Sub frmPrincipal_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        MantienePortrait()
    End Sub

    Private Sub frmPrincipal_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.LostFocus
        tengofoco = False
    End Sub

    Private Sub frmPrincipal_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.GotFocus
        tengofoco = True
        MantienePortrait()
    End Sub

    ''' <summary>
    ''' The mouse is captured briefly only to read this window's handle, which is then passed to
    ''' SHFullScreen to hide the Start icon.
    ''' </summary>
    Public Function HideStart() As Object
        Me.Capture = True
        Dim hwnd As IntPtr = GetCapture()
        Me.Capture = False
        SHFullScreen(hwnd, SHFS_HIDESTARTICON)
    End Function


End Class
