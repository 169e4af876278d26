''' <summary>
''' Tests WanGouEditor, and how OutRow exposes it. EditValue blocks until its 代码编辑器 dialog closes,
''' so a timer finds the open dialog, records its starting text, types new text and presses a
''' button.
''' </summary>
Public Class WanGouEditorTests
    Private Shown As String

    ' Ends the dialog that EditValue opens, as the grid's "…" does, after typing "b = 2" into it.
    Private Function Edit(ByVal button As String) As Object
        ' A Windows Forms timer ticks on the UI thread, so it keeps firing while the modal dialog
        ' runs its loop.
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               Dim dd = Application.OpenForms.OfType(Of 代码编辑器).FirstOrDefault
                               ' Ticks before the dialog opens just wait for the next one.
                               If dd Is Nothing Then Return
                               ' Stopped first, so a later tick cannot press a button in the next
                               ' dialog.
                               t.Stop()
                               Shown = dd.TextBox1.Text
                               dd.TextBox1.Text = "b = 2"
                               ' Single fails unless exactly one button has that caption.
                               dd.Controls.OfType(Of Button).Single(Function(b) b.Text = button).PerformClick()
                           End Sub
        t.Start()
        Return New WanGouEditor().EditValue(Nothing, Nothing, "a = 1")
    End Function

    <Fact>
    Sub OkReturnsTheEditedCodeAndCancelTheGivenValue()
        Assert.Equal("b = 2", Edit("确定"))
        ' The dialog opened holding the value passed to EditValue.
        Assert.Equal("a = 1", Shown)
        Assert.Equal("a = 1", Edit("取消"))
    End Sub

    <Fact>
    Sub TheRowShowsItsOwnPropertiesAndNoFontEditor()
        Dim row As New OutRow
        Dim code = System.ComponentModel.TypeDescriptor.GetConverter(row).GetProperties(row)("Text")
        Assert.IsType(Of WanGouEditor)(code.GetEditor(GetType(System.Drawing.Design.UITypeEditor)))
        ' The Text property carries the editor, but the row type as a whole has none.
        Assert.Null(System.ComponentModel.TypeDescriptor.GetEditor(row, GetType(System.Drawing.Design.UITypeEditor)))
    End Sub
End Class
