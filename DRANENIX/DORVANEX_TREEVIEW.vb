Namespace Global.TreeViewColumnsProject

    ''' <summary>A tree view under a row of column headers (four to start with; Columns.Add adds more).</summary>
    Public Class DORVANEX_TREEVIEW
        Inherits UserControl

        ''' <summary>
        ''' The header is a ListView strip used only for its column titles, 22 pixels high; it holds
        ''' no items and its titles cannot be clicked.
        ''' </summary>
        Private ReadOnly header As New ListView With {.View = View.Details, .Dock = DockStyle.Top, .Height = 22, .HeaderStyle = ColumnHeaderStyle.Nonclickable}
        Public ReadOnly Property TreeView As New TreeView With {.Dock = DockStyle.Fill}

        Public Sub New()
            For i = 1 To 4
                header.Columns.Add("", 100, HorizontalAlignment.Left)
            Next
            ' Docking lays out the last-added control first, so adding the header last gives it
            ' the top strip and leaves the tree to fill the rest.
            Controls.Add(TreeView)
            Controls.Add(header)
        End Sub

        ''' <summary>
        ''' Hands out the header's own collection, so columns added or resized through it change the
        ''' header directly.
        ''' </summary>
        Public ReadOnly Property Columns As ListView.ColumnHeaderCollection
            Get
                Return header.Columns
            End Get
        End Property
    End Class

End Namespace
