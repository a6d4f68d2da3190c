' Stand-in for Catfood.Shapefile (Shapefile, Shape, ShapePolygon, PointD), which no registry serves.
' Only what the shapefile loader of frm_DORVANEXMain uses: Open a .shp, walk its shapes (the Shapefile is
' its own enumerator, Current is the shape), read a shape's attributes by field index or name, and read a
' polygon's parts as arrays of points. The reading is done by NetTopologySuite.IO.Esri.Shapefile.
Imports NetTopologySuite.Geometries

Namespace Catfood.Shapefile

    Public Structure PointD
        Public Sub New(ByVal x As Double, ByVal y As Double)
            Me.X = x
            Me.Y = y
        End Sub
        Public ReadOnly Property X As Double
        Public ReadOnly Property Y As Double
    End Structure

    Public Class Shape
        Private ReadOnly names As New List(Of String)
        Private ReadOnly values As New List(Of String)

        Friend Sub AddMetadata(ByVal name As String, ByVal value As Object)
            names.Add(name)
            values.Add(If(value Is Nothing, Nothing, Convert.ToString(value, Globalization.CultureInfo.InvariantCulture).Trim()))
        End Sub

        ''' <summary>Value of the attribute field at this position in the .dbf.</summary>
        Public Function GetMetadata(ByVal index As Integer) As String
            Return values(index)
        End Function

        ''' <summary>Value of the attribute field of this name (case-insensitive); Nothing if there is none.</summary>
        Public Function GetMetadata(ByVal propertyName As String) As String
            Dim i As Integer = names.FindIndex(Function(n) String.Equals(n, propertyName, StringComparison.OrdinalIgnoreCase))
            Return If(i < 0, Nothing, values(i))
        End Function
    End Class

    Public Class ShapePolygon
        Inherits Shape
        Public ReadOnly Property Parts As New List(Of PointD())
    End Class

    Public Class Shapefile
        Implements IEnumerable(Of Shape), IEnumerator(Of Shape)

        Private reader As NetTopologySuite.IO.Esri.Shapefiles.Readers.ShapefileReader
        Private _current As Shape

        Public Sub Open(ByVal path As String)
            Dispose()
            reader = NetTopologySuite.IO.Esri.Shapefile.OpenRead(path)
        End Sub

        Public ReadOnly Property Current As Shape Implements IEnumerator(Of Shape).Current
            Get
                Return _current
            End Get
        End Property

        Private ReadOnly Property CurrentObject As Object Implements IEnumerator.Current
            Get
                Return _current
            End Get
        End Property

        Public Function MoveNext() As Boolean Implements IEnumerator.MoveNext
            If reader Is Nothing OrElse Not reader.Read() Then
                _current = Nothing
                Return False
            End If
            Dim g As Geometry = reader.Geometry
            Dim s As Shape
            If TypeOf g Is Polygon OrElse TypeOf g Is MultiPolygon Then
                Dim poly As New ShapePolygon()
                For i As Integer = 0 To g.NumGeometries - 1
                    Dim p As Polygon = DirectCast(g.GetGeometryN(i), Polygon)
                    poly.Parts.Add(ToPoints(p.Shell))
                    For Each hole As LineString In p.Holes
                        poly.Parts.Add(ToPoints(hole))
                    Next
                Next
                s = poly
            Else
                s = New Shape()
            End If
            For i As Integer = 0 To reader.Fields.Count - 1
                s.AddMetadata(reader.Fields(i).Name, reader.Fields(i).Value)
            Next
            _current = s
            Return True
        End Function

        Private Shared Function ToPoints(ByVal ring As LineString) As PointD()
            Return ring.Coordinates.Select(Function(c) New PointD(c.X, c.Y)).ToArray()
        End Function

        Public Sub Reset() Implements IEnumerator.Reset
            If reader IsNot Nothing Then reader.Restart()
            _current = Nothing
        End Sub

        Public Function GetEnumerator() As IEnumerator(Of Shape) Implements IEnumerable(Of Shape).GetEnumerator
            Return Me
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Me
        End Function

        ''' <summary>Closes the file; For Each does this at the end of the walk.</summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            If reader IsNot Nothing Then reader.Dispose()
            reader = Nothing
        End Sub
    End Class

End Namespace
