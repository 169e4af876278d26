' Holds a serializable row of string fields, shown as an expandable property-grid item whose Text
' is edited through WanGouEditor.
Imports System.ComponentModel

<Serializable()>
<TypeConverter(GetType(ExpandableObjectConverter))>
Public Structure OutRow
    Property ZJ$
    Property SL$


    Property BZ$
    Property SM$

    <Editor(GetType(WanGouEditor), GetType(System.Drawing.Design.UITypeEditor)),
        Category("设计"), Description("定义如果输出到料表的代码")>
    <DisplayName("输出")>
    Property Text$
End Structure
