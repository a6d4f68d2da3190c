' Stores the GMap map control that a caller passes to INI.
Imports GMap.NET

Public Class FrmAreasControl

    ''' <summary>
    ''' Stays Nothing until INI is called.
    ''' </summary>
    Dim myBCGmap As GMap.NET.WindowsForms.GMapControl


    Public Sub INI(mymap As GMap.NET.WindowsForms.GMapControl)
        myBCGmap = mymap
    End Sub
End Class
