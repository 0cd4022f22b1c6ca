' Stand-in for DevExpress WinForms (not served by any registry): DevExpress.XtraBars and .Ribbon on plain
' Windows Forms - RibbonForm, RibbonControl (a strip showing its Items: buttons raise ItemClick, static
' items show their Caption; ApplicationCaption is the window caption), BarButtonItem, BarStaticItem,
' PopupMenu, and GalleryControl (checkable image+caption items in a wrapping grid). Only what the
' program's files use.
Imports System.Collections.ObjectModel
Imports DevExpress.Utils

Namespace DevExpress.XtraBars

    Public Enum BarItemLinkAlignment
        [Default]
        Right
    End Enum

    Public Class ItemClickEventArgs
        Inherits EventArgs

        Public Sub New(item As BarItem)
            Me.Item = item
        End Sub

        Public ReadOnly Property Item As BarItem
    End Class

    Public Delegate Sub ItemClickEventHandler(sender As Object, e As ItemClickEventArgs)

    ''' <summary>A command of a RibbonControl, shown there as a ToolStrip item.</summary>
    Public MustInherit Class BarItem
        Inherits Component
        Friend ReadOnly Link As ToolStripItem
        Private _alignment As BarItemLinkAlignment

        Protected Sub New(link As ToolStripItem)
            Me.Link = link
            AddHandler link.Click, Sub(sender, e) RaiseEvent ItemClick(Me, New ItemClickEventArgs(Me))
        End Sub

        Public Event ItemClick As ItemClickEventHandler

        Public Property Id As Integer
        Public Property Name As String

        Public Property Caption As String
            Get
                Return Link.Text
            End Get
            Set(value As String)
                Link.Text = value
                Link.ToolTipText = value
            End Set
        End Property

        ''' <summary>An item with a glyph shows the glyph alone, its caption as tool tip.</summary>
        Public Property Glyph As Image
            Get
                Return Link.Image
            End Get
            Set(value As Image)
                Link.Image = value
                Link.DisplayStyle = If(value Is Nothing, ToolStripItemDisplayStyle.ImageAndText, ToolStripItemDisplayStyle.Image)
            End Set
        End Property

        Public Property Alignment As BarItemLinkAlignment
            Get
                Return _alignment
            End Get
            Set(value As BarItemLinkAlignment)
                _alignment = value
                Link.Alignment = If(value = BarItemLinkAlignment.Right, ToolStripItemAlignment.Right, ToolStripItemAlignment.Left)
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return Link.Available
            End Get
            Set(value As Boolean)
                Link.Available = value
            End Set
        End Property
    End Class

    Public Class BarButtonItem
        Inherits BarItem

        Public Sub New()
            MyBase.New(New ToolStripButton)
        End Sub
    End Class

    Public Class BarStaticItem
        Inherits BarItem

        Public Sub New()
            MyBase.New(New ToolStripLabel)
        End Sub

        Public Property TextAlignment As StringAlignment
    End Class

    ''' <summary>Designer-only menu component (the program shows its menus as DXPopupMenu).</summary>
    Public Class PopupMenu
        Inherits Component
        Implements ISupportInitialize

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public Property Name As String
        Public Property MenuCaption As String
        Public Property ShowCaption As Boolean

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraBars.Ribbon

    Public Enum RibbonControlColorScheme
        [Default]
        Blue
        Yellow
    End Enum

    Public Enum RibbonControlStyle
        [Default]
        Office2010
    End Enum

    Public Enum ShowPageHeadersMode
        [Default]
        Hide
        ShowOnMultiplePages
    End Enum

    Public Enum RibbonQuickAccessToolbarLocation
        [Default]
        Above
    End Enum

    ''' <summary>A form whose caption follows its Ribbon's ApplicationCaption.</summary>
    Public Class RibbonForm
        Inherits Form
        Private _ribbon As RibbonControl

        Public Property AllowFormGlass As DefaultBoolean
        Public ReadOnly Property Appearance As New AppearanceObject

        Public Property Ribbon As RibbonControl
            Get
                Return _ribbon
            End Get
            Set(value As RibbonControl)
                _ribbon = value
                If value IsNot Nothing AndAlso Not String.IsNullOrEmpty(value.ApplicationCaption) Then Text = value.ApplicationCaption
            End Set
        End Property
    End Class

    Public Class RibbonQuickAccessToolbar
        Public Property ShowCustomizeItem As Boolean
    End Class

    Public Class RibbonBarItems
        Inherits Collection(Of BarItem)
        Private ReadOnly _strip As ToolStrip

        Friend Sub New(strip As ToolStrip)
            _strip = strip
        End Sub

        Public Sub AddRange(items As BarItem())
            For Each barItem In items
                Add(barItem)
            Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As BarItem)
            MyBase.InsertItem(index, item)
            _strip.Items.Add(item.Link)
        End Sub
    End Class

    ''' <summary>A strip docked at the top of its form that shows its Items.</summary>
    Public Class RibbonControl
        Inherits Control
        Implements ISupportInitialize
        Private ReadOnly _strip As New ToolStrip With {.Dock = DockStyle.Fill, .AutoSize = False, .GripStyle = ToolStripGripStyle.Hidden,
                                                      .RenderMode = ToolStripRenderMode.System, .Font = Control.DefaultFont}
        Private _applicationCaption As String = String.Empty

        Public Sub New()
            Items = New RibbonBarItems(_strip)
            ExpandCollapseItem.Visible = False
            Dock = DockStyle.Top
            Height = 30
            Controls.Add(_strip)
        End Sub

        Public ReadOnly Property Items As RibbonBarItems
        Public ReadOnly Property ExpandCollapseItem As New BarButtonItem
        Public ReadOnly Property Toolbar As New RibbonQuickAccessToolbar
        Public Property AutoSizeItems As Boolean
        Public Property ColorScheme As RibbonControlColorScheme
        Public Property MaxItemId As Integer
        Public Property RibbonStyle As RibbonControlStyle
        Public Property ShowApplicationButton As DefaultBoolean
        Public Property ShowCategoryInCaption As Boolean
        Public Property ShowExpandCollapseButton As DefaultBoolean
        Public Property ShowPageHeadersMode As ShowPageHeadersMode
        Public Property ShowToolbarCustomizeItem As Boolean
        Public Property ToolbarLocation As RibbonQuickAccessToolbarLocation

        ''' <summary>Shown as the caption of the form that holds the ribbon.</summary>
        Public Property ApplicationCaption As String
            Get
                Return _applicationCaption
            End Get
            Set(value As String)
                _applicationCaption = value
                Dim form = FindForm()
                If form IsNot Nothing Then form.Text = value
            End Set
        End Property

        Protected Overrides Sub OnBackColorChanged(e As EventArgs)
            MyBase.OnBackColorChanged(e)
            _strip.BackColor = BackColor
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class GalleryItem
        Friend ReadOnly Box As New CheckBox With {.Appearance = System.Windows.Forms.Appearance.Button, .Size = New Size(100, 40),
                                                  .TextImageRelation = TextImageRelation.ImageAboveText, .TextAlign = ContentAlignment.BottomCenter, .AutoEllipsis = True}

        Friend Owner As GalleryControlGallery

        Public Sub New()
            AddHandler Box.Click, Sub() If Owner IsNot Nothing Then Owner.OnItemClick(Me)
        End Sub

        Public Property Tag As Object
        Public Property Description As String

        Public Property Caption As String
            Get
                Return Box.Text
            End Get
            Set(value As String)
                Box.Text = value
            End Set
        End Property

        Public Property Image As Image
            Get
                Return Box.Image
            End Get
            Set(value As Image)
                Box.Image = value
                If value IsNot Nothing Then Box.Size = New Size(Math.Max(100, value.Width + 10), value.Height + 30)
            End Set
        End Property

        ''' <summary>Toggled by a click on the item.</summary>
        Public Property Checked As Boolean
            Get
                Return Box.Checked
            End Get
            Set(value As Boolean)
                Box.Checked = value
            End Set
        End Property
    End Class

    ''' <summary>A collection that calls Changed after every change.</summary>
    Public Class GalleryCollection(Of T)
        Inherits Collection(Of T)
        Friend Changed As Action = Sub()
                                   End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As T)
            MyBase.InsertItem(index, item)
            Changed()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            Changed()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            Changed()
        End Sub
    End Class

    Public Class GalleryItemGroup
        Friend Gallery As GalleryControlGallery

        Public Sub New()
            Items.Changed = Sub() If Gallery IsNot Nothing Then Gallery.Rebuild()
        End Sub

        Public ReadOnly Property Items As New GalleryCollection(Of GalleryItem)
    End Class

    Public Class GalleryControlGallery
        Private ReadOnly _panel As FlowLayoutPanel
        Private ReadOnly _tips As New ToolTip

        Friend Sub New(panel As FlowLayoutPanel)
            _panel = panel
            Groups.Changed = AddressOf Rebuild
        End Sub

        Public ReadOnly Property Groups As New GalleryCollection(Of GalleryItemGroup)

        Public Event ItemClick As EventHandler(Of GalleryItemClickEventArgs)

        Friend Sub OnItemClick(item As GalleryItem)
            RaiseEvent ItemClick(Me, New GalleryItemClickEventArgs With {.Item = item})
        End Sub

        Public Function GetCheckedItems() As List(Of GalleryItem)
            Return (From g In Groups, item In g.Items Where item.Checked Select item).ToList()
        End Function

        ''' <summary>Lays out the items of all groups again.</summary>
        Friend Sub Rebuild()
            _panel.SuspendLayout()
            _panel.Controls.Clear()
            For Each g In Groups
                g.Gallery = Me
                For Each item In g.Items
                    item.Owner = Me
                    _tips.SetToolTip(item.Box, item.Description)
                    _panel.Controls.Add(item.Box)
                Next
            Next
            _panel.ResumeLayout()
        End Sub
    End Class

    Public Class GalleryItemClickEventArgs
        Inherits EventArgs
        Public Property Item As GalleryItem
    End Class

    Public Class GalleryControl
        Inherits Control
        Private ReadOnly _panel As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoScroll = True, .BackColor = SystemColors.Window}

        Public Sub New()
            Gallery = New GalleryControlGallery(_panel)
            Controls.Add(_panel)
        End Sub

        Public ReadOnly Property Gallery As GalleryControlGallery
    End Class

End Namespace
