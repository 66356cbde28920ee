' Stand-in for the drive, folder and file list boxes of the VB6 compatibility library
' (Microsoft.VisualBasic.Compatibility.VB6), which is not on this machine: plain list
' controls with the members frmAddFile uses.
Namespace Global.Microsoft.VisualBasic.Compatibility.VB6

    ''' <summary>The drives of this machine; Drive is the chosen one.</summary>
    Public Class DriveListBox
        Inherits ComboBox

        Public Sub New()
            DropDownStyle = ComboBoxStyle.DropDownList
            Items.AddRange(Directory.GetLogicalDrives())
        End Sub

        Public Property Drive() As String
            Get
                Return CStr(SelectedItem)
            End Get
            Set(ByVal value As String)
                SelectedItem = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' The folder Path with its parent and subfolders; selecting one makes it the Path that
    ''' the owner reads, and a double click opens it.
    ''' </summary>
    Public Class DirListBox
        Inherits ListBox

        Private m_strPath As String
        Private m_lstFolders As New List(Of String)

        Public Sub New()
            Path = CurDir()
        End Sub

        Public Property Path() As String
            Get
                If SelectedIndex >= 0 Then Return m_lstFolders(SelectedIndex)
                Return m_strPath
            End Get
            Set(ByVal value As String)
                Dim objDir As New DirectoryInfo(value)
                m_strPath = objDir.FullName
                m_lstFolders.Clear()
                Items.Clear()
                If objDir.Parent IsNot Nothing Then
                    m_lstFolders.Add(objDir.Parent.FullName)
                    Items.Add("..")
                End If
                For Each objSub As DirectoryInfo In objDir.GetDirectories()
                    m_lstFolders.Add(objSub.FullName)
                    Items.Add(objSub.Name)
                Next
            End Set
        End Property

        Protected Overrides Sub OnDoubleClick(ByVal e As EventArgs)
            If SelectedIndex >= 0 Then Path = m_lstFolders(SelectedIndex)
            MyBase.OnDoubleClick(e)
        End Sub
    End Class

    ''' <summary>The files of Path whose names match Pattern, without case.</summary>
    Public Class FileListBox
        Inherits ListBox

        Private m_strPath As String = CurDir()
        Private m_strPattern As String = "*"

        Public Property Path() As String
            Get
                Return m_strPath
            End Get
            Set(ByVal value As String)
                m_strPath = value
                ShowFiles()
            End Set
        End Property

        Public Property Pattern() As String
            Get
                Return m_strPattern
            End Get
            Set(ByVal value As String)
                m_strPattern = value
                ShowFiles()
            End Set
        End Property

        Private Sub ShowFiles()
            Dim strLike As String = LCase(IIf(m_strPattern = "*.*", "*", m_strPattern))
            Items.Clear()
            For Each strFile As String In Directory.GetFiles(m_strPath)
                If LCase(IO.Path.GetFileName(strFile)) Like strLike Then Items.Add(IO.Path.GetFileName(strFile))
            Next
        End Sub
    End Class
End Namespace
