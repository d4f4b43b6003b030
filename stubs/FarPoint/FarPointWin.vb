' Stand-in for FarPoint Spread for Windows Forms (namespace FarPoint.Win): the border, text
' orientation and serializer types the grid stand-in (FpSpread.vb) uses. Not the vendor's code.
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary

Namespace FarPoint.Win

    ''' <summary>A line round a cell, on the sides named.</summary>
    <Serializable>
    Public Class LineBorder
        Public Property Color As Color
        Public Property Thickness As Integer
        Public Property Left As Boolean
        Public Property Top As Boolean
        Public Property Right As Boolean
        Public Property Bottom As Boolean

        Public Sub New(color As Color)
            Me.New(color, 1, True, True, True, True)
        End Sub

        Public Sub New(color As Color, thickness As Integer, left As Boolean, top As Boolean, right As Boolean, bottom As Boolean)
            Me.Color = color : Me.Thickness = thickness
            Me.Left = left : Me.Top = top : Me.Right = right : Me.Bottom = bottom
        End Sub
    End Class

    ''' <summary>Horizontal and Default are names the callers use for TextHorizontal.</summary>
    Public Enum TextOrientation
        TextHorizontal = 0
        Horizontal = 0
        [Default] = 0
        TextTopDown = 3
        TextTopDownRTL = 4
    End Enum

    ''' <summary>Marks what Serializer copies.</summary>
    Public Interface ISerializeSupport
    End Interface

    ''' <summary>Copies a sheet through a string (the "xml" is the sheet's binary image in base 64).</summary>
    Public NotInheritable Class Serializer

        Public Shared Function GetObjectXml(obj As ISerializeSupport, elementName As String) As String
            Using ms As New MemoryStream
                Call New BinaryFormatter().Serialize(ms, obj)
                Return "<" & elementName & ">" & Convert.ToBase64String(ms.ToArray) & "</" & elementName & ">"
            End Using
        End Function

        Public Shared Function SetObjectXml(obj As ISerializeSupport, xml As String, elementName As String) As Boolean
            Dim head As String = "<" & elementName & ">"
            If xml Is Nothing OrElse Not xml.StartsWith(head) Then Return False
            Dim body As String = xml.Substring(head.Length, xml.Length - head.Length * 2 - 1)
            Using ms As New MemoryStream(Convert.FromBase64String(body))
                Dim copy As Object = New BinaryFormatter().Deserialize(ms)
                If TypeOf obj Is Spread.SheetView Then DirectCast(obj, Spread.SheetView).CopyFrom(DirectCast(copy, Spread.SheetView))
            End Using
            Return True
        End Function
    End Class

End Namespace
