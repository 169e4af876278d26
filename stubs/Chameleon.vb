' Stand-in for the Chameleon CAD library, which no registry serves: only what CopyMode calls, a
' drawing that opens holding a few boxes, and the view that hands the mouse to the current tool.
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary

''' <summary>
''' Mouse presses and moves on the view store the pointer position before the current tool sees the
''' event, so Pickup can test it; each then repaints the model boxes plus any DrawBase.
''' </summary>
<Serializable()>
Public Class Box
    Public Rect As RectangleF
    Sub New(ByVal x As Single, ByVal y As Single, ByVal w As Single, ByVal h As Single)
        Rect = New RectangleF(x, y, w, h)
    End Sub
    Public Sub Move(ByVal x As Single, ByVal y As Single)
        Rect.Offset(x, y)
    End Sub
End Class

Public Class Document
    Public ModelSpace As New List(Of Box) From {New Box(40, 40, 80, 50), New Box(180, 120, 60, 60), New Box(60, 220, 100, 40)}
End Class

Public Module CAD
    Public DrawBase, SeleBase As Box
    Public MousePoint As PointF
    Public Document As New Document
    Private Tool_ As TOOL = New FreeTOOL
    ' Changing tools drops what the old one was still dragging.
    Public Property TooL As TOOL
        Get
            Return Tool_
        End Get
        Set(ByVal value As TOOL)
            Tool_ = value
            DrawBase = Nothing
        End Set
    End Property
End Module

Public Class TOOL
    Public Overridable Sub MouseDown(ByVal e As MouseEventArgs)
    End Sub
    Public Overridable Sub MouseMove(ByVal e As MouseEventArgs)
    End Sub
    Public Sub Pickup(ByVal multiple As Boolean)
        CAD.SeleBase = CAD.Document.ModelSpace.LastOrDefault(Function(b) b.Rect.Contains(CAD.MousePoint))
    End Sub
    Public Function DepthClone(ByVal entity As Box) As Box
        Dim f As New BinaryFormatter
        Using m As New MemoryStream
            f.Serialize(m, entity)
            m.Position = 0
            Return f.Deserialize(m)
        End Using
    End Function
End Class

Public Class FreeTOOL
    Inherits TOOL
End Class

Public Class CADView
    Inherits Control
    Sub New()
        DoubleBuffered = True
    End Sub
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        For Each b In CAD.Document.ModelSpace.Concat({CAD.DrawBase}).Where(Function(x) x IsNot Nothing)
            e.Graphics.DrawRectangle(Pens.Black, b.Rect.X, b.Rect.Y, b.Rect.Width, b.Rect.Height)
        Next
    End Sub
    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        CAD.MousePoint = e.Location
        CAD.TooL.MouseDown(e)
        Invalidate()
    End Sub
    Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
        CAD.MousePoint = e.Location
        CAD.TooL.MouseMove(e)
        Invalidate()
    End Sub
End Class
