' Stand-in for the netDxf library (not served here): DxfDocument.Load of an ASCII DXF, keeping the
' LINE, CIRCLE, LWPOLYLINE, ARC and TEXT entities of the ENTITIES section with their colours.
Imports System.Collections.Generic
Imports System.Globalization
Imports System.IO
Imports netDxf.Collections
Imports netDxf.Entities

Namespace netDxf

    Public Structure Vector2
        Public Property X As Double
        Public Property Y As Double
    End Structure

    Public Structure Vector3
        Public Property X As Double
        Public Property Y As Double
        Public Property Z As Double
    End Structure

    ''' <summary>
    ''' An AutoCAD colour index, or a true colour (group 420). ByLayer and ByBlock give black.
    ''' </summary>
    Public Class AciColor
        Public Property R As Byte
        Public Property G As Byte
        Public Property B As Byte

        Private Shared ReadOnly Standard As Integer(,) = {{0, 0, 0}, {255, 0, 0}, {255, 255, 0}, {0, 255, 0}, {0, 255, 255}, {0, 0, 255}, {255, 0, 255}, {255, 255, 255}, {128, 128, 128}, {192, 192, 192}}

        Friend Shared Function FromIndex(index As Integer) As AciColor
            Dim c As New AciColor
            If index >= 1 AndAlso index <= 9 Then
                c.R = CByte(Standard(index, 0)) : c.G = CByte(Standard(index, 1)) : c.B = CByte(Standard(index, 2))
            ElseIf index >= 250 AndAlso index <= 255 Then
                c.R = CByte(51 + (index - 250) * 204 \ 5) : c.G = c.R : c.B = c.R
            ElseIf index >= 10 AndAlso index < 250 Then
                ' Hue in 15 degree steps; even indexes full colour, odd ones half saturated; darker by pairs.
                Dim hue = (index \ 10 - 1) * 15.0
                Dim value = {1.0, 0.65, 0.5, 0.3, 0.15}((index Mod 10) \ 2)
                Dim sat = If(index Mod 2 = 0, 1.0, 0.5)
                Dim rgb(2) As Double
                For k = 0 To 2
                    Dim h = (hue / 60 + {5, 3, 1}(k)) Mod 6
                    rgb(k) = value * (1 - sat * Math.Max(0, Math.Min(1, Math.Min(h, 4 - h))))
                Next
                c.R = CByte(rgb(0) * 255) : c.G = CByte(rgb(1) * 255) : c.B = CByte(rgb(2) * 255)
            End If
            Return c
        End Function

        Friend Shared Function FromTrueColor(rgb As Integer) As AciColor
            Return New AciColor With {.R = CByte((rgb >> 16) And 255), .G = CByte((rgb >> 8) And 255), .B = CByte(rgb And 255)}
        End Function
    End Class

    Public Class DxfDocument
        Public ReadOnly Property Entities As New DrawingEntities

        ''' <summary>
        ''' Reads the group code and value pairs of an ASCII DXF file.
        ''' </summary>
        Public Shared Function Load(file As String) As DxfDocument
            If String.IsNullOrEmpty(file) Then Throw New ArgumentException("The file name is empty.", NameOf(file))
            Dim lines = System.IO.File.ReadAllLines(file)
            Dim pairs As New List(Of KeyValuePair(Of Integer, String))
            For i = 0 To lines.Length - 2 Step 2
                pairs.Add(New KeyValuePair(Of Integer, String)(Integer.Parse(lines(i).Trim()), lines(i + 1).Trim()))
            Next
            Dim doc As New DxfDocument
            Dim inEntities = False
            Dim i2 = 0
            While i2 < pairs.Count
                Dim p = pairs(i2)
                i2 += 1
                If p.Key = 2 AndAlso p.Value = "ENTITIES" Then inEntities = True
                If p.Key = 0 AndAlso p.Value = "ENDSEC" Then inEntities = False
                If Not inEntities OrElse p.Key <> 0 Then Continue While
                Dim groups As New List(Of KeyValuePair(Of Integer, String))
                While i2 < pairs.Count AndAlso pairs(i2).Key <> 0
                    groups.Add(pairs(i2))
                    i2 += 1
                End While
                doc.Entities.Add(p.Value, groups)
            End While
            Return doc
        End Function
    End Class
