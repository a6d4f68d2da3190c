Imports System.ComponentModel

''' <summary>A radio button bound to a column: checked when the row's BCGfield holds its Tag; saving writes BCGfield=Tag.</summary>
Public Class RadioButtonDORVANEX
    Inherits RadioButton

    Public Property BCGfield As String

    Public Sub New(ByVal container As IContainer)
        container.Add(Me)
    End Sub
End Class

''' <summary>A lookup combo: LookUp names the LK group of its items, Tag the column it edits.</summary>
Public Class ComboDORVANEX
    Inherits ComboBox

    Public Property LookUp As String
End Class

''' <summary>An item of ComboIcon: its text and the index of its image.</summary>
Public Class ComboBoxIconItem
    Public Property Text As String
    Public Property ImageIndex As Integer

    Public Sub New(ByVal text As String, ByVal imageIndex As Integer)
        Me.Text = text
        Me.ImageIndex = imageIndex
    End Sub

    Public Overrides Function ToString() As String
        Return Text
    End Function
End Class

''' <summary>A combo that draws each item's image from ImageList before its text.</summary>
Public Class ComboIcon
    Inherits ComboBox

    Public Property ImageList As ImageList

    Public Sub New()
        DrawMode = DrawMode.OwnerDrawFixed
    End Sub

    Protected Overrides Sub OnDrawItem(ByVal e As DrawItemEventArgs)
        DrawIconItem(e, If(e.Index >= 0, Items(e.Index), Nothing), ImageList, Font)
        MyBase.OnDrawItem(e)
    End Sub

    ''' <summary>Draws an item: the image of a ComboBoxIconItem (when the list has it), then the text.</summary>
    Friend Shared Sub DrawIconItem(ByVal e As DrawItemEventArgs, ByVal item As Object, ByVal images As ImageList, ByVal font As Font)
        e.DrawBackground()
        If item Is Nothing Then Return
        Dim x As Integer = e.Bounds.Left
        Dim icon = TryCast(item, ComboBoxIconItem)
        If icon IsNot Nothing AndAlso images IsNot Nothing AndAlso icon.ImageIndex >= 0 AndAlso icon.ImageIndex < images.Images.Count Then
            e.Graphics.DrawImage(images.Images(icon.ImageIndex), x, e.Bounds.Top, e.Bounds.Height, e.Bounds.Height)
            x += e.Bounds.Height + 2
        End If
        Using b As New SolidBrush(e.ForeColor)
            e.Graphics.DrawString(item.ToString, font, b, x, e.Bounds.Top)
        End Using
    End Sub
End Class

''' <summary>A list box drawn by its owner (the designer sets OwnerDrawFixed): each item's text.</summary>
Public Class ListBoxIcon
    Inherits ListBox

    Public Sub New(ByVal container As IContainer)
        container.Add(Me)
    End Sub

    Protected Overrides Sub OnDrawItem(ByVal e As DrawItemEventArgs)
        ComboIcon.DrawIconItem(e, If(e.Index >= 0, Items(e.Index), Nothing), Nothing, Font)
        MyBase.OnDrawItem(e)
    End Sub
End Class
