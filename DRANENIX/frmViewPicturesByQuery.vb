''' <summary>The first photo (&lt;OUTL_ID&gt;A.JPG under Photos_Dir) of each outlet that meets a condition on OUTL.</summary>
Public Class frmViewPicturesByQuery
    Inherits Form

    ''' <summary>
    ''' Its text is placed after "where" in the OUTL query unchanged, so it must be a valid
    ''' condition such as the default OUTL_ID &gt; 0.
    ''' </summary>
    Friend txtWhere As New TextBox With {.Name = "txtWhere", .Dock = DockStyle.Top, .Text = "OUTL_ID > 0"}
    Friend WithEvents btnRun As New Button With {.Name = "btnRun", .Text = "Show", .Dock = DockStyle.Top}
    Friend flpPhotos As New FlowLayoutPanel With {.Name = "flpPhotos", .Dock = DockStyle.Fill, .AutoScroll = True}

    Public Sub New()
        Text = "Pictures by Query"
        ClientSize = New Size(840, 500)
        ' Docked controls added later sit higher, so the condition box is at the top, then the
        ' label and the button, and the photo panel fills the rest.
        Controls.AddRange({flpPhotos, btnRun, New Label With {.Text = "Select OUTL where:", .Dock = DockStyle.Top}, txtWhere})
    End Sub

    Private Sub btnRun_Click(sender As Object, e As EventArgs) Handles btnRun.Click
        flpPhotos.Controls.Clear()
        Dim tb As DataTable = BD.QueryView("select OUTL_ID, OUTL_NAME from OUTL where " & txtWhere.Text & " order by OUTL_ID")
        For Each r As DataRow In tb.Rows
            Dim pic As New PictureBox With {.Size = New Size(200, 150), .SizeMode = PictureBoxSizeMode.Zoom, .Tag = r("OUTL_ID")}
            Try
                ' Load throws when the file is missing or unreadable, and that outlet is then
                ' skipped with its PictureBox disposed.
                pic.Load(Photos_Dir & r("OUTL_ID") & "A.JPG")
            Catch
                pic.Dispose()
                Continue For
            End Try
            Dim box As New GroupBox With {.Text = r("OUTL_ID") & " / " & NZ(r("OUTL_NAME"), ""), .Size = New Size(210, 175)}
            pic.Location = New Point(5, 18)
            box.Controls.Add(pic)
            flpPhotos.Controls.Add(box)
        Next
        ' For example, 30 matching outlets with 12 readable photos give "12 of 30 outlets".
        Text = "Pictures by Query: " & flpPhotos.Controls.Count & " of " & tb.Rows.Count & " outlets"
    End Sub
End Class
