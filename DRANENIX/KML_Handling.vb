Imports System.Xml
Imports System.IO
Imports System.IO.FileStream
Imports DRANENIX.Utilities

''' <summary>
''' Writes one placemark per data table row into a fixed-name KML file in the configured folder,
''' after a header of styles keyed by brand.
''' </summary>
Module KML_Handling
    ''' <summary>
    ''' Creates a custom KML from data table.
    ''' </summary>
    ''' <param name="List_SItes">Data table holding sites information.</param>
    ''' <param name="Has_Table">If it has the data table or not.</param>
    ''' <remarks>Needs DataTable List_SItes & Has_Table=True</remarks>
    Public Sub Create_Custom_KML(ByVal List_SItes As DataTable, ByVal Has_Table As Boolean)
        ' The permission check runs before the file is opened, so a folder without write access
        ' leaves any existing file untouched.
        If Not Utilities.Do_U_Have_permission(My.Settings.SettingPermissFolder) Then
            MsgBox("You do not seem to have write priovileges to your default folder: " & My.Settings.SettingPermissFolder)
            Exit Sub
        End If
        ' The folder setting is concatenated directly with the file name, so it must end with a
        ' path separator. FileMode.Create replaces Custom_kml1.kml on each run.
        Dim MyFileName As String = My.Settings.SettingPermissFolder & "Custom_kml1.kml"
        Dim fs As New FileStream(MyFileName, FileMode.Create, FileAccess.Write)
        Dim sw As New StreamWriter(fs, System.Text.Encoding.UTF8)
        ' Finally closes the writer even when the query or a row fails. The exception still
        ' propagates, and the success message is skipped.
        Try

        ' The header ends inside an open Folder element, and the closing tags written after the
        ' loop complete the document. The Style ids declared here are the targets of each
        ' placemark's styleUrl.
        Dim mystr As String = "<?xml version=""1.0"" encoding=""utf-8"" standalone=""yes""?>" & _
            "      <kml xmlns=""http://earth.google.com/kml/2.0""> " & vbNewLine & _
      "  <Document>  " & vbNewLine & "" & _
      "  <name>DORVANEX Import</name>" & vbNewLine & _
      "  <Style id=""My_Style"">" & vbNewLine & _
      "  <IconStyle> <Icon> <href>http://logos.example/LogoMarkers/ball.png</href> </Icon></IconStyle>" & vbNewLine & _
      "  </Style>" & vbNewLine & _
      "  <Style id=""ESSO"">     " & vbCr & _
      "  <IconStyle> <Icon> <href>https://logos.example/LogoMarkers/ESSO.png</href> </Icon></IconStyle>      " & vbCr & _
      "  </Style>    " & vbCr & _
      "  <Style id=""BIOMAX"">      " & vbCr & _
      "  <IconStyle> <Icon> <href>https://logos.example/LogoMarkers/Biomax.png</href> </Icon></IconStyle>      " & vbCr & _
      "  </Style>    " & vbCr & _
      "  <Style id=""BRIO"">    " & vbCr & _
      "  <IconStyle> <Icon> <href>https://logos.example/LogoMarkers/Brio.png</href> </Icon></IconStyle>      " & vbCr & _
      "  </Style>    " & vbCr & _
      "  <Style id=""TEXACO"">   " & vbCr & _
      "  <IconStyle> <Icon> <href>https://logos.example/LogoMarkers/Texaco.png</href> </Icon></IconStyle>      " & vbCr & _
      "  </Style>    " & vbCr & _
      "  <Style id=""PUMA""> " & vbCr & _
      "  <IconStyle> <Icon> <href>https://logos.example/LogoMarkers/Puma.png</href> </Icon></IconStyle>      " & vbCr & _
      "  </Style>          " & vbCr & _
      "  <Style id=""DELTA"">   " & vbCr & _
      "  <IconStyle> <Icon> <href>https://logos.example/LogoMarkers/Delta.png</href> </Icon></IconStyle>      " & vbCr & _
      "  </Style>          " & vbCr & _
      "  <Style id=""MOBIL"">      " & vbCr & _
      "  <IconStyle> <Icon> <href>https://logos.example/LogoMarkers/Mobil.png</href> </Icon></IconStyle>      " & vbCr & _
      "  </Style>          " & vbCr & _
      "  <Style id=""SinMarca"">   " & vbCr & _
      "  <IconStyle> <Icon> <href>https://logos.example/LogoMarkers/SinMarca.png</href> </Icon></IconStyle>     " & vbCr & _
      "  </Style>          " & vbCr & _
      "  <Style id=""TERPEL"">   " & vbCr & _
      "  <IconStyle> <Icon> <href>https://logos.example/LogoMarkers/Terpel.png</href> </Icon></IconStyle>     " & vbCr & _
      "  </Style>          " & vbCr & _
      "    <Style id=""polystyle"">    " & vbNewLine & _
      "      <LineStyle>   " & vbNewLine & _
      "        <color>ff7faaff</color>" & vbNewLine & _
      "      </LineStyle>" & vbNewLine & _
      "      <PolyStyle>   " & vbNewLine & _
      "        <fill>0</fill>" & vbNewLine & _
      "      </PolyStyle>" & vbNewLine & _
      "    </Style>" & vbNewLine & _
      "    <Style id=""textstyle"">" & vbNewLine & _
      "        <IconStyle>" & vbNewLine & _
      "          <Icon></Icon>" & vbNewLine & _
      "        </IconStyle>" & vbNewLine & _
      "        <LabelStyle>" & vbNewLine & _
      "          <color>ff0000ff</color>" & vbNewLine & _
      "        </LabelStyle>" & vbNewLine & _
      "    </Style>" & vbNewLine & _
      "    <Style id=""pointstyle"">" & vbNewLine & _
      "        <LabelStyle>" & vbNewLine & _
      "          <color>ff00ff00</color>" & vbNewLine & _
      "        </LabelStyle>" & vbNewLine & _
      "    </Style>" & vbNewLine & _
      "  <Folder>" & vbNewLine & _
      "  <name>Layer STORES</name>"

        sw.WriteLine(mystr)
        Dim R_Table As DataTable
        ' Without a table, the user edits a default query. Its result must supply what the loop
        ' reads: label columns at positions 0 and 1, lonx_num, laty_num, and optionally Brand.
        If Not Has_Table Then
            Dim SQL As String = "Select OUTL_ID, OUTL_NAME,  LONX_NUM, LATY_NUM  From OUTL"
            Dim myResponse As String = DORVANEXInputBox.DORVANEXCollectDataInput1("Choose Items to create KML with via the query below:" & vbNewLine & "Must include Label1, Label2, LONX_NUM, LATY_NUM, Brand ", SQL)
            R_Table = BD.QueryView(myResponse)
        Else
            R_Table = List_SItes
        End If
        Dim mybrand As String = ""
        For Each g As Object In R_Table.Rows
            ' A missing Brand column, or an empty or null value (DBNull converts to an empty
            ' string), falls back to My_Style. Brand text is used directly as a style id, so a
            ' brand gets an icon only when it equals a declared Style id.
            Dim MyString As String = If(R_Table.Columns.Contains("Brand"), g("Brand").ToString, "")
            If MyString <> "" Then
                mybrand = g("Brand").ToString
            Else
                mybrand = "My_Style"
            End If

            'sWRITE
            mystr = "     <Placemark>" & vbNewLine & "     <name>" & g(0).ToString.Replace("&", "and") & "/" & System.Security.SecurityElement.Escape(g(1).ToString) & "        </name>" & vbNewLine & "   <styleUrl> #" & mybrand & "</styleUrl>" & vbNewLine & "     <Point>" & vbNewLine & "       <coordinates>" & g("lonx_num") & "," & g("laty_num") & ",0</coordinates>" & vbNewLine & "     </Point>" & vbNewLine & "   </Placemark>"
            ' Each name is column 0 with & turned into "and", then a slash, then column 1
            ' XML-escaped. For example, "12&B" and "A<B" become "12andB/A&lt;B". Coordinates are
            ' written as longitude, then latitude, then altitude 0.
            sw.WriteLine(mystr)
        Next
        ''End file 
        mystr = "</Folder>" & vbCr & "  </Document>" & vbCr & "  </kml>"
        sw.WriteLine(mystr)
        Finally
            ' Closing the StreamWriter flushes the UTF-8 text and closes the underlying
            ' FileStream.
            sw.Close()
        End Try
        MsgBox("Finished: KML has been successfully created.")
    End Sub
End Module
