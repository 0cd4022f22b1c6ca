''' <summary>
''' The player of the search panel's preview cell. The page it shows would go through a web engine,
''' which can't be had here: a plain read-only text box stands in for it and shows the address and
''' source of the video to play. ShowWelcome puts back the empty start page.
''' </summary>
Public NotInheritable Class HtmlPreviewControl
    Inherits System.Windows.Forms.UserControl

    Private ReadOnly _page As New TextBox With {.Dock = DockStyle.Fill, .Multiline = True, .ReadOnly = True, .BackColor = Color.Black, .ForeColor = Color.White, .BorderStyle = BorderStyle.None}

    Public Sub New()
        Me.Controls.Add(_page)
    End Sub

    Public Sub ShowWelcome()
        _page.Text = String.Empty
    End Sub

    ''' <summary>
    ''' Shows the video id (its address) of the given source. embed is the source's embed code,
    ''' which only a web engine could play.
    ''' </summary>
    Public Sub RenderContent(ByVal id As String, ByVal source As String, ByVal embed As String)
        _page.Text = source & Environment.NewLine & id
    End Sub

End Class
