' Stand-in for DevExpress WinForms (not served by any registry): DevExpress.XtraEditors on plain Windows
' Forms - SimpleButton, DropDownButton (its DropDownControl menu opens from the arrow), LabelControl, SpinEdit,
' SplitContainerControl - and the repository items (RepositoryItemProgressBar, drawn by the TreeList).
' Only what the program's files use.
Imports DevExpress.Utils
Imports DevExpress.Utils.Menu
Imports DevExpress.LookAndFeel
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraEditors

    Public Enum LabelAutoSizeMode
        [Default]
        None
        Vertical
    End Enum

    Public Enum SplitCollapsePanel
        None
        Panel2
    End Enum

    Public Enum SplitFixedPanel
        Panel1
        None
    End Enum

    Public Class SimpleButton
        Inherits Button

        Public Sub New()
            TextImageRelation = TextImageRelation.ImageBeforeText
        End Sub

        Public ReadOnly Property Appearance As New AppearanceObject
    End Class

    ''' <summary>A button with a drop-down arrow: a click on the arrow shows DropDownControl (a DXPopupMenu).</summary>
    Public Class DropDownButton
        Inherits SimpleButton
        Private Const ArrowWidth As Integer = 16
        Private _onArrow As Boolean

        Public Sub New()
            Padding = New Padding(0, 0, ArrowWidth, 0)
        End Sub

        Public Property DropDownControl As Object

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            _onArrow = e.X >= Width - ArrowWidth
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnClick(e As EventArgs)
            Dim menu = TryCast(DropDownControl, DXPopupMenu)
            If _onArrow AndAlso menu IsNot Nothing Then
                menu.ShowPopup(Me, New Point(0, Height))
            Else
                MyBase.OnClick(e)
            End If
            _onArrow = False
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim x = Width - ArrowWidth, y = Height \ 2
            e.Graphics.DrawLine(SystemPens.ControlDark, x, 4, x, Height - 5)
            e.Graphics.FillPolygon(SystemBrushes.ControlText, {New Point(x + 4, y - 2), New Point(x + 12, y - 2), New Point(x + 8, y + 2)})
        End Sub
    End Class

    Public Class LabelControl
        Inherits Label
        Private _autoSizeMode As LabelAutoSizeMode

        Public Sub New()
            AutoSize = True
            AddHandler Appearance.Changed, Sub(sender, e) ApplyAppearance()
        End Sub

        Public ReadOnly Property Appearance As New AppearanceObject
        Public Property AllowHtmlString As Boolean
        Public Property AllowHtmlTextInToolTip As DefaultBoolean

        ''' <summary>Default grows with the text; None keeps the set size; Vertical wraps within the width.</summary>
        Public Property AutoSizeMode As LabelAutoSizeMode
            Get
                Return _autoSizeMode
            End Get
            Set(value As LabelAutoSizeMode)
                _autoSizeMode = value
                AutoSize = value = LabelAutoSizeMode.Default
            End Set
        End Property

        Private Sub ApplyAppearance()
            If Appearance.Font IsNot Nothing Then Font = Appearance.Font
            Select Case Appearance.TextOptions.HAlignment
                Case HorzAlignment.Center : TextAlign = ContentAlignment.TopCenter
                Case HorzAlignment.Far : TextAlign = ContentAlignment.TopRight
                Case Else : TextAlign = ContentAlignment.TopLeft
            End Select
        End Sub
    End Class

    Public Class SpinEdit
        Inherits NumericUpDown

        Public Sub New()
            Properties = New RepositoryItemSpinEdit(Me)
        End Sub

        Public ReadOnly Property Properties As RepositoryItemSpinEdit

        Public Event EditValueChanged As EventHandler

        Public Property EditValue As Object
            Get
                Return Value
            End Get
            Set(value As Object)
                Me.Value = Math.Max(Minimum, Math.Min(Maximum, CDec(value)))
            End Set
        End Property

        Protected Overrides Sub OnValueChanged(e As EventArgs)
            MyBase.OnValueChanged(e)
            RaiseEvent EditValueChanged(Me, e)
        End Sub
    End Class

    Public Class SplitGroupPanel
        Inherits Panel
    End Class

    ''' <summary>Two panels side by side (Horizontal) or stacked, Panel1 SplitterPosition pixels wide or
    ''' high; the gap between them can be dragged.</summary>
    Public Class SplitContainerControl
        Inherits Control
        Implements ISupportInitialize
        Private Const SplitterWidth As Integer = 6
        Private _horizontal As Boolean = True
        Private _position As Integer = 100
        Private _dragging As Boolean

        Public Sub New()
            Panel1.Cursor = Cursors.Default
            Panel2.Cursor = Cursors.Default
            Cursor = Cursors.VSplit
            Controls.Add(Panel1)
            Controls.Add(Panel2)
        End Sub

        Public ReadOnly Property Panel1 As New SplitGroupPanel
        Public ReadOnly Property Panel2 As New SplitGroupPanel
        Public Property CollapsePanel As SplitCollapsePanel
        Public Property FixedPanel As SplitFixedPanel

        Public Event SplitterPositionChanged As EventHandler

        Public Property Horizontal As Boolean
            Get
                Return _horizontal
            End Get
            Set(value As Boolean)
                _horizontal = value
                Cursor = If(value, Cursors.VSplit, Cursors.HSplit)
                PerformLayout()
            End Set
        End Property

        Public Property SplitterPosition As Integer
            Get
                Return _position
            End Get
            Set(value As Integer)
                value = Math.Max(0, value)
                If value = _position Then Return
                _position = value
                PerformLayout()
                RaiseEvent SplitterPositionChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Protected Overrides Sub OnLayout(e As LayoutEventArgs)
            MyBase.OnLayout(e)
            Dim r = ClientRectangle
            r = New Rectangle(r.X + Padding.Left, r.Y + Padding.Top, Math.Max(0, r.Width - Padding.Horizontal), Math.Max(0, r.Height - Padding.Vertical))
            If _horizontal Then
                Dim pos = Math.Max(0, Math.Min(_position, r.Width - SplitterWidth))
                Panel1.Bounds = New Rectangle(r.X, r.Y, pos, r.Height)
                Panel2.Bounds = New Rectangle(r.X + pos + SplitterWidth, r.Y, Math.Max(0, r.Width - pos - SplitterWidth), r.Height)
            Else
                Dim pos = Math.Max(0, Math.Min(_position, r.Height - SplitterWidth))
                Panel1.Bounds = New Rectangle(r.X, r.Y, r.Width, pos)
                Panel2.Bounds = New Rectangle(r.X, r.Y + pos + SplitterWidth, r.Width, Math.Max(0, r.Height - pos - SplitterWidth))
            End If
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            _dragging = e.Button = MouseButtons.Left
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            If _dragging Then SplitterPosition = If(_horizontal, e.X - Padding.Left, e.Y - Padding.Top) - SplitterWidth \ 2
            MyBase.OnMouseMove(e)
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            _dragging = False
            MyBase.OnMouseUp(e)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraEditors.Controls

    Public Class EditorButton
    End Class

    Public Enum ProgressViewStyle
        Broken
        Solid
    End Enum

    Public Enum BorderStyles
        [Default]
        NoBorder
    End Enum

