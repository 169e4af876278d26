''' <summary>
''' Stamps copies of a picked entity: the first left click deep-clones the selection into
''' CAD.DrawBase, mouse moves drag that clone, and a right click swaps in FreeTOOL.
''' </summary>
Public Class CopyMode
    Inherits Chameleon.TOOL
    Dim PtLx As Single = 0
    Dim PtLy As Single = 0
    Public Overrides Sub MouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = MouseButtons.Left Then
            If CAD.DrawBase Is Nothing Then
                Pickup(False)
                If CAD.SeleBase IsNot Nothing Then
                    CAD.DrawBase = DepthClone(CAD.SeleBase)
                    PtLx = CAD.MousePoint.X
                    PtLy = CAD.MousePoint.Y
                End If
            Else
                ' Adds a clone, keeping the dragged one for further copies.
                CAD.Document.ModelSpace.Add(DepthClone(CAD.DrawBase))
            End If
        ElseIf e.Button = MouseButtons.Right Then
            CAD.TooL = New FreeTOOL
        End If
    End Sub
    Public Overrides Sub MouseMove(ByVal e As System.Windows.Forms.MouseEventArgs)
        If CAD.DrawBase IsNot Nothing Then
            ' Shifts by the delta since the last event: (10,5) to (13,9) moves (3,4).
            CAD.DrawBase.Move(CAD.MousePoint.X - PtLx, CAD.MousePoint.Y - PtLy)
            PtLx = CAD.MousePoint.X
            PtLy = CAD.MousePoint.Y
        End If
    End Sub
End Class
