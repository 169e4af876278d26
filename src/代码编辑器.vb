''' <summary>
''' Modal dialog for editing code: the caller fills and reads TextBox1, and the two buttons close it
''' with OK or Cancel as its DialogResult.
''' </summary>
Public Class 代码编辑器
    Inherits Form
    Friend TextBox1 As New TextBox With {.Multiline = True, .AcceptsReturn = True, .ScrollBars = ScrollBars.Both, .Dock = DockStyle.Fill}
    Sub New()
        Text = "代码编辑器"
        Dim 确定 As New Button With {.Text = "确定", .DialogResult = DialogResult.OK, .Dock = DockStyle.Bottom}
        Dim 取消 As New Button With {.Text = "取消", .DialogResult = DialogResult.Cancel, .Dock = DockStyle.Bottom}
        Controls.AddRange({TextBox1, 确定, 取消})
        ' Escape gives Cancel, but Enter stays with the text box, which accepts returns.
        CancelButton = 取消
    End Sub
End Class
