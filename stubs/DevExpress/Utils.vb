' Stand-in for DevExpress WinForms (not served by any registry): DevExpress.Utils (DefaultBoolean and the
' alignment enums, AppearanceObject), DevExpress.LookAndFeel and DevExpress.Utils.Menu (DXMenuItem,
' DXMenuCheckItem, DXPopupMenu, shown as a ContextMenuStrip). Only what the program's files use.
Imports System.Collections.ObjectModel

Namespace DevExpress.Utils

    Public Enum DefaultBoolean
        [True]
        [False]
        [Default]
    End Enum

    Public Enum HorzAlignment
        [Default]
        Near
        Center
        Far
    End Enum

    Public Enum VertAlignment
        [Default]
        Center
    End Enum

    Public Enum WordWrap
        [Default]
        NoWrap
    End Enum

    Public Class AppearanceOptions
        Public Property UseBackColor As Boolean
        Public Property UseTextOptions As Boolean
    End Class

    Public Class TextOptions
        Private ReadOnly _owner As AppearanceObject
        Private _hAlignment As HorzAlignment

        Friend Sub New(owner As AppearanceObject)
            _owner = owner
        End Sub

        Public Property HAlignment As HorzAlignment
            Get
                Return _hAlignment
            End Get
            Set(value As HorzAlignment)
                _hAlignment = value
                _owner.OnChanged()
            End Set
        End Property

        Public Property VAlignment As VertAlignment
        Public Property WordWrap As WordWrap
    End Class

    ''' <summary>Colours, font and text options of a control part; owners listen to Changed.</summary>
    Public Class AppearanceObject
        Private _font As Font

        Public Sub New()
            TextOptions = New TextOptions(Me)
        End Sub

        Public Event Changed As EventHandler

        Public ReadOnly Property TextOptions As TextOptions
        Public ReadOnly Property Options As New AppearanceOptions
        Public Property BackColor As Color

        Public Property Font As Font
            Get
                Return _font
            End Get
            Set(value As Font)
                _font = value
                OnChanged()
            End Set
        End Property

        Friend Sub OnChanged()
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub
    End Class

End Namespace

Namespace DevExpress.LookAndFeel

    Public Enum LookAndFeelStyle
        Flat
    End Enum

    Public Class UserLookAndFeel
        Public Property Style As LookAndFeelStyle
        Public Property UseDefaultLookAndFeel As Boolean = True
    End Class

End Namespace

Namespace DevExpress.Utils.Menu

    Public Class DXMenuItem
        Public Sub New(caption As String, click As EventHandler)
            Me.Caption = caption
            If click IsNot Nothing Then AddHandler Me.Click, click
        End Sub

        Public Event Click As EventHandler

        Public Property Caption As String
        Public Property Tag As Object
        Public Property Image As Image
        Public Property BeginGroup As Boolean

        Friend Overridable Sub PerformClick()
            RaiseEvent Click(Me, EventArgs.Empty)
        End Sub
    End Class

    ''' <summary>A menu item with a check mark; a click toggles Checked, which raises CheckedChanged.</summary>
    Public Class DXMenuCheckItem
        Inherits DXMenuItem
        Private _checked As Boolean

        Public Sub New(caption As String, checked As Boolean, image As Image, checkedChanged As EventHandler)
            MyBase.New(caption, Nothing)
            _checked = checked
            Me.Image = image
            If checkedChanged IsNot Nothing Then AddHandler Me.CheckedChanged, checkedChanged
        End Sub

        Public Event CheckedChanged As EventHandler

        Public Property Checked As Boolean
            Get
                Return _checked
            End Get
            Set(value As Boolean)
                If value = _checked Then Return
                _checked = value
                RaiseEvent CheckedChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Friend Overrides Sub PerformClick()
            Checked = Not Checked
            MyBase.PerformClick()
        End Sub
    End Class

    Public Class DXMenuItemCollection
        Inherits Collection(Of DXMenuItem)

        ''' <summary>Adds the item and returns its index.</summary>
        Public Shadows Function Add(item As DXMenuItem) As Integer
            MyBase.Add(item)
            Return Count - 1
        End Function
    End Class

    Public Class DXPopupMenu
        Public ReadOnly Property Items As New DXMenuItemCollection

        ''' <summary>Shows the items as a context menu at a point of the control.</summary>
        Friend Sub ShowPopup(control As Control, location As Point)
            Dim strip As New ContextMenuStrip
            For Each item As DXMenuItem In Items
                If item.BeginGroup AndAlso strip.Items.Count > 0 Then strip.Items.Add(New ToolStripSeparator)
                Dim menuItem As New ToolStripMenuItem(item.Caption, item.Image)
                Dim checkItem = TryCast(item, DXMenuCheckItem)
                menuItem.Checked = checkItem IsNot Nothing AndAlso checkItem.Checked
                AddHandler menuItem.Click, Sub(sender, e) item.PerformClick()
                strip.Items.Add(menuItem)
            Next
            strip.Show(control, location)
        End Sub
    End Class

End Namespace
