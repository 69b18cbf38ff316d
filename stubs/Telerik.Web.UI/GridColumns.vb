' Stands in for the Telerik UI library: the grid's columns, and how each fills its cell of a row.

Namespace Telerik.Web.UI

    ''' <summary>
    ''' Telerik's date-time column also filters with a date picker; here it renders exactly as a
    ''' bound column.
    ''' </summary>
    Public MustInherit Class GridColumn
        Public Property DataField As String
        Public Property UniqueName As String
        Public Property SortExpression As String
        Public Property HeaderText As String
        Public Property DataType As Type
        Public Property Visible As Boolean = True
        Public Property Reorderable As Boolean = True
        Public Property AutoPostBackOnFilter As Boolean
        Public Property CurrentFilterFunction As GridKnownFunction
        Public Property FilterControlWidth As Unit
        Public ReadOnly Property ItemStyle As New TableItemStyle()
        Public ReadOnly Property HeaderStyle As New TableItemStyle()

        Friend MustOverride Sub InitializeCell(cell As Control, item As GridItem)
    End Class

    Public Class GridTemplateColumn
        Inherits GridColumn

        Public Property ItemTemplate As ITemplate

        Friend Overrides Sub InitializeCell(cell As Control, item As GridItem)
            ItemTemplate.InstantiateIn(cell)
        End Sub
    End Class

    Public Class GridBoundColumn
        Inherits GridColumn

        Public Property DataFormatString As String = "{0}"

        Friend Overrides Sub InitializeCell(cell As Control, item As GridItem)
            Dim value As Object = DataBinder.Eval(item.DataItem, DataField)
            ' Always HTML-encodes the text, where Telerik's bound column encodes only when its
            ' HtmlEncode is set.
            cell.Controls.Add(New LiteralControl(HttpUtility.HtmlEncode(String.Format(DataFormatString, value))))
        End Sub
    End Class

    Public Class GridDateTimeColumn
        Inherits GridBoundColumn
    End Class

    Public Class GridColumnCollection
        Inherits Collection(Of GridColumn)

        Public Function FindByUniqueName(uniqueName As String) As GridColumn
            ' Gives Nothing for an unknown name, where Telerik throws unless FindByUniqueNameSafe
            ' is used.
            Return Me.FirstOrDefault(Function(column) column.UniqueName = uniqueName)
        End Function
    End Class

End Namespace
