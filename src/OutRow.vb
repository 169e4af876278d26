Imports System.ComponentModel

<Serializable()>
<Editor("System.Drawing.Design.FontEditor, System.Drawing.Design, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a",
    GetType(System.Drawing.Design.UITypeEditor))>
<TypeConverter(GetType(System.Drawing.FontConverter))>
Public Structure OutRow
    Property ZJ$
    Property SL$


    Property BZ$
    Property SM$

    ''' <summary>
    ''' Holds the code that defines how this row is output to the material list, edited with
    ''' WanGouEditor.
    ''' </summary>
    <Editor(GetType(WanGouEditor), GetType(System.Drawing.Design.UITypeEditor)),
        Category("设计"), Description("定义如果输出到料表的代码")>
    <DisplayName("输出")>
    Property Text$
End Structure