End Namespace

Namespace netDxf.Collections

    Public Class DrawingEntities
        Public ReadOnly Property Lines As New List(Of Line)
        Public ReadOnly Property Circles As New List(Of Circle)
        Public ReadOnly Property Polylines2D As New List(Of Polyline2D)
        Public ReadOnly Property Arcs As New List(Of Arc)
        Public ReadOnly Property Texts As New List(Of Text)

        Friend Sub Add(kind As String, groups As List(Of KeyValuePair(Of Integer, String)))
            Dim v As New Dictionary(Of Integer, Double)
            Dim value = ""
            Dim color = AciColor.FromIndex(256)
            Dim vertexes As New List(Of Polyline2DVertex)
            For Each g In groups
                Dim d As Double
                If g.Key = 1 Then
                    value = g.Value
                ElseIf Double.TryParse(g.Value, NumberStyles.Float, CultureInfo.InvariantCulture, d) Then
                    v(g.Key) = d
                    If g.Key = 62 Then color = AciColor.FromIndex(CInt(d))
                    If g.Key = 420 Then color = AciColor.FromTrueColor(CInt(d))
                    If g.Key = 10 Then vertexes.Add(New Polyline2DVertex)
                    If g.Key = 10 Then vertexes(vertexes.Count - 1).Position = New Vector2 With {.X = d}
                    If g.Key = 20 AndAlso vertexes.Count > 0 Then vertexes(vertexes.Count - 1).Position = New Vector2 With {.X = vertexes(vertexes.Count - 1).Position.X, .Y = d}
                End If
            Next
            Dim at = Function(code As Integer) If(v.ContainsKey(code), v(code), 0.0)
            Dim first As New Vector3 With {.X = at(10), .Y = at(20), .Z = at(30)}
            Select Case kind
                Case "LINE" : Lines.Add(New Line With {.Color = color, .StartPoint = first, .EndPoint = New Vector3 With {.X = at(11), .Y = at(21), .Z = at(31)}})
                Case "CIRCLE" : Circles.Add(New Circle With {.Color = color, .Center = first, .Radius = at(40)})
                Case "ARC" : Arcs.Add(New Arc With {.Color = color, .Center = first, .Radius = at(40), .StartAngle = at(50), .EndAngle = at(51)})
                Case "LWPOLYLINE" : Polylines2D.Add(New Polyline2D With {.Color = color, .Vertexes = vertexes})
                Case "TEXT" : Texts.Add(New Text With {.Color = color, .Value = value, .Position = first, .Height = at(40), .Rotation = at(50)})
            End Select
        End Sub
    End Class
End Namespace

Namespace netDxf.Entities

    Public MustInherit Class EntityObject
        Public Property Color As AciColor
    End Class

    Public Class Line
        Inherits EntityObject
        Public Property StartPoint As Vector3
        Public Property EndPoint As Vector3
    End Class

    Public Class Circle
        Inherits EntityObject
        Public Property Center As Vector3
        Public Property Radius As Double
    End Class

    Public Class Arc
        Inherits EntityObject
        Public Property Center As Vector3
        Public Property Radius As Double
        ''' <summary>Degrees, counter-clockwise from the X axis.</summary>
        Public Property StartAngle As Double
        Public Property EndAngle As Double
    End Class

    ''' <summary>
    ''' Only the position is kept, while netDxf's vertex also carries the bulge of group 42, so
    ''' curved LWPOLYLINE segments come out as straight ones in this stub.
    ''' </summary>
    Public Class Polyline2DVertex
        Public Property Position As Vector2
    End Class

    ''' <summary>
    ''' The closed flag of group 70 is not read in this stub, unlike netDxf's Polyline2D with its
    ''' IsClosed property, so a caller cannot tell a closed outline from an open one.
    ''' </summary>
    Public Class Polyline2D
        Inherits EntityObject
        Public Property Vertexes As List(Of Polyline2DVertex)
    End Class

    Public Class Text
        Inherits EntityObject
        Public Property Value As String
        Public Property Position As Vector3
        Public Property Rotation As Double
        Public Property Height As Double
    End Class
End Namespace
