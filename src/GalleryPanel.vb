Imports DevExpress.XtraBars.Ribbon
Imports System.IO

''' <summary>
''' The gallery view of the search results. Results are kept in the order they arrive; each one
''' gets a checkable item whose caption is its index in that order, which GetSearchResult reads back,
''' and whose picture is its thumbnail, fetched off the UI thread.
''' </summary>
Public NotInheritable Class GalleryPanel
    Inherits System.Windows.Forms.UserControl

    Public ReadOnly GalleryControl As New GalleryControl With {.Dock = DockStyle.Fill}
    ''' <summary>Title and id of each result, by index.</summary>
    Private ReadOnly _results As New List(Of String())

    Public Sub New()
        Me.Controls.Add(GalleryControl)
        AddHandler GalleryControl.Gallery.ItemClick, AddressOf OnItemClick
        ClearResults()
    End Sub

    ''' <summary>
    ''' A click on an item shows its result's details, as a click on its row in the list does.
    ''' </summary>
    Private Sub OnItemClick(ByVal sender As Object, ByVal e As GalleryItemClickEventArgs)
        VideoConfig.Options.SelectVideoById(CStr(e.Item.Tag))
    End Sub

    ''' <summary>
    ''' Empties the gallery and the stored results, leaving one empty group for new items.
    ''' </summary>
    Public Sub ClearResults()
        _results.Clear()
        GalleryControl.Gallery.Groups.Clear()
        GalleryControl.Gallery.Groups.Add(New GalleryItemGroup())
    End Sub

    ''' <summary>
    ''' Takes the same values as a search result, in the order of SearchWorker.ResultFound.
    ''' </summary>
    Public Sub AddSearchResult(ByVal id As String, ByVal title As String, ByVal description As String, ByVal imageUrl As String, ByVal addDate As String, ByVal nbView As String, ByVal duration As String, ByVal source As String, ByVal embedcode As String)
        Dim item As New GalleryItem()
        item.Caption = _results.Count.ToString()
        item.Description = title
        item.Tag = id
        _results.Add(New String() {title, id})
        GalleryControl.Gallery.Groups(0).Items.Add(item)
        Dim loader As New System.Threading.Thread(AddressOf LoadImage)
        loader.Name = "Gallery Thumbnail"
        loader.IsBackground = True
        loader.Start(New Object() {item, imageUrl})
    End Sub

    Public Sub GetSearchResult(ByVal index As Integer, ByRef title As String, ByRef id As String)
        title = _results(index)(0)
        id = _results(index)(1)
    End Sub

    ''' <summary>
    ''' A thumbnail that can't be fetched or read leaves the item without a picture.
    ''' </summary>
    Private Sub LoadImage(ByVal state As Object)
        Try
            Dim item As GalleryItem = CType(state(0), GalleryItem)
            Dim client As New System.Net.WebClient()
            Dim picture As New Bitmap(New MemoryStream(client.DownloadData(CStr(state(1)))))
            Dim thumbnail As Bitmap = New ThumbnailRenderer().Render(picture, 120, 90, 2)
            Me.Invoke(New Action(Sub() item.Image = thumbnail))
        Catch ex As Exception
        End Try
    End Sub

End Class
