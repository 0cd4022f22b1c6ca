''' <summary>
''' The playlist panel: the addresses of the videos put on the playlist, one a row and each once,
''' in the order they were added.
''' </summary>
Public NotInheritable Class PlayQueue
    Inherits System.Windows.Forms.UserControl

    Private ReadOnly _list As New ListBox With {.Dock = DockStyle.Fill, .IntegralHeight = False, .BackColor = SystemColors.Window}

    Public Sub New()
        Me.Controls.Add(_list)
    End Sub

    ''' <summary>
    ''' Adds the video's address unless it is already listed, and selects it.
    ''' </summary>
    Public Sub AddToPlaylist(ByVal id As String)
        If Not _list.Items.Contains(id) Then
            _list.Items.Add(id)
        End If
        SelectItem(id)
    End Sub

    ''' <summary>
    ''' Selects the row of the given address; an address that isn't listed leaves no row selected.
    ''' </summary>
    Public Sub SelectItem(ByVal url As String)
        _list.SelectedIndex = _list.Items.IndexOf(url)
    End Sub

End Class
