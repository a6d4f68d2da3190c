' Stand-in for Syncfusion.Windows.Forms.Tools.MultiColumnTreeView (paid licence, not to be used): the
' MultiColumnTreeView control with its TreeNodeAdv nodes, TreeNodeAdvSubItem cells, TreeColumnAdv columns and
' style objects, as TACTIC_MAIN uses them. An owner-drawn control on plain WinForms: a header row of columns,
' then one row per visible node with plus/minus, check box, left/open/closed images, text and right images
' in the first column and the node's sub-items in the next ones. Nodes expand (BeforeExpand, cancelable) and
' check (AfterCheck) by mouse, keyboard or code; top-level nodes are at Level 1.
Imports System.ComponentModel
Imports Syncfusion.Drawing

Namespace Syncfusion.Windows.Forms.Tools.MultiColumnTreeView

    Public Class TreeNodeAdvStyleInfo
        Public Property Background As BrushInfo
        Public Property CheckBoxTickThickness As Integer
        Public Property CheckColor As Color = Color.Black
        Public Property DisabledCheckColor As Color
        Public Property DisabledOptionButtonColor As Color
        Public Property HoverCheckColor As Color
        Public Property HoverOptionButtonColor As Color
        Public Property IntermediateCheckColor As Color
        Public Property IntermediateDisabledCheckColor As Color
        Public Property IntermediateHoverCheckColor As Color
        Public Property OptionButtonColor As Color
        Public Property SelectedOptionButtonColor As Color
        Public Property ShowOptionButton As Boolean
    End Class

    ''' <summary>
    ''' This class and TreeColumnAdvStyleInfo below have no members in this stub, whereas the
    ''' Syncfusion style info classes hold the appearance settings for sub-item cells and columns.
    ''' </summary>
    Public Class TreeNodeAdvSubItemStyleInfo
    End Class

    Public Class TreeColumnAdvStyleInfo
    End Class

    ''' <summary>A named base style; the one named "Standard" gives the check marks their colour.</summary>
    Public Class StyleNamePair
        Public Sub New(ByVal name As String, ByVal style As Object)
            Me.Name = name
            Me.Style = style
        End Sub
        Public ReadOnly Property Name As String
        Public ReadOnly Property Style As Object
    End Class

    Public Class TreeViewThemeStyle
        Public ReadOnly Property TreeNodeAdvStyle As New TreeNodeAdvStyleInfo
    End Class

    Public Class TreeColumnAdv
        Public Property Text As String = ""
        Public Property HelpText As String
        Public Property Width As Integer = 150
        Public Property Highlighted As Boolean
        Public Property Background As BrushInfo
        Public Property AreaBackground As BrushInfo
        Public Property BorderStyle As BorderStyle
        Public Property Border3DStyle As Border3DStyle
        Public Property HorizontalAlignment As StringAlignment
    End Class

    Public Class TreeNodeAdvSubItem
        Public Property Text As String = ""
        Public Property HelpText As String
        Public Property Alignment As StringAlignment
        Public Property RightImage As Image
        Public Property RightImageIndices As Integer()
    End Class

    Public Class TreeNodeAdvEventArgs
        Inherits EventArgs
        Public Sub New(ByVal node As TreeNodeAdv)
            Me.Node = node
        End Sub
        Public ReadOnly Property Node As TreeNodeAdv
    End Class

    Public Class TreeViewAdvCancelableNodeEventArgs
        Inherits CancelEventArgs
        Public Sub New(ByVal node As TreeNodeAdv)
            Me.Node = node
        End Sub
        Public ReadOnly Property Node As TreeNodeAdv
    End Class

    Public Class TreeNodeAdvCollection
        Inherits System.Collections.ObjectModel.Collection(Of TreeNodeAdv)
        Private ReadOnly ownerNode As TreeNodeAdv
        Private ReadOnly ownerTree As MultiColumnTreeView

        Friend Sub New(ByVal node As TreeNodeAdv, ByVal tree As MultiColumnTreeView)
            ownerNode = node
            ownerTree = tree
        End Sub

        Public Sub AddRange(ByVal nodes As TreeNodeAdv())
            For Each n As TreeNodeAdv In nodes
                Add(n)
            Next
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As TreeNodeAdv)
            MyBase.InsertItem(index, item)
            item.parentNode = ownerNode
            item.topTree = ownerTree
            Changed()
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            Me(index).parentNode = Nothing
            Me(index).topTree = Nothing
            MyBase.RemoveItem(index)
            Changed()
        End Sub

        Protected Overrides Sub ClearItems()
            For Each n As TreeNodeAdv In Me
                n.parentNode = Nothing
                n.topTree = Nothing
            Next
            MyBase.ClearItems()
            Changed()
        End Sub

        Private Sub Changed()
            Dim t As MultiColumnTreeView = If(ownerNode Is Nothing, ownerTree, ownerNode.Tree)
            If t IsNot Nothing Then t.Invalidate()
        End Sub
    End Class

    Public Class TreeNodeAdv
        Friend parentNode As TreeNodeAdv
        Friend topTree As MultiColumnTreeView
        Private _expanded As Boolean
        Private _checked As Boolean

        Public Sub New()
            Nodes = New TreeNodeAdvCollection(Me, Nothing)
        End Sub

        Public Sub New(ByVal text As String)
            Me.New()
            Me.Text = text
        End Sub

        Public ReadOnly Property Nodes As TreeNodeAdvCollection
        Public ReadOnly Property SubItems As New List(Of TreeNodeAdvSubItem)
        ''' <summary>
        ''' When painting, this stub reads only Background from the node style; its check and
        ''' option-button colours and ShowOptionButton are stored but never drawn, whereas
        ''' Syncfusion draws the node with those style settings.
        ''' </summary>
        Public ReadOnly Property NodeStyle As New TreeNodeAdvStyleInfo
        Public Property Text As String = ""
        Public Property Tag As Object
        ''' <summary>Row height in pixels; 0 takes the tree's default.</summary>
        Public Property Height As Integer
        Public Property LeftImage As Image
        Public Property OpenImage As Image
        Public Property ClosedImage As Image
        Public Property RightImage As Image
        Public Property RightImageIndices As Integer()
        Public Property ShowPlusMinus As Boolean = True
        ''' <summary>Set once the node has been expanded; the code clears it to have a node built again.</summary>
        Public Property ExpandedOnce As Boolean

        Public ReadOnly Property Parent As TreeNodeAdv
            Get
                Return parentNode
            End Get
        End Property

        Public ReadOnly Property Level As Integer
            Get
                Return If(parentNode Is Nothing, 1, parentNode.Level + 1)
            End Get
        End Property

        Friend ReadOnly Property Tree As MultiColumnTreeView
            Get
                Return If(parentNode Is Nothing, topTree, parentNode.Tree)
            End Get
        End Property

        ''' <summary>Changing it raises the tree's AfterCheck.</summary>
        Public Property Checked As Boolean
            Get
                Return _checked
            End Get
            Set(ByVal value As Boolean)
                If value = _checked Then Exit Property
                _checked = value
                Dim t As MultiColumnTreeView = Tree
                If t IsNot Nothing Then
                    t.OnAfterCheck(New TreeNodeAdvEventArgs(Me))
                    t.Invalidate()
                End If
            End Set
        End Property

        ''' <summary>Expanding raises the tree's BeforeExpand first (also for a node without children yet); a cancel keeps it closed.</summary>
        Public Property Expanded As Boolean
            Get
                Return _expanded
            End Get
            Set(ByVal value As Boolean)
                If value = _expanded Then Exit Property
                Dim t As MultiColumnTreeView = Tree
                If value AndAlso t IsNot Nothing Then
                    Dim e As New TreeViewAdvCancelableNodeEventArgs(Me)
                    t.OnBeforeExpand(e)
                    If e.Cancel Then Exit Property
                End If
                _expanded = value
                If value Then ExpandedOnce = True
                If t IsNot Nothing Then t.Invalidate()
            End Set
        End Property

        Public Sub Expand()
            Expanded = True
        End Sub
    End Class

    Public Class MultiColumnTreeView
        Inherits ScrollableControl
        Implements ISupportInitialize

        Private Const Indent As Integer = 16
        Private Const GlyphSize As Integer = 9
        Private Const CheckSize As Integer = 13

        Private Structure Row
            Public Node As TreeNodeAdv
            Public Top As Integer
            Public Height As Integer
        End Structure

        Private Enum HitPart
            None
            Glyph
            Check
            Cell
        End Enum

        Private ReadOnly rows As New List(Of Row)
        Private updating As Integer
        Private _selected As TreeNodeAdv
        Private hover As TreeNodeAdv

        Public Event BeforeExpand(ByVal sender As Object, ByVal e As TreeViewAdvCancelableNodeEventArgs)
        Public Event AfterCheck(ByVal sender As Object, ByVal e As TreeNodeAdvEventArgs)

        Public ReadOnly Property Nodes As TreeNodeAdvCollection
        Public ReadOnly Property Columns As New List(Of TreeColumnAdv)
        ''' <summary>
        ''' When painting, this stub reads only CheckColor from the pair named "Standard" and
        ''' ignores any other base style settings, whereas in Syncfusion the settings of a base
        ''' style apply to the nodes that use it.
        ''' </summary>
        Public ReadOnly Property BaseStylePairs As New List(Of StyleNamePair)
        Public ReadOnly Property ThemeStyle As New TreeViewThemeStyle
        ''' <summary>Shows a column's HelpText while the mouse is over its header.</summary>
        Public ReadOnly Property HelpTextControl As New TreeTipLabel
        ''' <summary>Shows a node's or sub-item's HelpText while the mouse is over it.</summary>
        Public ReadOnly Property ToolTipControl As New TreeTipLabel
        Public Property LeftImageList As ImageList
        Public Property RightImageList As ImageList
        Public Property HeaderHeight As Integer = 24
        Public Property BackgroundColor As BrushInfo
        Public Property ColumnsHeaderBackground As BrushInfo
        Public Property ShowCheckBoxes As Boolean
        ''' <summary>
        ''' Stored only: this stub never draws option buttons, unlike Syncfusion, where this shows
        ''' an option button on the nodes.
        ''' </summary>
        Public Property ShowOptionButtons As Boolean
        ''' <summary>
        ''' Stored only, as is ShowRootLines below: this stub draws no connecting lines between
        ''' nodes, unlike Syncfusion, where these draw the tree lines between children and parents
        ''' and between the root nodes.
        ''' </summary>
        Public Property ShowLines As Boolean
        Public Property ShowRootLines As Boolean
        ''' <summary>
        ''' Stored only: this stub always draws node and cell text on a single line with an ellipsis
        ''' and keeps each row at its fixed height, whereas Syncfusion grows a row to fit multi-line
        ''' text when this is set.
        ''' </summary>
        Public Property AutoAdjustMultiLineHeight As Boolean
        Public Property NodeHoverColor As Color
        Public Property BeforeTouchSize As Size

        Public Sub New()
            Nodes = New TreeNodeAdvCollection(Nothing, Me)
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint Or ControlStyles.Selectable, True)
            AutoScroll = True
            Controls.Add(HelpTextControl)
            Controls.Add(ToolTipControl)
        End Sub

        Public Property SelectedNode As TreeNodeAdv
            Get
                Return _selected
            End Get
            Set(ByVal value As TreeNodeAdv)
                _selected = value
                Invalidate()
            End Set
        End Property

        Friend Sub OnBeforeExpand(ByVal e As TreeViewAdvCancelableNodeEventArgs)
            RaiseEvent BeforeExpand(Me, e)
        End Sub

        Friend Sub OnAfterCheck(ByVal e As TreeNodeAdvEventArgs)
            RaiseEvent AfterCheck(Me, e)
        End Sub

        ''' <summary>Stops repainting until EndUpdate.</summary>
        Public Sub BeginUpdate()
            updating += 1
        End Sub

        Public Sub EndUpdate()
            If updating > 0 Then updating -= 1
            If updating = 0 Then Invalidate()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            BeginUpdate()
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            EndUpdate()
        End Sub

        Public Sub CollapseAll()
            CollapseAll(Nodes)
        End Sub

        Private Sub CollapseAll(ByVal list As TreeNodeAdvCollection)
            For Each n As TreeNodeAdv In list
                CollapseAll(n.Nodes)
                n.Expanded = False
            Next
        End Sub

        ''' <summary>The node whose row is at this point (client coordinates), or Nothing.</summary>
        Public Function GetNodeAtPoint(ByVal pt As Point) As TreeNodeAdv
            Dim i As Integer = RowAt(pt.Y)
            Return If(i < 0, Nothing, rows(i).Node)
        End Function

        ' ---- layout ----

        Private ReadOnly Property DefaultRowHeight As Integer
            Get
                Return Math.Max(Font.Height + 6, 20)
            End Get
        End Property

        Private Sub BuildRows()
            rows.Clear()
            Dim y As Integer = 0
            AddRows(Nodes, y)
        End Sub

        Private Sub AddRows(ByVal list As TreeNodeAdvCollection, ByRef y As Integer)
            For Each n As TreeNodeAdv In list
                Dim h As Integer = If(n.Height > 0, n.Height, DefaultRowHeight)
                rows.Add(New Row With {.Node = n, .Top = y, .Height = h})
                y += h
                If n.Expanded Then AddRows(n.Nodes, y)
            Next
        End Sub

        Private Function ColumnWidths() As Integer()
            If Columns.Count = 0 Then Return New Integer() {ClientSize.Width}
            Return Columns.Select(Function(c) c.Width).ToArray()
        End Function

        Private Function RowAt(ByVal y As Integer) As Integer
            BuildRows()
            Dim ry As Integer = y - HeaderHeight - AutoScrollPosition.Y
            If y < HeaderHeight Then Return -1
            For i As Integer = 0 To rows.Count - 1
                If ry >= rows(i).Top AndAlso ry < rows(i).Top + rows(i).Height Then Return i
            Next
            Return -1
        End Function

        Private Function GlyphLeft(ByVal n As TreeNodeAdv) As Integer
            Return AutoScrollPosition.X + (n.Level - 1) * Indent + 3
        End Function

        Private Function CheckLeft(ByVal n As TreeNodeAdv) As Integer
            Return GlyphLeft(n) + GlyphSize + 5
        End Function

        Private Function HitTest(ByVal pt As Point, ByRef node As TreeNodeAdv, ByRef column As Integer) As HitPart
            node = Nothing
            column = -1
            Dim i As Integer = RowAt(pt.Y)
            If i < 0 Then Return HitPart.None
            node = rows(i).Node
            Dim x As Integer = AutoScrollPosition.X
            Dim widths As Integer() = ColumnWidths()
            For c As Integer = 0 To widths.Length - 1
                If pt.X >= x AndAlso pt.X < x + widths(c) Then column = c
                x += widths(c)
            Next
            If column <> 0 Then Return If(column < 0, HitPart.None, HitPart.Cell)
            If node.Nodes.Count > 0 AndAlso node.ShowPlusMinus AndAlso pt.X >= GlyphLeft(node) - 2 AndAlso pt.X < GlyphLeft(node) + GlyphSize + 2 Then Return HitPart.Glyph
            If ShowCheckBoxes AndAlso pt.X >= CheckLeft(node) AndAlso pt.X < CheckLeft(node) + CheckSize Then Return HitPart.Check
            Return HitPart.Cell
        End Function

        ' ---- painting ----

        Private Function CheckColor() As Color
            For Each p As StyleNamePair In BaseStylePairs
                If p.Name = "Standard" AndAlso TypeOf p.Style Is TreeNodeAdvStyleInfo Then Return DirectCast(p.Style, TreeNodeAdvStyleInfo).CheckColor
            Next
            Return ForeColor
        End Function

        Private Shared Function AlignFlags(ByVal a As StringAlignment) As TextFormatFlags
            Select Case a
                Case StringAlignment.Center : Return TextFormatFlags.HorizontalCenter
                Case StringAlignment.Far : Return TextFormatFlags.Right
                Case Else : Return TextFormatFlags.Left
            End Select
        End Function

        ' Draws the right images at the right end of a cell and returns the width they took.
        Private Function DrawRightImages(ByVal g As Graphics, ByVal cell As Rectangle, ByVal image As Image, ByVal indices As Integer()) As Integer
            Dim images As New List(Of Image)
            If image IsNot Nothing Then images.Add(image)
            If indices IsNot Nothing AndAlso RightImageList IsNot Nothing Then
                For Each i As Integer In indices
                    If i >= 0 AndAlso i < RightImageList.Images.Count Then images.Add(RightImageList.Images(i))
                Next
            End If
            Dim x As Integer = cell.Right
            For Each im As Image In images
                Dim s As Integer = Math.Min(im.Height, cell.Height - 2)
                x -= s + 2
                g.DrawImage(im, New Rectangle(x, cell.Top + (cell.Height - s) \ 2, s, s))
            Next
            Return cell.Right - x
        End Function

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            If updating > 0 Then Exit Sub
            BuildRows()
            Dim widths As Integer() = ColumnWidths()
            Dim totalW As Integer = widths.Sum()
            Dim totalH As Integer = If(rows.Count = 0, 0, rows(rows.Count - 1).Top + rows(rows.Count - 1).Height)
            Dim needed As New Size(totalW, HeaderHeight + totalH)
            If AutoScrollMinSize <> needed Then AutoScrollMinSize = needed

            Dim g As Graphics = e.Graphics
            Dim ox As Integer = AutoScrollPosition.X, oy As Integer = AutoScrollPosition.Y
            If BackgroundColor IsNot Nothing Then
                BackgroundColor.Fill(g, ClientRectangle)
            Else
                g.Clear(BackColor)
            End If
            Dim x As Integer = ox
            For c As Integer = 0 To Columns.Count - 1
                If Columns(c).AreaBackground IsNot Nothing Then Columns(c).AreaBackground.Fill(g, New Rectangle(x, HeaderHeight, widths(c), ClientSize.Height - HeaderHeight))
                x += widths(c)
            Next

            Dim tick As Color = CheckColor()
            For Each r As Row In rows
                Dim top As Integer = HeaderHeight + oy + r.Top
                If top + r.Height < HeaderHeight OrElse top > ClientSize.Height Then Continue For
                Dim n As TreeNodeAdv = r.Node
                Dim rowRect As New Rectangle(ox, top, totalW, r.Height)
                Dim textColor As Color = ForeColor
                If n Is _selected Then
                    g.FillRectangle(SystemBrushes.Highlight, rowRect)
                    textColor = SystemColors.HighlightText
                ElseIf n Is hover AndAlso Not NodeHoverColor.IsEmpty Then
                    Using b As New SolidBrush(NodeHoverColor)
                        g.FillRectangle(b, rowRect)
                    End Using
                ElseIf n.NodeStyle.Background IsNot Nothing Then
                    n.NodeStyle.Background.Fill(g, rowRect)
                End If

                ' first column: the tree part
                Dim cell As New Rectangle(ox, top, widths(0), r.Height)
                g.SetClip(Rectangle.Intersect(cell, New Rectangle(0, HeaderHeight, ClientSize.Width, ClientSize.Height)))
                Dim mid As Integer = top + r.Height \ 2
                If n.Nodes.Count > 0 AndAlso n.ShowPlusMinus Then
                    Dim gx As Integer = GlyphLeft(n), gy As Integer = mid - GlyphSize \ 2
                    g.FillRectangle(Brushes.White, gx, gy, GlyphSize - 1, GlyphSize - 1)
                    g.DrawRectangle(Pens.Gray, gx, gy, GlyphSize - 1, GlyphSize - 1)
                    g.DrawLine(Pens.Black, gx + 2, mid, gx + GlyphSize - 3, mid)
                    If Not n.Expanded Then g.DrawLine(Pens.Black, gx + GlyphSize \ 2, gy + 2, gx + GlyphSize \ 2, gy + GlyphSize - 3)
                End If
                Dim ix As Integer = CheckLeft(n)
                If ShowCheckBoxes Then
                    Dim box As New Rectangle(ix, mid - CheckSize \ 2, CheckSize - 1, CheckSize - 1)
                    g.FillRectangle(Brushes.White, box)
                    g.DrawRectangle(Pens.Gray, box)
                    If n.Checked Then
                        Using p As New Pen(tick, 2)
                            g.DrawLines(p, New Point() {New Point(box.X + 3, mid), New Point(box.X + 5, box.Bottom - 3), New Point(box.Right - 3, box.Y + 3)})
                        End Using
                    End If
                    ix += CheckSize + 3
                End If
                For Each im As Image In {n.LeftImage, If(n.Expanded, n.OpenImage, n.ClosedImage)}
                    If im Is Nothing Then Continue For
                    Dim s As Integer = Math.Min(im.Height, r.Height - 2)
                    g.DrawImage(im, New Rectangle(ix, mid - s \ 2, s, s))
                    ix += s + 3
                Next
                Dim rw As Integer = DrawRightImages(g, cell, n.RightImage, n.RightImageIndices)
                TextRenderer.DrawText(g, n.Text, Font, New Rectangle(ix, top, cell.Right - rw - ix, r.Height), textColor,
                                      TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis Or TextFormatFlags.SingleLine)

                ' next columns: the sub-items
                x = ox + widths(0)
                For c As Integer = 1 To widths.Length - 1
                    cell = New Rectangle(x, top, widths(c), r.Height)
                    x += widths(c)
                    If c - 1 >= n.SubItems.Count Then Continue For
                    Dim si As TreeNodeAdvSubItem = n.SubItems(c - 1)
                    g.SetClip(Rectangle.Intersect(cell, New Rectangle(0, HeaderHeight, ClientSize.Width, ClientSize.Height)))
                    rw = DrawRightImages(g, cell, si.RightImage, si.RightImageIndices)
                    TextRenderer.DrawText(g, si.Text, Font, New Rectangle(cell.X + 2, top, cell.Width - rw - 4, r.Height), textColor,
                                          AlignFlags(si.Alignment) Or TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis Or TextFormatFlags.SingleLine)
                Next
                g.ResetClip()
            Next

            ' header row, fixed at the top
            x = ox
            For c As Integer = 0 To Columns.Count - 1
                Dim col As TreeColumnAdv = Columns(c)
                Dim hr As New Rectangle(x, 0, widths(c), HeaderHeight)
                x += widths(c)
                Dim bg As BrushInfo = If(col.Background, ColumnsHeaderBackground)
                If bg IsNot Nothing Then
                    bg.Fill(g, hr)
                Else
                    g.FillRectangle(SystemBrushes.Control, hr)
                End If
                TextRenderer.DrawText(g, col.Text, Font, Rectangle.Inflate(hr, -3, 0), ForeColor,
                                      AlignFlags(col.HorizontalAlignment) Or TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
                If col.BorderStyle = BorderStyle.Fixed3D Then
                    ControlPaint.DrawBorder3D(g, hr, col.Border3DStyle)
                ElseIf col.BorderStyle = BorderStyle.FixedSingle Then
                    g.DrawRectangle(SystemPens.ControlDark, hr.X, hr.Y, hr.Width - 1, hr.Height - 1)
                End If
            Next
            MyBase.OnPaint(e)
        End Sub

        ' ---- mouse and keyboard ----

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            Focus()
            Dim n As TreeNodeAdv = Nothing, c As Integer
            Dim part As HitPart = HitTest(e.Location, n, c)
            If part = HitPart.Glyph AndAlso e.Button = MouseButtons.Left Then
                n.Expanded = Not n.Expanded
            ElseIf part = HitPart.Check AndAlso e.Button = MouseButtons.Left Then
                n.Checked = Not n.Checked
            ElseIf part <> HitPart.None Then
                SelectedNode = n
            End If
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseDoubleClick(ByVal e As MouseEventArgs)
            Dim n As TreeNodeAdv = Nothing, c As Integer
            If HitTest(e.Location, n, c) = HitPart.Cell AndAlso n.Nodes.Count > 0 Then n.Expanded = Not n.Expanded
            MyBase.OnMouseDoubleClick(e)
        End Sub

        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            Dim n As TreeNodeAdv = Nothing, c As Integer
            Dim part As HitPart = HitTest(e.Location, n, c)
            If n IsNot hover Then
                hover = n
                Invalidate()
            End If
            Dim tip As String = Nothing
            If part = HitPart.Cell AndAlso c > 0 AndAlso c - 1 < n.SubItems.Count Then tip = n.SubItems(c - 1).HelpText
            ShowTip(ToolTipControl, tip, e.Location)
            Dim help As String = Nothing
            If e.Y < HeaderHeight Then
                Dim x As Integer = AutoScrollPosition.X
                For Each col As TreeColumnAdv In Columns
                    If e.X >= x AndAlso e.X < x + col.Width Then help = col.HelpText
                    x += col.Width
                Next
            End If
            ShowTip(HelpTextControl, help, e.Location)
        End Sub

        Private Sub ShowTip(ByVal label As TreeTipLabel, ByVal text As String, ByVal at As Point)
            If String.IsNullOrEmpty(text) Then
                label.Visible = False
            Else
                label.Text = text
                label.Location = New Point(Math.Max(0, Math.Min(at.X + 12, ClientSize.Width - label.Width)), at.Y + 18)
                label.Visible = True
                label.BringToFront()
            End If
        End Sub

        Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
            MyBase.OnMouseLeave(e)
            hover = Nothing
            ToolTipControl.Visible = False
            HelpTextControl.Visible = False
            Invalidate()
        End Sub

        Protected Overrides Sub OnScroll(ByVal se As ScrollEventArgs)
            MyBase.OnScroll(se)
            Invalidate()
        End Sub

        Protected Overrides Sub OnMouseWheel(ByVal e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            Invalidate()
        End Sub

        Protected Overrides Function IsInputKey(ByVal keyData As Keys) As Boolean
            Select Case keyData
                Case Keys.Up, Keys.Down, Keys.Left, Keys.Right : Return True
            End Select
            Return MyBase.IsInputKey(keyData)
        End Function

        ''' <summary>Up/Down move the selection, Right/Left expand/collapse it, Space checks it.</summary>
        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            BuildRows()
            Dim i As Integer = rows.FindIndex(Function(r) r.Node Is _selected)
            Select Case e.KeyCode
                Case Keys.Up : If i > 0 Then SelectedNode = rows(i - 1).Node
                Case Keys.Down : If i < rows.Count - 1 Then SelectedNode = rows(i + 1).Node
                Case Keys.Right : If _selected IsNot Nothing Then _selected.Expanded = True
                Case Keys.Left : If _selected IsNot Nothing Then _selected.Expanded = False
                Case Keys.Space : If _selected IsNot Nothing AndAlso ShowCheckBoxes Then _selected.Checked = Not _selected.Checked
            End Select
        End Sub
    End Class

End Namespace
