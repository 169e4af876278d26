''' <summary>
''' Lays out the designer: a drawing view, a property grid showing a new OutRow, and a button that
''' makes CopyMode the shared CAD tool.
''' </summary>
Public Class 主窗体
    Inherits Form
    Sub New()
        Text = "模块设计器"
        ClientSize = New Size(640, 320)
        Dim 复制 As New Button With {.Text = "复制", .Dock = DockStyle.Top}
        AddHandler 复制.Click, Sub() CAD.TooL = New CopyMode
        Controls.Add(New CADView With {.Dock = DockStyle.Fill})
        Controls.Add(New PropertyGrid With {.Dock = DockStyle.Right, .Width = 300, .SelectedObject = New OutRow})
        Controls.Add(复制)
    End Sub
End Class
