''' <summary>
''' The photos of one outlet: the files &lt;OUTL_ID&gt;A.JPG, &lt;OUTL_ID&gt;B.JPG ... under Photos_Dir (a
''' folder or a web address) that exist.
''' </summary>
Public Class MyPhotos1
    Inherits Form

    Friend flpPhotos As New FlowLayoutPanel With {.Name = "flpPhotos", .Dock = DockStyle.Fill, .AutoScroll = True}

    Public Sub New()
        Text = "Photos"
        ClientSize = New Size(820, 420)
        Controls.Add(flpPhotos)
    End Sub

    ''' <summary>
    ''' Each call clears the panel and tries letters A to F in order. A photo is added only if its
    ''' file loads, first with .JPG and then with .jpg.
    ''' </summary>
    Public Sub iniID(id As Integer)
        Text = "Photos of outlet " & id
        flpPhotos.Controls.Clear()
        For Each letter As String In {"A", "B", "C", "D", "E", "F"}
            Dim pic As New PictureBox With {.Size = New Size(400, 300), .SizeMode = PictureBoxSizeMode.Zoom}
            Try
                ' Photos_Dir is joined straight to the id, so it must end with its own separator.
                pic.Load(Photos_Dir & id & letter & ".JPG")
            Catch
                Try
                    pic.Load(Photos_Dir & id & letter & ".jpg")
                Catch
                    ' A picture box that fails both names is disposed and left out.
                    pic.Dispose()
                    Continue For
                End Try
            End Try
            flpPhotos.Controls.Add(pic)
        Next
        ' This label appears only when none of the six files loaded.
        If flpPhotos.Controls.Count = 0 Then flpPhotos.Controls.Add(New Label With {.Text = "No Picture available for outlet " & id, .AutoSize = True})
    End Sub
End Class
