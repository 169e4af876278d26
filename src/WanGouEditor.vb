' Lets a property grid edit a value as text in the 代码编辑器 dialog, which opens modally.
Imports System.Drawing.Design
Public Class WanGouEditor
    Inherits UITypeEditor
    Public Overloads Overrides Function EditValue(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal provider As System.IServiceProvider, ByVal value As Object) As Object
        Using dd As New 代码编辑器
            dd.TextBox1.Text = value
            If dd.ShowDialog = Windows.Forms.DialogResult.OK Then
                Return dd.TextBox1.Text
            Else
                ' Any result other than OK returns the original value, so the property keeps its
                ' old value.
                Return value
            End If
        End Using
    End Function
    Public Overloads Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As UITypeEditorEditStyle
        ' Modal makes the property grid show an ellipsis button, and clicking it calls EditValue.
        Return UITypeEditorEditStyle.Modal
    End Function

    Public Overloads Overrides Function GetPaintValueSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
        Return False
    End Function
End Class
