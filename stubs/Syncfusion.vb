' Stand-in for Syncfusion Essential Studio for WinForms (paid licence, not to be used): MetroForm and
' CaptionImage (Syncfusion.Windows.Forms), BrushInfo and GradientStyle (Syncfusion.Drawing), and the tool-strip
' family, ToolTipInfo and TreeViewAdv of Syncfusion.Windows.Forms.Tools, each built on plain WinForms with only
' the members TACTIC_MAIN, frmTASummaryFields, frm_DORVANEXMain and FrmAreasControl use.
' The MultiColumnTreeView family is in MultiColumnTreeView.vb.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D

Namespace Syncfusion.Drawing

    Public Enum GradientStyle
        None = 0
        Horizontal = 1
        Vertical = 2
    End Enum

    ''' <summary>A solid colour or a two-colour gradient that the controls here fill areas with.</summary>
    Public Class BrushInfo
        Private ReadOnly style As GradientStyle
        Private ReadOnly c1 As Color
        Private ReadOnly c2 As Color

        Public Sub New(ByVal color As Color)
            Me.New(GradientStyle.None, color, color)
        End Sub

        Public Sub New(ByVal style As GradientStyle, ByVal foreColor As Color, ByVal backColor As Color)
            Me.style = style
            c1 = foreColor
            c2 = backColor
        End Sub

        Friend Sub Fill(ByVal g As Graphics, ByVal r As Rectangle)
            If r.Width <= 0 OrElse r.Height <= 0 Then Exit Sub
            If style = GradientStyle.None Then
                Using b As New SolidBrush(c1)
                    g.FillRectangle(b, r)
                End Using
            Else
                Dim mode As LinearGradientMode = If(style = GradientStyle.Vertical, LinearGradientMode.Vertical, LinearGradientMode.Horizontal)
                Using b As New LinearGradientBrush(r, c1, c2, mode)
                    g.FillRectangle(b, r)
                End Using
            End If
        End Sub
    End Class

End Namespace

Namespace Syncfusion.Windows.Forms

    ''' <summary>An image a MetroForm shows in its caption bar.</summary>
    Public Class CaptionImage
        Public Property Image As Image
        Public Property Location As Point
        Public Property Name As String
        Public Property Size As Size
    End Class

    ''' <summary>
    ''' A Form with a caption bar of its own colours: the system frame is replaced by a caption bar drawn
    ''' here (CaptionBarColor, CaptionFont, CaptionForeColor, the CaptionImages and the title) and a border
    ''' of BorderColor and BorderThickness. Dragging the caption moves the window, dragging the left, right
    ''' or bottom edge resizes it, and the caption's buttons close, maximize/restore and minimize it.
    ''' ClientSize stays the area below the caption, as with a system frame.
    ''' </summary>
    Public Class MetroForm
        Inherits Form

        Private _captionBarColor As Color = Color.White
        Private _captionFont As Font = New Font("Segoe UI", 12.0!)
        Private _captionForeColor As Color = Color.Black
        Private _borderColor As Color = Color.Gray
        Private _borderThickness As Integer = 1
        Private dragFrom As Point?
        Private resizeEdges As AnchorStyles
        Private resizeFrom As Point
        Private resizeBounds As Rectangle
        Public ReadOnly Property CaptionImages As New List(Of CaptionImage)
        Public Property MetroColor As Color = Color.FromArgb(22, 165, 220)

        Public Sub New()
            FormBorderStyle = FormBorderStyle.None
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
            ApplyFrame()
        End Sub

        Public Property BorderColor As Color
            Get
                Return _borderColor
            End Get
            Set(ByVal value As Color)
                _borderColor = value
                Invalidate()
            End Set
        End Property

        Public Property BorderThickness As Integer
            Get
                Return _borderThickness
            End Get
            Set(ByVal value As Integer)
                _borderThickness = value
                ApplyFrame()
            End Set
        End Property

        Public Property CaptionBarColor As Color
            Get
                Return _captionBarColor
            End Get
            Set(ByVal value As Color)
                _captionBarColor = value
                Invalidate()
            End Set
        End Property

        Public Property CaptionForeColor As Color
            Get
                Return _captionForeColor
            End Get
            Set(ByVal value As Color)
                _captionForeColor = value
                Invalidate()
            End Set
        End Property

        Public Property CaptionFont As Font
            Get
                Return _captionFont
            End Get
            Set(ByVal value As Font)
                _captionFont = value
                ApplyFrame()
            End Set
        End Property

        Private ReadOnly Property CaptionHeight As Integer
            Get
                Return Math.Max(30, _captionFont.Height + 10)
            End Get
        End Property

        ' The caption and border take the top and edges of the window; docked controls stay inside.
        Private Sub ApplyFrame()
            Padding = New Padding(_borderThickness, CaptionHeight, _borderThickness, _borderThickness)
            Invalidate()
        End Sub

        Protected Overrides Sub SetClientSizeCore(ByVal x As Integer, ByVal y As Integer)
            MyBase.SetClientSizeCore(x + 2 * _borderThickness, y + CaptionHeight + _borderThickness)
        End Sub

        ' Close, maximize/restore and minimize buttons, from the right.
        Private Function CaptionButton(ByVal i As Integer) As Rectangle
            Return New Rectangle(ClientSize.Width - _borderThickness - (i + 1) * CaptionHeight, _borderThickness, CaptionHeight, CaptionHeight - _borderThickness)
        End Function

        Private Function EdgesAt(ByVal pt As Point) As AnchorStyles
            If WindowState <> FormWindowState.Normal OrElse pt.Y < CaptionHeight Then Return AnchorStyles.None
            Dim band As Integer = Math.Max(_borderThickness, 5)
            Dim edges As AnchorStyles = AnchorStyles.None
            If pt.X < band Then edges = edges Or AnchorStyles.Left
            If pt.X >= ClientSize.Width - band Then edges = edges Or AnchorStyles.Right
            If pt.Y >= ClientSize.Height - band Then edges = edges Or AnchorStyles.Bottom
            Return edges
        End Function

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            MyBase.OnTextChanged(e)
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g As Graphics = e.Graphics
            Using b As New SolidBrush(_captionBarColor)
                g.FillRectangle(b, New Rectangle(0, 0, ClientSize.Width, CaptionHeight))
            End Using
            Dim x As Integer = _borderThickness + 4
            For Each ci As CaptionImage In CaptionImages
                If ci.Image IsNot Nothing Then
                    Dim sz As Size = If(ci.Size.IsEmpty, ci.Image.Size, ci.Size)
                    g.DrawImage(ci.Image, New Rectangle(x + ci.Location.X, ci.Location.Y + (CaptionHeight - sz.Height) \ 2, sz.Width, sz.Height))
                    x += ci.Location.X + sz.Width + 4
                End If
            Next
            Dim textArea As New Rectangle(x, 0, CaptionButton(2).Left - x, CaptionHeight)
            TextRenderer.DrawText(g, Text, _captionFont, textArea, _captionForeColor, TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
            Dim glyphs As String() = {"X", If(WindowState = FormWindowState.Maximized, "=", "[ ]"), "_"}
            For i As Integer = 0 To 2
                TextRenderer.DrawText(g, glyphs(i), _captionFont, CaptionButton(i), _captionForeColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
            Next
            If _borderThickness > 0 Then
                Using p As New Pen(_borderColor, _borderThickness) With {.Alignment = PenAlignment.Inset}
                    g.DrawRectangle(p, New Rectangle(0, 0, ClientSize.Width, ClientSize.Height))
                End Using
            End If
        End Sub

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            If e.Button <> MouseButtons.Left Then Exit Sub
            resizeEdges = EdgesAt(e.Location)
            If resizeEdges <> AnchorStyles.None Then
                resizeFrom = Cursor.Position
                resizeBounds = Bounds
            ElseIf e.Y < CaptionHeight Then
                If CaptionButton(0).Contains(e.Location) Then
                    Close()
                ElseIf CaptionButton(1).Contains(e.Location) Then
                    WindowState = If(WindowState = FormWindowState.Maximized, FormWindowState.Normal, FormWindowState.Maximized)
                ElseIf CaptionButton(2).Contains(e.Location) Then
                    WindowState = FormWindowState.Minimized
                ElseIf WindowState = FormWindowState.Normal Then
                    dragFrom = e.Location
                End If
            End If
        End Sub

        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            If resizeEdges <> AnchorStyles.None Then
                Dim dx As Integer = Cursor.Position.X - resizeFrom.X, dy As Integer = Cursor.Position.Y - resizeFrom.Y
                Dim r As Rectangle = resizeBounds
                If (resizeEdges And AnchorStyles.Left) <> 0 Then r = New Rectangle(r.X + dx, r.Y, r.Width - dx, r.Height)
                If (resizeEdges And AnchorStyles.Right) <> 0 Then r.Width += dx
                If (resizeEdges And AnchorStyles.Bottom) <> 0 Then r.Height += dy
                Bounds = r
            ElseIf dragFrom.HasValue Then
                Location = New Point(Location.X + e.X - dragFrom.Value.X, Location.Y + e.Y - dragFrom.Value.Y)
            Else
                Dim edges As AnchorStyles = EdgesAt(e.Location)
                If edges = AnchorStyles.Bottom Then
                    Cursor = Cursors.SizeNS
                ElseIf edges = AnchorStyles.Left OrElse edges = AnchorStyles.Right Then
                    Cursor = Cursors.SizeWE
                ElseIf edges <> AnchorStyles.None Then
                    Cursor = If((edges And AnchorStyles.Left) <> 0, Cursors.SizeNESW, Cursors.SizeNWSE)
                Else
                    Cursor = Cursors.Default
                End If
            End If
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            dragFrom = Nothing
            resizeEdges = AnchorStyles.None
        End Sub
    End Class

End Namespace

Namespace Syncfusion.Windows.Forms.Tools

    ''' <summary>A ToolStrip (the designer sets Image to Nothing and Office12Mode off, the plain look).</summary>
    Public Class ToolStripEx
        Inherits ToolStrip
        Public Property Image As Image
        Public Property Office12Mode As Boolean

        Public Sub New()
            MyBase.New()
        End Sub
    End Class

    ''' <summary>A tool-strip item that toggles its Checked state when clicked.</summary>
    Public Class ToolStripCheckBox
        Inherits ToolStripButton

        Public Sub New()
            CheckOnClick = True
        End Sub
    End Class

    ''' <summary>A tool-strip item that is checked when clicked and unchecks the other radio buttons of its strip.</summary>
    Public Class ToolStripRadioButton
        Inherits ToolStripButton

        Protected Overrides Sub OnClick(ByVal e As EventArgs)
            Checked = True
            MyBase.OnClick(e)
        End Sub

        Protected Overrides Sub OnCheckedChanged(ByVal e As EventArgs)
            If Checked AndAlso Owner IsNot Nothing Then
                For Each item As ToolStripItem In Owner.Items
                    If item IsNot Me AndAlso TypeOf item Is ToolStripRadioButton Then DirectCast(item, ToolStripRadioButton).Checked = False
                Next
            End If
            MyBase.OnCheckedChanged(e)
        End Sub
    End Class

    ''' <summary>A button for a status strip.</summary>
    Public Class StatusStripButton
        Inherits ToolStripButton
    End Class

    Public Enum DockStyleEx
        Bottom = 2
    End Enum

    Public Class StatusStripEx
        Inherits StatusStrip
        Public Property BeforeTouchSize As Size
        Public Property MetroColor As Color

        Public Shadows Property Dock As DockStyleEx
            Get
                Return CType(MyBase.Dock, DockStyleEx)
            End Get
            Set(ByVal value As DockStyleEx)
                MyBase.Dock = CType(value, DockStyle)
            End Set
        End Property
    End Class

    ''' <summary>A tool-strip item that holds other tool-strip items (Items) in a strip of its own.</summary>
    Public Class ToolStripPanelItem
        Inherits ToolStripControlHost
        Private _transparent As Boolean

        Public Sub New()
            MyBase.New(New ToolStrip() With {.GripStyle = ToolStripGripStyle.Hidden, .Dock = DockStyle.None, .AutoSize = True, .Padding = Padding.Empty})
        End Sub

        Public ReadOnly Property Items As ToolStripItemCollection
            Get
                Return DirectCast(Control, ToolStrip).Items
            End Get
        End Property

        ''' <summary>When True the inner strip shows the background of the strip it sits on.</summary>
        Public Property Transparent As Boolean
            Get
                Return _transparent
            End Get
            Set(ByVal value As Boolean)
                _transparent = value
                Dim strip As ToolStrip = DirectCast(Control, ToolStrip)
                If value Then
                    strip.RenderMode = ToolStripRenderMode.System
                    strip.BackColor = Color.Transparent
                Else
                    strip.RenderMode = ToolStripRenderMode.ManagerRenderMode
                    strip.ResetBackColor()
                End If
            End Set
        End Property
    End Class

    Public Class StatusStripPanelItem
        Inherits ToolStripPanelItem
        Public Property UseStandardLayout As Boolean
    End Class

    ''' <summary>Tool-tip contents (the form keeps one but never fills or shows it).</summary>
    Public Class ToolTipInfo
    End Class

    ''' <summary>The label a tree shows its tool tips and help texts in.</summary>
    Public Class TreeTipLabel
        Inherits Label
        Public Property BaseThemeName As String

        Public Sub New()
            Visible = False
            AutoSize = True
        End Sub
    End Class

    Public Enum TreeStyle
        [Default] = 0
    End Enum

    Public Class TreeNodeAdvChildStyle
        Public Property EnsureDefaultOptionedChild As Boolean
    End Class

    Public Class TreeNodeAdv
        Inherits TreeNode
        Public ReadOnly Property ChildStyle As New TreeNodeAdvChildStyle
        Public Property EnsureDefaultOptionedChild As Boolean
        Public Property MultiLine As Boolean
        Public Property PlusMinusSize As Size
        Public Property ShowLine As Boolean
    End Class

    Public Class TreeViewAdv
        Inherits TreeView
        Implements ISupportInitialize
        Public Property CanSelectDisabledNode As Boolean
        Public Property MetroColor As Color
        Public Property ShowFocusRect As Boolean
        Public Property Style As TreeStyle
        Public ReadOnly Property HelpTextControl As New TreeTipLabel
        Public ReadOnly Property ToolTipControl As New TreeTipLabel

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            BeginUpdate()
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            EndUpdate()
        End Sub
    End Class

End Namespace
