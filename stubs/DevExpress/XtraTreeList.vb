' Stand-in for DevExpress WinForms (not served by any registry): DevExpress.XtraTreeList (TreeList, its
' columns, nodes, options and events) and TreeListMenu. The TreeList is drawn on a plain Control: a header
' with the visible columns' captions, then one row per node (the callers add root nodes only) with check
' box, node image and cell values; a cell whose CustomNodeCellEdit editor is a RepositoryItemProgressBar
' shows its 0-100 value as a bar. Rows are selected with the mouse (Ctrl/Shift for more).
' Only what the program's files use.
Imports System.Collections.ObjectModel
Imports DevExpress.Utils
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraTreeList.Columns
Imports DevExpress.XtraTreeList.Nodes

Namespace DevExpress.XtraTreeList

    Public Enum ShowButtonModeEnum
        [Default]
        ShowAlways
    End Enum

    Public Enum LineStyle
        None
        Solid
    End Enum

    Public Class TreeListAppearanceCollection
        Public ReadOnly Property FocusedRow As New AppearanceObject
        Public ReadOnly Property HideSelectionRow As New AppearanceObject
        Public ReadOnly Property SelectedRow As New AppearanceObject
    End Class

    Public Class TreeListOptionsBehavior
        Public Property AllowIncrementalSearch As Boolean
        Public Property AutoNodeHeight As Boolean
        Public Property CloseEditorOnLostFocus As Boolean
        Public Property Editable As Boolean
        Public Property SmartMouseHover As Boolean
    End Class

    Public Class TreeListOptionsLayout
        Public Property AddNewColumns As Boolean
        Public Property StoreAppearance As Boolean
    End Class

    Public Class TreeListOptionsSelection
        Public Property EnableAppearanceFocusedCell As Boolean
        Public Property MultiSelect As Boolean
        Public Property UseIndicatorForSelection As Boolean
    End Class

    Public Class TreeListOptionsView
        Public Property EnableAppearanceEvenRow As Boolean
        Public Property ShowCheckBoxes As Boolean
        Public Property ShowFocusedFrame As Boolean
        Public Property ShowHorzLines As Boolean = True
        Public Property ShowIndentAsRowStyle As Boolean
        Public Property ShowIndicator As Boolean
        Public Property ShowRoot As Boolean
        Public Property ShowVertLines As Boolean = True
    End Class

    Public Class FocusedNodeChangedEventArgs
        Inherits EventArgs

        Public Sub New(node As TreeListNode)
            Me.Node = node
        End Sub

        Public ReadOnly Property Node As TreeListNode
    End Class

    Public Delegate Sub FocusedNodeChangedEventHandler(sender As Object, e As FocusedNodeChangedEventArgs)

    ''' <summary>Asks which editor draws a cell; RepositoryItem starts as Nothing (plain text).</summary>
    Public Class GetCustomNodeCellEditEventArgs
        Inherits EventArgs

        Public Sub New(column As TreeListColumn, node As TreeListNode)
            Me.Column = column
            Me.Node = node
        End Sub

        Public ReadOnly Property Column As TreeListColumn
        Public ReadOnly Property Node As TreeListNode
        Public Property RepositoryItem As RepositoryItem
    End Class

    Public Delegate Sub GetCustomNodeCellEditEventHandler(sender As Object, e As GetCustomNodeCellEditEventArgs)

    Public Class TreeList
        Inherits Control
        Implements ISupportInitialize
        Private Const HeaderHeight As Integer = 20
        Private ReadOnly _bar As New VScrollBar With {.Dock = DockStyle.Right, .Visible = False}
        Private _focused As TreeListNode
        Private _loading As Integer

        Public Sub New()
            Columns = New TreeListColumnCollection(Me)
            Nodes = New TreeListNodes(Me)
            Selection = New TreeListNodes(Nothing)
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.Selectable, True)
            BackColor = SystemColors.Window
            AddHandler _bar.ValueChanged, Sub(sender, e) Invalidate()
            Controls.Add(_bar)
        End Sub

        Public ReadOnly Property Columns As TreeListColumnCollection
        Public ReadOnly Property Nodes As TreeListNodes
        ''' <summary>The selected nodes in the order they were selected.</summary>
        Public ReadOnly Property Selection As TreeListNodes
        Public ReadOnly Property Appearance As New TreeListAppearanceCollection
        Public ReadOnly Property OptionsBehavior As New TreeListOptionsBehavior
        Public ReadOnly Property OptionsLayout As New TreeListOptionsLayout
        Public ReadOnly Property OptionsSelection As New TreeListOptionsSelection
        Public ReadOnly Property OptionsView As New TreeListOptionsView
        Public ReadOnly Property RepositoryItems As New List(Of RepositoryItem)
        Public Property SelectImageList As ImageList
        Public Property ShowButtonMode As ShowButtonModeEnum
        Public Property TreeLineStyle As LineStyle
        Public Property FixedLineWidth As Integer

        Public Event FocusedNodeChanged As FocusedNodeChangedEventHandler
        Public Event CustomNodeCellEdit As GetCustomNodeCellEditEventHandler

        ''' <summary>Adds a row; nodeData holds the cell values by column index. The callers pass no parent.</summary>
        Public Function AppendNode(nodeData As Object, parentNode As TreeListNode) As TreeListNode
            Dim node As New TreeListNode(Me, CType(nodeData, Object()), Columns.Count)
            Nodes.Add(node)
            Changed()
            Return node
        End Function

        Public Sub DeleteNode(node As TreeListNode)
            Dim index = Nodes.IndexOf(node)
            If index < 0 Then Return
            Selection.Remove(node)
            Nodes.RemoveAt(index)
            If node Is _focused Then
                _focused = Nothing
                Dim nextNode = If(Nodes(index), Nodes(index - 1))
                If nextNode IsNot Nothing Then FocusNode(nextNode) Else RaiseEvent FocusedNodeChanged(Me, New FocusedNodeChangedEventArgs(Nothing))
            End If
            Changed()
        End Sub

        Public Sub MakeNodeVisible(node As TreeListNode)
            Dim index = Nodes.IndexOf(node)
            If index < 0 Then Return
            UpdateScrollBar()
            If index < _bar.Value Then
                ScrollTo(index)
            ElseIf index >= _bar.Value + VisibleRows() Then
                ScrollTo(index - VisibleRows() + 1)
            End If
        End Sub

        ''' <summary>Holds back repainting and focusing until the matching EndUnboundLoad.</summary>
        Public Sub BeginUnboundLoad()
            _loading += 1
        End Sub

        Public Sub EndUnboundLoad()
            _loading = Math.Max(0, _loading - 1)
            Changed()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        ''' <summary>After a change: the first row gets the focus if none has it, and the list is repainted.</summary>
        Friend Sub Changed()
            If _loading > 0 Then Return
            If _focused Is Nothing AndAlso Nodes.Count > 0 Then FocusNode(Nodes(0))
            If IsHandleCreated AndAlso Not InvokeRequired Then
                UpdateScrollBar()
                Invalidate()
            End If
        End Sub

        Friend Sub OnNodesCleared()
            Selection.Clear()
            If _focused IsNot Nothing Then
                _focused = Nothing
                RaiseEvent FocusedNodeChanged(Me, New FocusedNodeChangedEventArgs(Nothing))
            End If
            Changed()
        End Sub

        Friend Sub SetSelected(node As TreeListNode, value As Boolean)
            If value = Selection.Contains(node) Then Return
            If value Then Selection.Add(node) Else Selection.Remove(node)
            Changed()
        End Sub

        ''' <summary>Selects only this node and focuses it.</summary>
        Private Sub FocusNode(node As TreeListNode)
            Selection.Clear()
            Selection.Add(node)
            SetFocused(node)
        End Sub

        Private Sub SetFocused(node As TreeListNode)
            If node Is _focused Then Return
            _focused = node
            RaiseEvent FocusedNodeChanged(Me, New FocusedNodeChangedEventArgs(node))
        End Sub

        Private ReadOnly Property RowHeight As Integer
            Get
                Return Math.Max(18, If(SelectImageList Is Nothing, 0, SelectImageList.ImageSize.Height + 2))
            End Get
        End Property

        Private Function VisibleRows() As Integer
            Return Math.Max(1, (ClientSize.Height - HeaderHeight) \ RowHeight)
        End Function

        Private Sub UpdateScrollBar()
            Dim rows = VisibleRows()
            _bar.Maximum = Math.Max(0, Nodes.Count - 1)
            _bar.LargeChange = rows
            _bar.Visible = Nodes.Count > rows
            ScrollTo(_bar.Value)
        End Sub

        Private Sub ScrollTo(top As Integer)
            _bar.Value = Math.Max(0, Math.Min(top, Nodes.Count - VisibleRows()))
        End Sub

        ''' <summary>The visible columns in display order with their widths, stretched to the client width.</summary>
        Private Function VisibleColumns(ByRef widths As Integer()) As TreeListColumn()
            Dim cols = Columns.Where(Function(c) c.Visible).OrderBy(Function(c) c.VisibleIndex).ToArray()
            Dim total = Math.Max(1, cols.Sum(Function(c) c.Width))
            Dim space = ClientSize.Width - If(_bar.Visible, _bar.Width, 0)
            widths = cols.Select(Function(c) Math.Max(c.MinWidth, c.Width * space \ total)).ToArray()
            Return cols
        End Function

        Private Function NodeAt(y As Integer) As TreeListNode
            If y < HeaderHeight Then Return Nothing
            Return Nodes(_bar.Value + (y - HeaderHeight) \ RowHeight)
        End Function

        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            UpdateScrollBar()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim g = e.Graphics
            Dim widths As Integer() = Nothing
            Dim cols = VisibleColumns(widths)
            Dim rowH = RowHeight
            Dim x = 0
            For i = 0 To cols.Length - 1
                Dim header As New Rectangle(x, 0, widths(i), HeaderHeight)
                g.FillRectangle(SystemBrushes.Control, header)
                ControlPaint.DrawBorder3D(g, header, Border3DStyle.Etched)
                TextRenderer.DrawText(g, cols(i).Caption, Font, Rectangle.Inflate(header, -4, 0), SystemColors.ControlText,
                                      TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis Or TextFormatFlags.NoPrefix)
                x += widths(i)
            Next
            For row = _bar.Value To Math.Min(Nodes.Count - 1, _bar.Value + VisibleRows())
                Dim node = Nodes(row)
                Dim y = HeaderHeight + (row - _bar.Value) * rowH
                Dim back = BackColor, fore = ForeColor
                If node.Selected Then
                    If Appearance.SelectedRow.Options.UseBackColor Then
                        back = Appearance.SelectedRow.BackColor
                    Else
                        back = SystemColors.Highlight
                        fore = SystemColors.HighlightText
                    End If
                ElseIf OptionsView.EnableAppearanceEvenRow AndAlso row Mod 2 = 1 Then
                    back = Color.FromArgb(242, 245, 250)
                End If
                Using brush As New SolidBrush(back)
                    g.FillRectangle(brush, 0, y, x, rowH)
                End Using
                Dim cellX = 0
                For i = 0 To cols.Length - 1
                    Dim cell As New Rectangle(cellX, y, widths(i), rowH)
                    If i = 0 Then cell = DrawRowHead(g, node, cell)
                    DrawCell(g, node, cols(i), cell, fore)
                    cellX += widths(i)
                    If OptionsView.ShowVertLines Then g.DrawLine(SystemPens.ControlLight, cellX - 1, y, cellX - 1, y + rowH - 1)
                Next
                If OptionsView.ShowHorzLines Then g.DrawLine(SystemPens.ControlLight, 0, y + rowH - 1, x, y + rowH - 1)
            Next
            ControlPaint.DrawBorder(g, ClientRectangle, SystemColors.ControlDark, ButtonBorderStyle.Solid)
        End Sub

        ''' <summary>Draws the check box and the node image at the start of the first cell; returns the rest of the cell.</summary>
        Private Function DrawRowHead(g As Graphics, node As TreeListNode, cell As Rectangle) As Rectangle
            Dim x = cell.X + 2
            If OptionsView.ShowCheckBoxes Then
                ControlPaint.DrawCheckBox(g, New Rectangle(x, cell.Y + (cell.Height - 13) \ 2, 13, 13), If(node.Checked, ButtonState.Checked, ButtonState.Normal) Or ButtonState.Flat)
                x += 17
            End If
            If SelectImageList IsNot Nothing Then
                Dim index = If(node Is _focused, node.SelectImageIndex, node.ImageIndex)
                If index >= 0 AndAlso index < SelectImageList.Images.Count Then
                    SelectImageList.Draw(g, x, cell.Y + (cell.Height - SelectImageList.ImageSize.Height) \ 2, index)
                End If
                x += SelectImageList.ImageSize.Width + 2
            End If
            Return New Rectangle(x, cell.Y, Math.Max(0, cell.Right - x), cell.Height)
        End Function

        Private Sub DrawCell(g As Graphics, node As TreeListNode, column As TreeListColumn, cell As Rectangle, fore As Color)
            Dim args As New GetCustomNodeCellEditEventArgs(column, node)
            RaiseEvent CustomNodeCellEdit(Me, args)
            Dim value = node(Columns.IndexOf(column))
            Dim progress = TryCast(args.RepositoryItem, RepositoryItemProgressBar)
            If progress IsNot Nothing Then
                Dim percent = CInt(Math.Max(0, Math.Min(100, Val(Convert.ToString(value)))))
                Dim bar = Rectangle.Inflate(cell, -2, -2)
                Using brush As New SolidBrush(If(progress.StartColor.IsEmpty, SystemColors.Highlight, progress.StartColor))
                    g.FillRectangle(brush, bar.X, bar.Y, bar.Width * percent \ 100, bar.Height)
                End Using
                g.DrawRectangle(SystemPens.ControlDark, bar)
                If progress.ShowTitle Then TextRenderer.DrawText(g, percent & "%", Font, bar, fore, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
                Return
            End If
            Dim flags = TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis Or TextFormatFlags.NoPrefix Or TextFormatFlags.SingleLine
            Select Case column.AppearanceCell.TextOptions.HAlignment
                Case HorzAlignment.Center : flags = flags Or TextFormatFlags.HorizontalCenter
                Case HorzAlignment.Far : flags = flags Or TextFormatFlags.Right
            End Select
            TextRenderer.DrawText(g, Convert.ToString(value), Font, Rectangle.Inflate(cell, -2, 0), fore, flags)
        End Sub

        ''' <summary>Selects and focuses the clicked row before MouseDown handlers run; a click on the
        ''' check box toggles it, a right click keeps a selection that holds the row.</summary>
        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            Focus()
            Dim node = NodeAt(e.Y)
            If node IsNot Nothing Then
                Dim multi = OptionsSelection.MultiSelect
                If e.Button = MouseButtons.Left AndAlso OptionsView.ShowCheckBoxes AndAlso e.X < 20 Then node.Checked = Not node.Checked
                If e.Button <> MouseButtons.Left AndAlso node.Selected Then
                    SetFocused(node)
                ElseIf multi AndAlso (ModifierKeys And Keys.Control) = Keys.Control Then
                    node.Selected = Not node.Selected
                    SetFocused(node)
                ElseIf multi AndAlso (ModifierKeys And Keys.Shift) = Keys.Shift AndAlso _focused IsNot Nothing Then
                    Dim first = Nodes.IndexOf(_focused), last = Nodes.IndexOf(node)
                    Selection.Clear()
                    For i = Math.Min(first, last) To Math.Max(first, last)
                        Selection.Add(Nodes(i))
                    Next
                    SetFocused(node)
                Else
                    FocusNode(node)
                End If
                Invalidate()
            End If
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
            ScrollTo(_bar.Value - Math.Sign(e.Delta) * 3)
            MyBase.OnMouseWheel(e)
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraTreeList.Columns

    Public Class TreeListColumn
        Friend Owner As TreeList
        Private _caption As String = String.Empty

        Public Property FieldName As String
        Public Property Name As String
        Public Property ImageAlignment As StringAlignment
        Public Property ImageIndex As Integer = -1
        Public Property MinWidth As Integer
        Public Property Visible As Boolean
        Public Property VisibleIndex As Integer = -1
        Public Property Width As Integer = 75
        Public ReadOnly Property AppearanceCell As New AppearanceObject

        Public Property Caption As String
            Get
                Return _caption
            End Get
            Set(value As String)
                _caption = value
                If Owner IsNot Nothing Then Owner.Changed()
            End Set
        End Property
    End Class

    Public Class TreeListColumnCollection
        Inherits Collection(Of TreeListColumn)
        Private ReadOnly _owner As TreeList

        Friend Sub New(owner As TreeList)
            _owner = owner
        End Sub

        Public Sub AddRange(columns As TreeListColumn())
            For Each column In columns
                Add(column)
            Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As TreeListColumn)
            item.Owner = _owner
            MyBase.InsertItem(index, item)
            _owner.Changed()
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraTreeList.Nodes

    ''' <summary>A row of a TreeList; node(i) is the value of the column with index i.</summary>
    Public Class TreeListNode
        Private _values As Object()
        Private _imageIndex As Integer = -1
        Private _selectImageIndex As Integer = -1
        Private _checked As Boolean

        Friend Sub New(owner As TreeList, values As Object(), columnCount As Integer)
            TreeList = owner
            _values = New Object(Math.Max(columnCount, If(values Is Nothing, 0, values.Length)) - 1) {}
            If values IsNot Nothing Then values.CopyTo(_values, 0)
        End Sub

        Public ReadOnly Property TreeList As TreeList
        Public Property Tag As Object

        Default Public Property Item(columnIndex As Integer) As Object
            Get
                If columnIndex < 0 OrElse columnIndex >= _values.Length Then Return Nothing
                Return _values(columnIndex)
            End Get
            Set(value As Object)
                If columnIndex >= _values.Length Then ReDim Preserve _values(columnIndex)
                _values(columnIndex) = value
                TreeList.Changed()
            End Set
        End Property

        Public Property ImageIndex As Integer
            Get
                Return _imageIndex
            End Get
            Set(value As Integer)
                _imageIndex = value
                TreeList.Changed()
            End Set
        End Property

        Public Property SelectImageIndex As Integer
            Get
                Return _selectImageIndex
            End Get
            Set(value As Integer)
                _selectImageIndex = value
                TreeList.Changed()
            End Set
        End Property

        Public Property Checked As Boolean
            Get
                Return _checked
            End Get
            Set(value As Boolean)
                _checked = value
                TreeList.Changed()
            End Set
        End Property

        Public Property Selected As Boolean
            Get
                Return TreeList.Selection.Contains(Me)
            End Get
            Set(value As Boolean)
                TreeList.SetSelected(Me, value)
            End Set
        End Property
    End Class

    ''' <summary>Nodes by position; an index out of range gives Nothing.</summary>
    Public Class TreeListNodes
        Inherits Collection(Of TreeListNode)
        Private ReadOnly _owner As TreeList

        Friend Sub New(owner As TreeList)
            _owner = owner
        End Sub

        Default Public Shadows ReadOnly Property Item(index As Integer) As TreeListNode
            Get
                If index < 0 OrElse index >= Count Then Return Nothing
                Return MyBase.Item(index)
            End Get
        End Property

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            If _owner IsNot Nothing Then _owner.OnNodesCleared()
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraTreeList.Menu

    ''' <summary>A context menu of a TreeList.</summary>
    Public Class TreeListMenu
        Inherits DXPopupMenu
        Private ReadOnly _treeList As TreeList

        Public Sub New(treeList As TreeList)
            _treeList = treeList
        End Sub

        ''' <summary>Shows the items at a point of the TreeList.</summary>
        Public Sub Show(location As Point)
            ShowPopup(_treeList, location)
        End Sub
    End Class

End Namespace
