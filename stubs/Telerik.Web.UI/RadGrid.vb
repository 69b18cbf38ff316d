' Stands in for the Telerik UI library: the grid binds the DataTable that NeedDataSource hands it and
' renders a table of its visible columns, with sorting, Contains filters and a pager that post back.
' Filter and sort are DataColumn expressions on a DataView of that table. ExportToExcel answers an
' ExcelML workbook (XML Spreadsheet 2003) of the rows as the grid shows them.

Namespace Telerik.Web.UI

    ''' <summary>
    ''' Carries nothing, where Telerik's arguments also give the RebindReason and IsFromDetailTable.
    ''' </summary>
    Public Class GridNeedDataSourceEventArgs
        Inherits EventArgs
    End Class

    ''' <summary>A data row of the grid: the naming container and data item of its cells' templates.</summary>
    Public Class GridItem
        Inherits Control
        Implements INamingContainer, IDataItemContainer

        Public Sub New(dataItem As Object, index As Integer)
            Me.DataItem = dataItem
            DataItemIndex = index
        End Sub

        Public ReadOnly Property DataItem As Object Implements IDataItemContainer.DataItem
        Public ReadOnly Property DataItemIndex As Integer Implements IDataItemContainer.DataItemIndex

        Public ReadOnly Property DisplayIndex As Integer Implements IDataItemContainer.DisplayIndex
            Get
                Return DataItemIndex
            End Get
        End Property

        Protected Overrides Sub Render(writer As HtmlTextWriter)
            writer.RenderBeginTag(HtmlTextWriterTag.Tr)
            For Each cell As Control In Controls
                writer.RenderBeginTag(HtmlTextWriterTag.Td)
                cell.RenderControl(writer)
                writer.RenderEndTag()
            Next
            writer.RenderEndTag()
        End Sub
    End Class

    Public Class GridTableView
        Private ReadOnly _owner As RadGrid

        Friend Sub New(owner As RadGrid)
            _owner = owner
        End Sub

        ''' <summary>
        ''' Held only: no item exposes key values here, unlike Telerik's DataKeyValues and client
        ''' data keys.
        ''' </summary>
        Public Property DataKeyNames As String()
        Public Property ClientDataKeyNames As String()
        Public Property AllowFilteringByColumn As Boolean
        Public Property RequiresBinding As Boolean
        Public ReadOnly Property PagerStyle As New GridPagerStyle()
        Public ReadOnly Property Columns As New GridColumnCollection()

        Public Function GetColumn(uniqueName As String) As GridColumn
            ' Gives Nothing for an unknown name, where Telerik's GetColumn throws and
            ' GetColumnSafe gives null.
            Return Columns.FindByUniqueName(uniqueName)
        End Function

        Public Sub ExportToExcel()
            _owner.ExportToExcel()
        End Sub
    End Class

    Public Class RadGrid
        Inherits WebControl
        Implements INamingContainer, IPostBackEventHandler, IPostBackDataHandler

        Public Event NeedDataSource(source As Object, e As GridNeedDataSourceEventArgs)

        Private Const Spreadsheet As String = "urn:schemas-microsoft-com:office:spreadsheet"
        Private _bound As Boolean
        Private _rowCount As Integer

        Public Sub New()
            MasterTableView = New GridTableView(Me)
        End Sub

        Public ReadOnly Property MasterTableView As GridTableView
        Public ReadOnly Property GroupingSettings As New GridGroupingSettings()
        Public ReadOnly Property ClientSettings As New GridClientSettings()
        Public ReadOnly Property FilterMenu As New GridFilterMenu()
        Public ReadOnly Property ExportSettings As New GridExportSettings()
        Public Property Skin As String
        Public Property AllowSorting As Boolean
        ''' <summary>
        ''' Never read: no columns are generated from the data, as Telerik does when this is set.
        ''' </summary>
        Public Property AutoGenerateColumns As Boolean
        ''' <summary>
        ''' Never read: no status bar is drawn, unlike Telerik when ShowStatusBar is set.
        ''' </summary>
        Public Property ShowStatusBar As Boolean
        Public Property EnableLinqExpressions As Boolean
        ''' <summary>
        ''' Never read: only MasterTableView.AllowFilteringByColumn draws the filter row, while
        ''' Telerik's grid-level setting turns it on for the master table too.
        ''' </summary>
        Public Property AllowFilteringByColumn As Boolean
        Public Property DataSource As Object

        Public ReadOnly Property Columns As GridColumnCollection
            Get
                Return MasterTableView.Columns
            End Get
        End Property

        Public Property AllowPaging As Boolean
            Get
                Return GetState("AllowPaging", False)
            End Get
            Set(value As Boolean)
                ViewState("AllowPaging") = value
            End Set
        End Property

        Public Property PageSize As Integer
            Get
                Return GetState("PageSize", 10)
            End Get
            Set(value As Integer)
                ViewState("PageSize") = value
            End Set
        End Property

        Public Property CurrentPageIndex As Integer
            Get
                Return GetState("CurrentPageIndex", 0)
            End Get
            Set(value As Integer)
                ViewState("CurrentPageIndex") = value
            End Set
        End Property

        Private Function GetState(Of T)(key As String, defaultValue As T) As T
            Return If(ViewState(key) Is Nothing, defaultValue, CType(ViewState(key), T))
        End Function

        Private ReadOnly Property VisibleColumns As List(Of GridColumn)
            Get
                Return Columns.Where(Function(column) column.Visible).ToList()
            End Get
        End Property

        Private Function FilterKey(column As GridColumn) As String
            Return UniqueID & "$Filter$" & column.UniqueName
        End Function

        Private Function FilterText(column As GridColumn) As String
            Return GetState("Filter$" & column.UniqueName, "")
        End Function

        ''' <summary>Raises NeedDataSource and makes a row of the filtered, sorted data for each item of the page.</summary>
        Public Sub Rebind()
            BindItems(False)
        End Sub

        Private Sub BindItems(ignorePaging As Boolean)
            RaiseEvent NeedDataSource(Me, New GridNeedDataSourceEventArgs())
            ' Only a DataTable will do here; Telerik binds any enumerable or data source.
            Dim table As DataTable = CType(DataSource, DataTable)
            table.CaseSensitive = GroupingSettings.CaseSensitive
            ' Contains, with the text matched literally: LIKE's wildcards and brackets are bracketed.
            Dim filters = From column In Columns Where FilterText(column) <> ""
                          Select "CONVERT([" & column.DataField & "], 'System.String') LIKE '%" &
                              Regex.Replace(FilterText(column), "[\[\]*%]", "[$0]").Replace("'", "''") & "%'"
            Dim sort As String = GetState("SortExpression", "")
            ' Every filter is a Contains on the column's text, whatever its CurrentFilterFunction,
            ' where Telerik applies each column's own function.
            Dim view As New DataView(table, String.Join(" AND ", filters),
                                     If(sort = "", "", "[" & sort & "] " & GetState("SortOrder", "ASC")), DataViewRowState.CurrentRows)
            _rowCount = view.Count
            Dim first As Integer = 0
            Dim count As Integer = view.Count
            If AllowPaging AndAlso Not ignorePaging Then
                CurrentPageIndex = Math.Max(0, Math.Min(CurrentPageIndex, (view.Count - 1) \ PageSize))
                first = CurrentPageIndex * PageSize
                count = Math.Min(PageSize, view.Count - first)
            End If
            Controls.Clear()
            Dim shown = VisibleColumns
            For i = first To first + count - 1
                Dim item As New GridItem(view(i), i)
                Controls.Add(item)
                For Each column In shown
                    Dim cell As New PlaceHolder()
                    item.Controls.Add(cell)
                    column.InitializeCell(cell, item)
                Next
                item.DataBind()
            Next
            _bound = True
        End Sub

        Friend Sub ExportToExcel()
            BindItems(ExportSettings.IgnorePaging)
            Dim response As HttpResponse = Page.Response
            response.Clear()
            response.ContentType = "application/vnd.ms-excel"
            response.AddHeader("Content-Disposition", "attachment; filename=" & ExportSettings.FileName & ".xls")
            Using xml = XmlWriter.Create(response.Output, New XmlWriterSettings With {.Indent = True})
                xml.WriteProcessingInstruction("mso-application", "progid=""Excel.Sheet""")
                xml.WriteStartElement("", "Workbook", Spreadsheet)
                xml.WriteAttributeString("xmlns", "ss", Nothing, Spreadsheet)
                xml.WriteStartElement("", "Worksheet", Spreadsheet)
                xml.WriteAttributeString("ss", "Name", Spreadsheet, ExportSettings.FileName)
                xml.WriteStartElement("", "Table", Spreadsheet)
                WriteRow(xml, VisibleColumns.Select(Function(column) column.HeaderText))
                For Each item As Control In Controls
                    WriteRow(xml, item.Controls.Cast(Of Control).Select(AddressOf CellText))
                Next
                xml.WriteEndDocument()
            End Using
            response.End()
        End Sub

        Private Shared Sub WriteRow(xml As XmlWriter, texts As IEnumerable(Of String))
            xml.WriteStartElement("", "Row", Spreadsheet)
            For Each value In texts
                xml.WriteStartElement("", "Cell", Spreadsheet)
                xml.WriteStartElement("", "Data", Spreadsheet)
                xml.WriteAttributeString("ss", "Type", Spreadsheet, "String")
                xml.WriteString(value)
                xml.WriteEndElement()
                xml.WriteEndElement()
            Next
            xml.WriteEndElement()
        End Sub

        ''' <summary>The text of a cell as the grid shows it: its rendered markup without tags.</summary>
        Private Shared Function CellText(cell As Control) As String
            Using writer As New StringWriter()
                cell.RenderControl(New HtmlTextWriter(writer))
                Return HttpUtility.HtmlDecode(Regex.Replace(writer.ToString(), "<[^>]*>", "")).Trim()
            End Using
        End Function

        Protected Overrides Sub OnInit(e As EventArgs)
            MyBase.OnInit(e)
            Page.RegisterRequiresPostBack(Me)
        End Sub

        Protected Overrides Sub OnPreRender(e As EventArgs)
            MyBase.OnPreRender(e)
            If Not _bound Then Rebind()
        End Sub

        ''' <summary>Keeps the columns' visibility through postbacks.</summary>
        Protected Overrides Function SaveViewState() As Object
            Return New Pair(MyBase.SaveViewState(), Columns.Select(Function(column) column.Visible).ToArray())
        End Function

        Protected Overrides Sub LoadViewState(savedState As Object)
            Dim state As Pair = CType(savedState, Pair)
            MyBase.LoadViewState(state.First)
            Dim visible As Boolean() = CType(state.Second, Boolean())
            For i = 0 To visible.Length - 1
                Columns(i).Visible = visible(i)
            Next
        End Sub

        Public Function LoadPostData(postDataKey As String, postCollection As NameValueCollection) As Boolean Implements IPostBackDataHandler.LoadPostData
            For Each column In Columns
                Dim text As String = postCollection(FilterKey(column))
                If text IsNot Nothing AndAlso text <> FilterText(column) Then
                    ViewState("Filter$" & column.UniqueName) = text
                    CurrentPageIndex = 0
                End If
            Next
            Return False
        End Function

        Public Sub RaisePostDataChangedEvent() Implements IPostBackDataHandler.RaisePostDataChangedEvent
        End Sub

        ''' <summary>"Sort$expression" sorts ascending, then descending, then not at all; "Page$index" shows that page.</summary>
        Public Sub RaisePostBackEvent(eventArgument As String) Implements IPostBackEventHandler.RaisePostBackEvent
            ' Sort and page commands raise no ItemCommand, SortCommand or PageIndexChanged event
            ' here, unlike Telerik; they only change view state.
            Dim parts As String() = eventArgument.Split("$"c)
            If parts(0) = "Page" Then
                CurrentPageIndex = CInt(parts(1))
            ElseIf parts(0) = "Sort" Then
                If GetState("SortExpression", "") <> parts(1) Then
                    ViewState("SortExpression") = parts(1)
                    ViewState("SortOrder") = "ASC"
                ElseIf GetState("SortOrder", "ASC") = "ASC" Then
                    ViewState("SortOrder") = "DESC"
                Else
                    ViewState("SortExpression") = Nothing
                End If
            End If
        End Sub

        Protected Overrides ReadOnly Property TagKey As HtmlTextWriterTag
            Get
                Return HtmlTextWriterTag.Div
            End Get
        End Property

        Protected Overrides Sub RenderContents(writer As HtmlTextWriter)
            Dim shown = VisibleColumns
            writer.RenderBeginTag(HtmlTextWriterTag.Table)
            writer.RenderBeginTag(HtmlTextWriterTag.Thead)
            writer.RenderBeginTag(HtmlTextWriterTag.Tr)
            For Each column In shown
                ' The columns' HeaderStyle and ItemStyle are never applied to cells here, unlike
                ' Telerik.
                writer.RenderBeginTag(HtmlTextWriterTag.Th)
                If AllowSorting Then
                    writer.AddAttribute(HtmlTextWriterAttribute.Href, Page.ClientScript.GetPostBackClientHyperlink(Me, "Sort$" & column.SortExpression))
                    writer.RenderBeginTag(HtmlTextWriterTag.A)
                End If
                writer.WriteEncodedText(column.HeaderText)
                If AllowSorting Then writer.RenderEndTag()
                writer.RenderEndTag()
            Next
            writer.RenderEndTag()
            If MasterTableView.AllowFilteringByColumn Then
                ' Enter in a box posts back; a column with AutoPostBackOnFilter also posts back when its box changes.
                Dim postBack As String = Page.ClientScript.GetPostBackEventReference(Me, "Filter")
                writer.RenderBeginTag(HtmlTextWriterTag.Tr)
                For Each column In shown
                    writer.RenderBeginTag(HtmlTextWriterTag.Td)
                    writer.AddAttribute(HtmlTextWriterAttribute.Type, "text")
                    writer.AddAttribute(HtmlTextWriterAttribute.Name, FilterKey(column))
                    writer.AddAttribute(HtmlTextWriterAttribute.Value, FilterText(column))
                    writer.AddAttribute("onkeydown", "if(event.keyCode==13){" & postBack & ";return false;}")
                    If column.AutoPostBackOnFilter Then writer.AddAttribute(HtmlTextWriterAttribute.Onchange, postBack)
                    writer.RenderBeginTag(HtmlTextWriterTag.Input)
                    writer.RenderEndTag()
                    writer.RenderEndTag()
                Next
                writer.RenderEndTag()
            End If
            writer.RenderEndTag()
            writer.RenderBeginTag(HtmlTextWriterTag.Tbody)
            RenderChildren(writer)
            writer.RenderEndTag()
            writer.RenderEndTag()
            If AllowPaging Then RenderPager(writer)
        End Sub

        Private Sub RenderPager(writer As HtmlTextWriter)
            ' PagerStyle.Mode is ignored, so none of Telerik's pager modes, such as Advanced with
            ' its page-size box, is drawn; only previous, numbered and next links.
            Dim pageCount As Integer = Math.Max(1, (_rowCount + PageSize - 1) \ PageSize)
            writer.AddAttribute(HtmlTextWriterAttribute.Class, "rgPager")
            writer.RenderBeginTag(HtmlTextWriterTag.Div)
            RenderPageLink(writer, CurrentPageIndex - 1, "&lt;", CurrentPageIndex > 0)
            For index = 0 To pageCount - 1
                RenderPageLink(writer, index, CStr(index + 1), index <> CurrentPageIndex)
            Next
            RenderPageLink(writer, CurrentPageIndex + 1, "&gt;", CurrentPageIndex < pageCount - 1)
            writer.RenderEndTag()
        End Sub

        Private Sub RenderPageLink(writer As HtmlTextWriter, index As Integer, text As String, enabled As Boolean)
            If enabled Then writer.AddAttribute(HtmlTextWriterAttribute.Href, Page.ClientScript.GetPostBackClientHyperlink(Me, "Page$" & index))
            writer.RenderBeginTag(If(enabled, HtmlTextWriterTag.A, HtmlTextWriterTag.Span))
            writer.Write(text)
            writer.RenderEndTag()
            writer.Write(" ")
        End Sub

    End Class

End Namespace
