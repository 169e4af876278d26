''' <summary>
''' Drives CopyMode through the shared CAD module as the view would, with no window, and checks what
''' it adds to the document and where. xUnit builds a new instance for each test, so each test
''' starts from the stub's three boxes with CopyMode as the tool and no drag in progress.
''' </summary>
Public Class CopyModeTests
    Sub New()
        ' CAD is shared, so copies made by an earlier test are dropped here.
        CAD.Document = New Document
        CAD.TooL = New CopyMode
    End Sub

    ' As the view does: the mouse position goes into CAD.MousePoint, the event to the current tool.
    Private Sub Mouse(ByVal button As MouseButtons, ByVal x As Single, ByVal y As Single)
        CAD.MousePoint = New PointF(x, y)
        Dim e As New MouseEventArgs(button, 1, x, y, 0)
        ' A button of None stands for a move; any other button is a press, and releases are never
        ' sent.
        If button = MouseButtons.None Then CAD.TooL.MouseMove(e) Else CAD.TooL.MouseDown(e)
    End Sub

    <Fact>
    Sub EachLeftClickPlacesACopyWhereTheMouseIs()
        ' This is the document's own list, so boxes the tool adds show up in it.
        Dim space = CAD.Document.ModelSpace
        Dim original = space(0)
        Dim r = original.Rect
        ' Box 0 is (40,40,80,50), so the press at (45,45) picks it, and the later press at
        ' (345,45) should leave a copy at (340,40), 300 to the right.
        Mouse(MouseButtons.Left, r.X + 5, r.Y + 5)
        Mouse(MouseButtons.None, r.X + 305, r.Y + 5)
        Mouse(MouseButtons.Left, r.X + 305, r.Y + 5)
        Mouse(MouseButtons.None, r.X + 405, r.Y + 205)
        Mouse(MouseButtons.Left, r.X + 405, r.Y + 205)
        Mouse(MouseButtons.None, r.X + 505, r.Y + 305)
        ' The final move only drags a pending copy, so two presses give three boxes plus two
        ' copies, at indexes 3 and 4.
        Assert.Equal(5, space.Count)
        Assert.Equal(New PointF(r.X + 300, r.Y), space(3).Rect.Location)
        Assert.Equal(New PointF(r.X + 400, r.Y + 200), space(4).Rect.Location)
        ' The copies are separate boxes, and the original stays where it was.
        Assert.Equal(r, original.Rect)
    End Sub

    <Fact>
    Sub EmptySpacePicksNothingAndRightClickEnds()
        ' (-50,-50) lies outside every box, so nothing is picked or added.
        Mouse(MouseButtons.Left, -50, -50)
        Assert.Null(CAD.DrawBase)
        Assert.Equal(3, CAD.Document.ModelSpace.Count)
        Dim r = CAD.Document.ModelSpace(0).Rect
        Mouse(MouseButtons.Left, r.X + 5, r.Y + 5)
        ' A right click ends copying: the tool goes back to FreeTOOL and the picked box is not
        ' placed.
        Mouse(MouseButtons.Right, r.X + 5, r.Y + 5)
        Assert.IsType(Of FreeTOOL)(CAD.TooL)
        Assert.Null(CAD.DrawBase)
        Assert.Equal(3, CAD.Document.ModelSpace.Count)
    End Sub
End Class
