' Exports outlet locations from the OUTL table as a KML file that mapping tools can open. A single
' menu handler does the whole job in sequence: it writes a fixed header of shared styles, then one
' Placemark per query row, then a closing footer, all through one StreamWriter. Each placemark
' refers back to a header style by id through its styleUrl, so style ids in the header and the
' brand strings in the Select Case must stay spelled alike.
Imports System.Drawing.Drawing2D
Imports System.Data.SqlClient
Imports ZedGraph
Imports MySql.Data.MySqlClient
Imports System.Net.Mail
Imports System.Data
Imports System.IO
Imports Syncfusion.Windows.Forms.Tools
Imports Microsoft.Office.Interop
Imports GMap.NET
Imports GMap.NET.MapProviders
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.ToolTips
Imports GMap.NET.WindowsForms.Markers.GMapMarkerGoogleRed


Partial Public Class frm_DORVANEXMain
    Inherits System.Windows.Forms.Form


    Private Sub CreateKMLToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CreateKMLToolStripMenuItem.Click

        ' FileMode.Create overwrites any earlier export of the same name. The path is built by
        ' plain concatenation, so the folder setting must end with a directory separator, or the
        ' file name gets joined onto the folder name.
        Dim fs As System.IO.FileStream = New System.IO.FileStream(My.Settings.SettingPermissFolder & "GM_OUTL.kml", FileMode.Create, FileAccess.Write)
        ' UTF8 matches the encoding named in the XML declaration below. Closing myWriter at the
        ' end also closes this stream.
        Dim myWriter As StreamWriter = New StreamWriter(fs, System.Text.Encoding.UTF8)

        Dim cadenaCombinada As String

        ' The header declares the KML 2.0 namespace and the Document, then defines every Style
        ' that placemarks can name through styleUrl. It finally opens the one Folder that holds
        ' all placemarks, so the tags left open here must be closed by the footer after the loop.
        cadenaCombinada = "<?xml version=""1.0"" encoding=""utf-8"" standalone=""yes""?>" & _
        "		<kml xmlns=""http://earth.google.com/kml/2.0"">	" & vbCr & _
        "	<Document>	" & vbCr & _
        "	<name>Mapinfo Import</name>	" & vbCr & _
        "	<Style id=""My_Style"">	" & vbCr & _
        "	 <IconStyle>" & _
        " <Icon>" & _
        " <href>https://markers.example/HokkaidoMarkers/ball.png</href>" & _
        " </Icon></IconStyle>	" & vbCr & _
        "	</Style> 	" & vbCr & _
        "  <Style id=""TERPEL"">" & _
        " <color>ff00aa55</color>	<scale>1.1</scale>	" & vbCr & _
        "	 <IconStyle> <Icon> " & _
        "<href>https://markers.example/HokkaidoMarkers/Terpel.png</href> " & _
        "</Icon></IconStyle>	" & vbCr & _
        "	</Style> 	" & vbCr & _
        "  <Style id=""traffic"">" & _
        " <color>ff00aa55</color>	<scale>1.1</scale>	" & vbCr & _
        "	 <IconStyle> <Icon> " & _
        "<href>https://markers.example/HokkaidoMarkers/car2.png</href> " & _
        "</Icon></IconStyle>	" & vbCr & _
        "	</Style> 	" & vbCr & _
        "  <Style id=""BRIO"">	" & vbCr & _
        "	 <IconStyle> <Icon> " & _
        "<href>https://markers.example/HokkaidoMarkers/Brio.png</href> " & _
        "</Icon></IconStyle>	" & vbCr & _
        "	</Style> 	" & vbCr & _
        "  <Style id=""ESSO"">	" & vbCr & _
        "	 <IconStyle> <Icon> " & _
        "<href>https://markers.example/HokkaidoMarkers/ESSO.png</href> " & _
        "</Icon></IconStyle>	" & vbCr & _
        "	</Style> 	" & vbCr & _
        "  <Style id=""TEXACO"">	" & vbCr & _
        "	 <IconStyle> <Icon> " & _
        "<href>https://markers.example/HokkaidoMarkers/Texaco.png</href> " & _
        "</Icon></IconStyle>	" & vbCr & _
        "	</Style> 	" & vbCr & _
        "  <Style id=""BIOMAX"">	" & vbCr & _
        "	 <IconStyle> <Icon> " & _
        "<href>https://markers.example/HokkaidoMarkers/Biomax.png</href> " & _
        "</Icon></IconStyle>	" & vbCr & _
        "	</Style> 	" & vbCr & _
        "  <Style id=""CARREFOUR"">	" & vbCr & _
        "	 <IconStyle> <Icon> " & _
        "<href>https://markers.example/HokkaidoMarkers/Carrefour.png</href> " & _
        "</Icon></IconStyle>	" & vbCr & _
        "	</Style> 		" & vbCr & _
        "  <Style id=""PUMA"">	" & vbCr & _
        "	 <IconStyle> <Icon> " & _
        "<href>https://markers.example/HokkaidoMarkers/Puma.png</href> " & _
        "</Icon></IconStyle>	" & vbCr & _
        "	</Style> 		" & vbCr & _
        "  <Style id=""DELTA"">	" & vbCr & _
        "	 <IconStyle> <Icon> " & _
        "<href>https://markers.example/HokkaidoMarkers/Delta.png</href> " & _
        "</Icon></IconStyle>	" & vbCr & _
        "	</Style> 		" & vbCr & _
        "  <Style id=""MOBIL"">	" & vbCr & _
        "	 <IconStyle> <Icon> " & _
        "<href>https://markers.example/HokkaidoMarkers/Mobil.png</href> " & _
        "</Icon></IconStyle>	" & vbCr & _
        "	</Style> 		" & vbCr & _
        "  <Style id=""SinMarca"">	" & vbCr & _
        "	 <IconStyle> <Icon> " & _
        "<href>https://markers.example/HokkaidoMarkers/SinMarca.png</href> " & _
        "</Icon></IconStyle>	" & vbCr & _
        "	</Style> 		" & vbCr & _
        "	  <Style id=""polystyle"">	" & vbCr & _
        "	    <LineStyle>	" & vbCr & _
        "	      <color>ff7faaff</color>	" & vbCr & _
        "	    </LineStyle>	" & vbCr & _
        "	    <PolyStyle>	" & vbCr & _
        "	      <fill>0</fill>	" & vbCr & _
        "	    </PolyStyle>	" & vbCr & _
        "	  </Style>	" & vbCr & _
        "	  <Style id=""textstyle"">	" & vbCr & _
        "	      <IconStyle>	" & vbCr & _
        "	        <Icon></Icon>	" & vbCr & _
        "	      </IconStyle>	" & vbCr & _
        "	      <LabelStyle>	" & vbCr & _
        "	        <color>ff0000ff</color>	" & vbCr & _
        "	      </LabelStyle>	" & vbCr & _
        "	  </Style>	" & vbCr & _
        "	  <Style id=""pointstyle"">	" & vbCr & _
        "	      <LabelStyle>	" & vbCr & _
        "	        <color>ff00ff00</color>	" & vbCr & _
        "	      </LabelStyle>	" & vbCr & _
        "	  </Style>	" & vbCr & _
        "	<Folder>	" & vbCr & _
        "	<name>Layer STORES</name>	"

        myWriter.WriteLine(cadenaCombinada)

        Dim datatable As DataTable
        ' The constant column "0 as necesitaFoto" gives every row the flag tested later. The
        ' filter keeps only PUMA outlets and leaves out rows whose type_of_operation is exactly 5.
        datatable = BD.QueryView("select * , 0 as necesitaFoto from OUTL where OUTL.P1_BR_NAME ='PUMA'  and type_of_operation <>5")
        ' Nothing in this method sets traffic to True, so unlisted brands fall to the SinMarca
        ' style.
        Dim traffic As Boolean = False


        Dim r As Object

        Dim p1_br_name As String


        ' Each row is written as one Placemark in three WriteLine calls: name and LookAt, then
        ' styleUrl, then Point plus the closing tag. The order matters because the closing tag
        ' only comes in the third call.
        For Each r In datatable.Rows

            ' Because the query already drops 5, a row reaching the closed branch has a value
            ' above 5. For example, 6 appends " - CERRADA" to the name, while 3 gives the plain
            ' name. The value goes through NZ before being compared.
            If NZ(r("type_of_operation"), 0) >= 5 Then
                ' CDATA keeps characters such as & or < in outlet names from breaking the XML. The
                ' label joins Client_ID, brand and outlet name, e.g. "17/PUMA - Norte - CERRADA".
                cadenaCombinada = "	<Placemark>	" & vbCr & _
                "	  <name>	" & vbCr & _
                "	    <![CDATA[ " & r("Client_ID") & "/" & r("p1_br_name") & " - " & r("OUTL_NAME") & " - CERRADA]]>	" & vbCr & _
                "	  </name>	" & vbCr & _
                "	  <LookAt>	" & vbCr & _
                "	    <longitude>" & vbCr & _
                r("lonx_num") & vbCr & _
                "</longitude>	" & vbCr & _
                "	    <latitude>" & vbCr & _
                r("laty_num") & vbCr & _
                "</latitude>	" & vbCr & _
                "	    <range>1000</range>	" & vbCr & _
                "	    <tilt>0</tilt>	" & vbCr & _
                "	    <heading>0</heading>	" & vbCr & _
                "	  </LookAt>	" & vbCr
            Else
                ' This is the same block as the closed branch but without the suffix. A change to
                ' one LookAt should be made in both.
                cadenaCombinada = "	<Placemark>	" & vbCr & _
               "	  <name>	" & vbCr & _
               "	    <![CDATA[ " & r("Client_ID") & "/" & r("p1_br_name") & " - " & r("OUTL_NAME") & "]]>	" & vbCr & _
               "	  </name>	" & vbCr & _
               "	  <LookAt>	" & vbCr & _
               "	    <longitude>" & vbCr & _
               r("lonx_num") & vbCr & _
               "</longitude>	" & vbCr & _
               "	    <latitude>" & vbCr & _
               r("laty_num") & vbCr & _
               "</latitude>	" & vbCr & _
               "	    <range>1000</range>	" & vbCr & _
               "	    <tilt>0</tilt>	" & vbCr & _
               "	    <heading>0</heading>	" & vbCr & _
               "	  </LookAt>	" & vbCr
            End If

            myWriter.WriteLine(cadenaCombinada)

            ' necesitaFoto comes from the query as 0, which VB converts to False, so the brand
            ' Select Case is the branch taken for these rows.
            If r("necesitaFoto") Then
                cadenaCombinada = "	<styleUrl> #NADA</styleUrl> 	" & vbCr

            Else

                p1_br_name = NZ(r("p1_br_name"), "")
                ' Each listed brand writes a styleUrl whose id is the brand text itself, so a
                ' match only works when the text equals a header style id exactly. Given the query
                ' filter, PUMA is the case these rows normally reach.
                Select Case p1_br_name
                    Case "TERPEL"
                        cadenaCombinada = "	<styleUrl> #" & r("p1_br_name") & "</styleUrl> 	" & vbCr
                    Case "PUMA"
                        cadenaCombinada = "	<styleUrl> #" & r("p1_br_name") & "</styleUrl> 	" & vbCr
                    Case "CLOSED"
                        cadenaCombinada = "	<styleUrl> #CLOSED</styleUrl> 	" & vbCr
                    Case "DELTA"
                        cadenaCombinada = "	<styleUrl> #" & r("p1_br_name") & "</styleUrl> 	" & vbCr
                    Case "BRIO"
                        cadenaCombinada = "	<styleUrl> #" & r("p1_br_name") & "</styleUrl> 	" & vbCr
                    Case "ESSO"
                        cadenaCombinada = "	<styleUrl> #" & r("p1_br_name") & "</styleUrl> 	" & vbCr
                    Case "TEXACO"
                        cadenaCombinada = "	<styleUrl> #" & r("p1_br_name") & "</styleUrl> 	" & vbCr
                    Case "CARREFOUR"
                        cadenaCombinada = "	<styleUrl> #" & r("p1_br_name") & "</styleUrl> 	" & vbCr
                    Case "BIOMAX"
                        cadenaCombinada = "	<styleUrl> #" & r("p1_br_name") & "</styleUrl> 	" & vbCr
                    Case "MOBIL"
                        cadenaCombinada = "	<styleUrl> #" & r("p1_br_name") & "</styleUrl> 	" & vbCr
                    ' Any other text ends up here, including the empty string that NZ is given for
                    ' a missing brand.
                    Case Else
                        If traffic = True Then
                            cadenaCombinada = "	<styleUrl> #traffic</styleUrl> 	" & vbCr
                        Else
                            cadenaCombinada = "	<styleUrl> #SinMarca</styleUrl> 	" & vbCr
                        End If
                End Select
            End If
            myWriter.WriteLine(cadenaCombinada)

            ' KML orders coordinates as longitude, latitude, altitude, so lonx_num comes first and
            ' altitude is fixed at 0. A row with lonx_num -74.1 and laty_num 4.6 gives
            ' "-74.1,4.6,0".
            cadenaCombinada = "	  <Point>	" & vbCr & _
            "	    <coordinates>" & r("lonx_num") & "," & r("laty_num") & ",0</coordinates>	" & vbCr & _
            "	  </Point>	" & vbCr & _
            "	</Placemark>	"

            myWriter.WriteLine(cadenaCombinada)

        Next r

        ' This footer closes the Folder, Document and kml elements opened in the header. It must
        ' be written only after the loop, or later placemarks would fall outside the document.
        cadenaCombinada = "	</Folder>	" & vbCr & _
        "	</Document>	" & vbCr & _
        "	</kml>	"

        myWriter.WriteLine(cadenaCombinada)
        ' Close flushes the writer's buffered text to disk. Without it, the end of the file,
        ' including the footer, could be missing when the message box appears.
        myWriter.Close()
        MsgBox("finished")

    End Sub


End Class