End Namespace

Namespace DevExpress.XtraEditors.Repository

    Public Class RepositoryItem
        Inherits Component
        Implements ISupportInitialize

        Public Property Name As String
        Public ReadOnly Property Appearance As New AppearanceObject
        Public ReadOnly Property LookAndFeel As New UserLookAndFeel
        Public Property BorderStyle As BorderStyles
        Public Property NullText As String
        Public Property [ReadOnly] As Boolean

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>A TreeList cell with this editor shows its 0-100 value as a bar (StartColor; ShowTitle adds the percentage).</summary>
    Public Class RepositoryItemProgressBar
        Inherits RepositoryItem

        Public Property StartColor As Color
        Public Property EndColor As Color
        Public Property ProgressViewStyle As ProgressViewStyle
        Public Property ShowTitle As Boolean
        Public Property UseParentBackground As Boolean
    End Class

    Public Class RepositoryItemSpinEdit
        Inherits RepositoryItem
        Private ReadOnly _owner As SpinEdit

        Friend Sub New(owner As SpinEdit)
            _owner = owner
        End Sub

        Public ReadOnly Property Buttons As New List(Of EditorButton)

        Public Property MaxValue As Decimal
            Get
                Return _owner.Maximum
            End Get
            Set(value As Decimal)
                _owner.Maximum = value
            End Set
        End Property
    End Class

End Namespace
