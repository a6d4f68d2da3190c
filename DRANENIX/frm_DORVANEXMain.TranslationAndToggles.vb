' Partial main-form code that translates visible captions, opens child windows bound to the
' DORVANEXMap control, and turns check boxes into the shared mode flags (isMoveOutl, isMoveTraff,
' isMoveDemo, the create flags, isDistcalc) that other map code reads. The three move check boxes
' clear each other, so at most one move mode is on at a time. Closing asks for confirmation, then
' saves the map's position, zoom and map type to My.Settings before closing FrmStart. Polygon
' hover events keep currentPolygon in step with the pointer. The rest loads brand logos into
' photoList with names in PhotoListName, and draws point-of-interest rows from the database as
' green squares.
Imports System.Collections.ObjectModel
Imports System.Data.Odbc
Imports MySql.Data.MySqlClient
Imports DRANENIX.Demo.WindowsForms.CustomMarkers
Imports System.Math
Imports GMap.NET
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.Markers

Partial Public Class frm_DORVANEXMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only the form's direct controls are visited, plus one level inside each GroupBox; controls
    ''' nested deeper are left as they are. Each caption is replaced by Translated_Str of its
    ''' current text, so a second run passes already translated text back through Translated_Str.
    ''' </summary>
    Public Sub translation() Handles TranslationsToolStripMenuItem.Click
        For Each c As Control In Me.Controls
            If TypeName(c) = "GroupBox" Then
                Dim grp As Control = c
                Dim grpcontrol
                ' grpcontrol has no declared type, so its Text is read and written through late
                ' binding.
                For Each grpcontrol In grp.Controls
                    '*********************************************************************************************************************
                    If TypeName(grpcontrol) = "Label" Or TypeName(grpcontrol) = "Button" Or TypeName(grpcontrol) = "CheckBox" Then
                        Try
                            grpcontrol.Text = Translated_Str(grpcontrol.Text)
                        Catch ex As Exception
                            ' A failed translation reports its message and the loop goes on with
                            ' the next control.
                            MsgBox(ex.Message)
                        End Try
                    End If
                Next
            ElseIf TypeName(c) = "Label" Or TypeName(c) = "Button" Or TypeName(c) = "CheckBox" Then
                Try
                    c.Text = Translated_Str(c.Text)
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            End If

            ' Menu strips are translated two levels deep: the top items and their direct drop-down
            ' items, nothing below that.
            If TypeName(c) = "MenuStrip" Then
                Dim ms As MenuStrip = c
                Try
                    Dim tsmi As ToolStripMenuItem
                    ' Only the menu items are translated; the map-type boxes among them are passed
                    ' over.
                    For Each tsmi In ms.Items.OfType(Of ToolStripMenuItem)()
                        Try
                            tsmi.Text = Translated_Str(tsmi.Text)
                        Catch ex As Exception
                            MsgBox(ex.Message)
                        End Try
                        Dim tallerItem As ToolStripMenuItem
                        ' Every drop-down entry is cast to ToolStripMenuItem; an entry of another
                        ' kind makes the cast fail, and the empty outer Catch then ends
                        ' translation of the rest of this strip without a message.
                        For Each tallerItem In tsmi.DropDownItems
                            Try
                                tallerItem.Text = Translated_Str(tallerItem.Text)
                            Catch ex As Exception
                                MsgBox(ex.Message)
                            End Try
                        Next
                    Next
                Catch ex As Exception

                End Try

            End If
        Next

    End Sub

    Private Sub OutletsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OutletsToolStripMenuItem.Click
        ' The single myControlsfrm instance is reused, so repeated clicks bring back the same
        ' window, whereas the area handler below makes a new form on each click.
        myControlsfrm.Show(Me)
        myControlsfrm.INI(DORVANEXMap)
    End Sub

    Private Sub MapToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        With New FrmOutletsControl
            .Show(Me)
            .INI(DORVANEXMap)
        End With
    End Sub

    Private Sub PolygonsAreasToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadAreasToolStripMenuItem.Click

        ' A new FrmAreasControl is created per click and bound to the map through INI after it is
        ' shown.
        With New FrmAreasControl
            .Show(Me)
            .INI(DORVANEXMap)
        End With
    End Sub

    Private Sub ckbxScale_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub ckbxMoveOutl_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbxMoveOutl.CheckedChanged
        isMoveOutl = ckbxMoveOutl.Checked
        ' Checking this box unchecks the other two move boxes; their own handlers then run, set
        ' their flags to False and skip the clearing branch because they are now unchecked.
        ' Example: with traffic on, checking outlets gives isMoveOutl True and isMoveTraff False.
        If ckbxMoveOutl.Checked Then
            ckbxMoveDemographic.Checked = False
            ckbxMoveTraffic.Checked = False
        End If

    End Sub
    Private Sub ckbxNewOutlet_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbxNewOutlet.CheckedChanged
        ' The create flags are independent of each other and of the move modes; no box here clears
        ' another.
        isCreateNewOutlet = ckbxNewOutlet.Checked
    End Sub
    Private Sub ckbxDistCalc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbxDistCalc.CheckedChanged
        isDistcalc = ckbxDistCalc.Checked
        ' The distance label is only visible while distance calculation is on, so the flag and the
        ' label never disagree.
        TS_Dist_Lbl.Visible = ckbxDistCalc.Checked
    End Sub
    Private Sub cboLogoAction_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboLogoAction.SelectedIndexChanged
        ' The combo's text, not its index, becomes Action_String, so code reading Action_String
        ' depends on the item captions.
        Action_String = cboLogoAction.Text
    End Sub

    Private Sub bto_ShapeFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub


    Private Sub ckbxMoveTraffic_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbxMoveTraffic.CheckedChanged
        isMoveTraff = ckbxMoveTraffic.Checked
        ' Same exclusion rule as the outlet move box, keeping traffic moving the only active move
        ' mode.
        If ckbxMoveTraffic.Checked Then
            ckbxMoveDemographic.Checked = False
            ckbxMoveOutl.Checked = False
        End If
    End Sub

    Private Sub tchNewDemographics_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tchNewDemographics.CheckedChanged
        isCreateNewDemographic = tchNewDemographics.Checked
    End Sub

    Private Sub tchNewTraffic_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tchNewTraffic.CheckedChanged
        isCreateNewTraffic = tchNewTraffic.Checked
    End Sub

    Private Sub QueryToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QueryToolStripMenuItem.Click

    End Sub

    Private Sub ckbxMoveDemographic_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbxMoveDemographic.CheckedChanged
        isMoveDemo = ckbxMoveDemographic.Checked
        ' Same exclusion rule, with demographic moving as the only active move mode.
        If ckbxMoveDemographic.Checked Then
            ckbxMoveOutl.Checked = False
            ckbxMoveTraffic.Checked = False
        End If
    End Sub

    Private Sub frm_Main_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

            ' A copy the licence check refused closes without the question: answering No must not
            ' keep the window open behind the gate, and there is no view of a market to save.
            If versionUnregister And Not app_for_ZalviRex Then
                FrmStart.Close()
                Return
            End If
            ' Only a Yes answer saves the view; No cancels the close and leaves My.Settings
            ' unsaved.
            If MessageBox.Show("Are you sure you want to close " & Market_Name & " and exit the application?", "Exit", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                My.Settings.Last_Lat = DORVANEXMap.Position.Lat
                My.Settings.Last_Lon = DORVANEXMap.Position.Lng
                My.Settings.Last_Session_Zoom = DORVANEXMap.Zoom
                ' The map type is saved as an index, so restoring it depends on cboMapType keeping
                ' its items in the same order.
                My.Settings.Last_Session_Maptype = Me.cboMapType.SelectedIndex

                My.Settings.Save()
                e.Cancel = False
                ' Closing FrmStart happens after the settings are saved, so the saved view is on
                ' disk before the start form goes.
                FrmStart.Close()
            Else
                e.Cancel = True
            End If


    End Sub


    Private Sub MainMap_OnPolygonLeave(ByVal item As GMap.NET.WindowsForms.GMapPolygon) Handles DORVANEXMap.OnPolygonLeave
        ' Clearing currentPolygon on leave means code that reads it sees Nothing whenever the
        ' pointer is over no polygon.
        currentPolygon = Nothing
        ' The stroke is set to MidnightBlue rather than back to any earlier color, so every
        ' polygon left by the pointer ends up MidnightBlue.
        item.Stroke.Color = _
            Color.MidnightBlue
    End Sub

    Private Sub MainMap_OnPolygonEnter(ByVal item As GMap.NET.WindowsForms.GMapPolygon) Handles DORVANEXMap.OnPolygonEnter
        ' The hovered polygon is remembered and outlined in red until its leave event fires.
        currentPolygon = item
        item.Stroke.Color = Color.Red
    End Sub

    Private Sub blinkTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        For Each m As GMapMarker In Objects.Markers
            ' Only GmapMarkerRect markers in the Objects overlay are touched; other marker types
            ' keep their pens.
            If TypeOf m Is GmapMarkerRect Then
                With TryCast(m, GmapMarkerRect)
                    .Pen.Color = Color.Red
                    If .Pen.Color = Color.Red Then

                        .Pen.Color = Color.Red
                    Else
                        .Pen.Color = Color.Blue
                    End If
                End With
            End If
        Next
        ' One refresh after the loop redraws the map once for all changed markers.
        DORVANEXMap.Refresh()
    End Sub

    Private Sub Blick_Timer()

    End Sub

    Public Function ToImage() As Drawing.Image
        Dim bmp As Drawing.Image = Nothing

        Try
            Using bmp1 = New Drawing.Bitmap(Me.Width, Me.Height)
                Using g = System.Drawing.Graphics.FromImage(bmp1)
                    Using g1 = Me.CreateGraphics()
                        g.CopyFromScreen(Me.PointToScreen(New System.Drawing.Point(0, 0)).X, Me.PointToScreen(New System.Drawing.Point(0, 0)).Y, 0, 0, New System.Drawing.Size(Me.Width, Me.Height))

                        Throw New NotImplementedException("Not implemeted for PocketPC")
                    End Using
                End Using
            End Using

        Catch ex As Exception
            Return Nothing
        End Try

        Return bmp
    End Function

    Private Sub FindAddressToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FindAddressToolStripMenuItem.Click

        Try
            ' CanFocus is False for a hidden or closed form, which triggers a fresh form bound to
            ' the map. If frmFindAddress1 is Nothing, reading CanFocus throws, and the Catch
            ' builds and shows a new form the same way.
            If Not frmFindAddress1.CanFocus Then
                frmFindAddress1 = New frmFindAddress
                frmFindAddress1.ini_(DORVANEXMap)
                frmFindAddress1.Show(Me)
            Else
                frmFindAddress1.Show(Me)

            End If
        Catch ex As Exception
            frmFindAddress1 = New frmFindAddress
            frmFindAddress1.ini_(DORVANEXMap)
            frmFindAddress1.Show(Me)
        End Try


    End Sub

    Private Sub btoUpdateOutletinPolygon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Only PNG logos whose name without extension matches a brand in one of the four OUTL brand
    ''' columns, or one of the fixed names below, are loaded. This repeats the logo load of Main,
    ''' which also loads the default logo, so only Main runs on Load.
    ''' </summary>
    Private Sub frm_Main_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' The four brand columns are merged into one BR_NAME column; UNION already drops
            ' repeats, and the outer DISTINCT keeps the list unique.
            Dim tblOutlet As DataTable = BD.queryDataTable("select distinct BR_NAME from (Select distinct P1_BR_NAME as BR_NAME From OUTL union Select distinct P2_BR_NAME as BR_NAME From OUTL union Select distinct P3_BR_NAME as BR_NAME From OUTL union Select distinct P4_BR_NAME as BR_NAME From OUTL) as tab1")

            ' Logos are held as 16 by 16, 8-bit images with blue shown as transparent.
            photoList.TransparentColor = Color.Blue
            photoList.ColorDepth = ColorDepth.Depth8Bit
            photoList.ImageSize = New Size(16, 16)

            Dim li As ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetFiles(Logos_Dir, Microsoft.VisualBasic.FileIO.SearchOption.SearchTopLevelOnly, "*.png")
            ' ReDim takes an upper bound, so the array has li.Count + 1 slots; only matching files
            ' fill it from index 0, and later slots stay Nothing.
            ReDim PhotoListName(CStr(li.Count))
            Dim iii As Integer = 0
            For Each s As String In My.Computer.FileSystem.GetFiles(Logos_Dir, Microsoft.VisualBasic.FileIO.SearchOption.SearchTopLevelOnly, "*.png")

                ' This resolves to the table's own default view, whose RowFilter is replaced for
                ' each file.
                Dim tblOutletDV As DataView = tblOutlet.DefaultView.Table.DefaultView
                ' The file name is taken after the last separator and its last four characters,
                ' the extension, are removed: a path ending in BrandA.png gives BrandA.
                Dim st As String = s.Substring(s.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1).ToString
                st = st.Substring(0, st.Length - 4)
                ' Single quotes are doubled for the RowFilter literal, so a brand A'B becomes
                ' '[BR_NAME] = 'A''B''.
                tblOutletDV.RowFilter = "[BR_NAME] = '" & st.Replace("'", "''") & "'"
                ' The fixed names are compared in upper case, so the file name's letter case does
                ' not matter for them.
                If tblOutletDV.Count > 0 Or st.ToUpper = "DORVANEX1" Or st.ToUpper = "CVS" Or st.ToUpper = "SIN MARCA" Or st.ToUpper = "BLANCA" Or st.ToUpper = "WORLD" Or st.ToUpper = "INDEPENDIENTE" Or st.ToUpper = "DORVANEX3" Or st.ToUpper = "PUMPICON" Or st.ToUpper = "CLOSED" Or st.ToUpper = "NOT INCLUDED" Or st.ToUpper = "UNDER CONSTRUCTION" Then
                    ' The image key keeps the file name with its extension as found, while
                    ' PhotoListName stores it upper-cased; both are added in the same step, so
                    ' PhotoListName(iii) names the image added at that step.
                    photoList.Images.Add(s.Substring(s.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1).ToString, Image.FromFile(s))
                    PhotoListName(iii) = s.Substring(s.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1).ToString.ToUpper
                    iii = iii + 1
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim frm As New frmSelectLabels
        frm.Show(Me)
    End Sub

    Private Sub PicturesByQueryToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PicturesByQueryToolStripMenuItem.Click
        Dim frm2 As New frmViewPicturesByQuery
        frm2.Show(Me)
    End Sub

    Private Sub cboMapType_SelectedIndexChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMapType.SelectedIndexChanged
        ' DirectCast needs the combo's items to be GMapProvider objects; any other item type
        ' throws here.
        DORVANEXMap.MapProvider = DirectCast(Me.cboMapType.SelectedItem, GMap.NET.MapProviders.GMapProvider)
    End Sub
    Private Sub OpenStreetViewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenStreetViewToolStripMenuItem.Click


    End Sub

    Private Sub loadThumbnail(ByVal curPos As PointLatLng)

    End Sub

    Private Sub LoadPOIToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadPOIToolStripMenuItem.Click
        Dim tb As DataTable = BD.queryDataTable("Select * FROM POIConPrecios;")

        For i As Integer = 0 To tb.Rows.Count - 1
            ' The marker text is OUTL_NAME, a slash, then both address columns; the column name
            ' "Addreess 2" must match the view's column exactly.
            Dim D0 As String = tb.Rows(i).Item("OUTL_NAME") & "/" & tb.Rows(i).Item("Address") & " " & tb.Rows(i).Item("Addreess 2")


            ' LAT and LON are taken from the row and converted to the PointLatLng coordinates.
            Dim MyPointold As New PointLatLng(tb.Rows(i).Item("LAT"), _
                     tb.Rows(i).Item("LON"))

            ' Each POI row is drawn as a green square carrying the text built above.
            Call Show_square_in_map(MyPointold, D0, Color.Green)
        Next
    End Sub

End Class
