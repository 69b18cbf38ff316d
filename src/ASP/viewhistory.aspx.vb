' Builds, in code, the complete control tree of a page that shows the run history of one discovery
' job: a paged, sortable and filterable grid, plus links to go back, export and delete history,
' and a combo box of grid layout actions. FrameworkInitialize calls __BuildControlTree, which
' calls nested builder methods for the head (stylesheets, scripts and code blocks) and then the
' form (script manager, AJAX manager and an AJAX panel holding the title, the job name, the grid
' and the links). Each builder creates one control, stores it in the page field of the same name
' when it has one, sets its properties, and adds its children in render order through
' IParserAccessor.AddParsedSubObject. Grid cells are filled at data-binding time by handlers that
' read one field from the current row, and most of them HTML-encode it. Three shared fields hold
' the string resource and file dependencies; the first instance reads them and every later
' instance reuses them.
Imports Telerik.Web.UI
Imports System.Globalization
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
<System.Runtime.CompilerServices.CompilerGlobalScope()>
Partial Public Class passwords_discovery_viewhistory_aspx
    Inherits Global.passwords_discovery_viewhistory
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' Turns True once the first constructor has filled the two shared fields below. Because it is
    ''' Shared, every later instance of this page in the application domain skips those reads.
    ''' </summary>
    Private Shared __initialized As Boolean
    ''' <summary>
    ''' Shared string resource for the page. FrameworkInitialize points each instance at it, so that
    ''' WriteUTF8ResourceString can copy byte ranges out of it during render.
    ''' </summary>
    Private Shared __stringResource As Object
    ''' <summary>
    ''' Wrapped form of the two paths listed in the constructor. FrameworkInitialize adds it back to
    ''' every instance.
    ''' </summary>
    Private Shared __fileDependencies As Object

    <DebuggerNonUserCode()>
    Public Sub New()
        ' Set before anything else so that "~" paths in the builders below resolve against this
        ' page's location.
        Me.AppRelativeVirtualPath = "~/passwords/discovery/viewhistory.aspx"
        If Not __initialized Then
            __stringResource = Me.ReadStringResource()
            ' An upper bound of 1 gives two slots, one for the markup file and one for its code
            ' file.
            Dim dependencies(1) As String
            dependencies(0) = "~/passwords/discovery/viewhistory.aspx"
            dependencies(1) = "~/passwords/discovery/viewhistory.aspx.vb"
            __fileDependencies = GetWrappedFileDependencies(dependencies)
            __initialized = True
        End If
        ' ScriptTimeout is in seconds, so 30000000 is about 347 days (30000000 / 86400 ≈ 347.2).
        ' It runs on every construction, not only the first.
        Server.ScriptTimeout = 30000000
    End Sub

    ''' <summary>
    ''' With False, handlers such as Page_Load are not wired up by their names, so any page event
    ''' handler has to be attached explicitly.
    ''' </summary>
    Protected Overrides ReadOnly Property SupportAutoEvents As Boolean
        Get
            Return False
        End Get
    End Property

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control2() As LiteralControl
        ' Static text that comes before the head: the doctype and the opening html tag with the
        ' XHTML namespace.
        Dim literal As New LiteralControl(vbCrLf & vbCrLf & "<!DOCTYPE html>" & vbCrLf & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf)
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control3() As HtmlLink
        Dim link As New HtmlLink()
        ' HtmlLink resolves the "~" prefix to the application root when it renders, so the
        ' stylesheet path follows wherever the application is mounted.
        link.Href = "~/App_Themes/stylesheet-8000.css"
        CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
        CType(link, IAttributeAccessor).SetAttribute("type", "text/css")
        Return link
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control4() As HtmlLink
        Dim link As New HtmlLink()
        link.Href = "~/App_Themes/Menu.Metro.css"
        CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
        CType(link, IAttributeAccessor).SetAttribute("type", "text/css")
        Return link
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control5() As LiteralControl
        ' These script paths begin with "/" and are written out as they stand. They point at the
        ' site root, not the application root that "~" resolves to in the link controls above.
        Dim literal As New LiteralControl(vbCrLf & "<script type=""text/javascript"" src=""/App_JScript/jquery-1.12.4.min.js""></script>" & vbCrLf &
            "<script type=""text/javascript"" src=""/App_JScript/cs_library-8537.min.js""></script>" & vbCrLf)
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control6() As HtmlTitle
        ' No Text is set here, so the title renders empty unless something assigns it later in the
        ' lifecycle.
        Dim title As New HtmlTitle()
        Return title
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllitHead() As Literal
        ' The Literal has no text at this point and renders nothing unless its Text is assigned
        ' later. Storing it in litHead gives other page code a handle to it.
        Dim ctrl As New Literal()
        litHead = ctrl
        ctrl.ID = "litHead"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control7() As LiteralControl
        Dim literal As New LiteralControl(vbCrLf)
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control8() As RadCodeBlock
        Dim block As New RadCodeBlock()
        ' The render delegate replaces normal child rendering, so this block writes its output
        ' straight to the writer through __Render__control8 at render time.
        block.SetRenderMethodDelegate(New RenderMethod(AddressOf __Render__control8))
        Return block
    End Function

    Private Sub __Render__control8(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
        ' Copies resource bytes 0 to 348 (offset 0, length 349). The second call copies bytes 349
        ' to 788 (offset 349, length 440), so the two slices abut exactly around the URL written
        ' between them.
        Me.WriteUTF8ResourceString(__w, 0, 349, True)
        ' The URL is resolved at each render to the Metro skin's sprite image embedded in the
        ' RadGrid assembly, so the output always points at that assembly's resource handler.
        __w.Write(Global.Telerik.Web.SkinRegistrar.GetWebResourceUrl(Me.Page, GetType(RadGrid), "Telerik.Web.UI.Skins.Metro.Common.radActionsSprite.png"))
        Me.WriteUTF8ResourceString(__w, 349, 440, True)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control9() As LiteralControl
        ' onRequestStart matches by substring on the event target, so a prefixed unique ID still
        ' matches. "ExportAllButton" needs its own test because it does not contain
        ' "ExportButton". Turning off AJAX makes the export a full postback, so the response can
        ' carry a file rather than a partial update.
        Dim literal As New LiteralControl(vbCrLf & "<script type=""text/javascript"">" & vbCrLf & vbCrLf &
            "     //We have to cancel Ajax if the user clicks on the ExportButton, due to the error below (remember to include the ClientEvents for RadAjaxManager, and the AjaxUpdateControl as well):" & vbCrLf &
            "    //Sys.WebForms.PageRequestManagerParserErrorException: The message received from the server could not be parsed. Common causes for this error are when the response is modified by calls to Response.Write(), response filters, HttpModules, or server trace is enabled." & vbCrLf &
            "    function onRequestStart(sender, args) {" & vbCrLf &
            "        if (args.get_eventTarget().indexOf(""ExportButton"") >= 0) {" & vbCrLf &
            "            args.set_enableAjax(false);" & vbCrLf &
            "        }" & vbCrLf & vbCrLf &
            "        if (args.get_eventTarget().indexOf(""ExportAllButton"") >= 0) {" & vbCrLf &
            "            args.set_enableAjax(false);" & vbCrLf &
            "        }" & vbCrLf &
            "    }" & vbCrLf & vbCrLf &
            "    function ShowReportLoading() {" & vbCrLf &
            "        var URL = '';" & vbCrLf & vbCrLf &
            "        URL = '/reportloading.aspx';" & vbCrLf &
            "        top.openMyRadWindow(URL, '320', '190');" & vbCrLf &
            "        return true;" & vbCrLf &
            "    }" & vbCrLf & vbCrLf &
            "    function HistoryDeleted() {" & vbCrLf &
            "        displayPopupMessage('Discovery Job History deleted.');" & vbCrLf &
            "    }" & vbCrLf &
            "</script>" & vbCrLf)
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlRadCodeBlock1() As RadCodeBlock
        Dim block As New RadCodeBlock()
        ' The block is stored in the page field before its ID is set, so page code can reach it
        ' through RadCodeBlock1.
        RadCodeBlock1 = block
        block.ID = "RadCodeBlock1"
        Dim parser As IParserAccessor = block
        ' Children render in this order: a line break, then the resource-based block with the
        ' sprite URL, then the client script.
        parser.AddParsedSubObject(__BuildControl__control7())
        parser.AddParsedSubObject(__BuildControl__control8())
        parser.AddParsedSubObject(__BuildControl__control9())
        Return block
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlHead1() As HtmlHead
        ' HtmlHead is given the tag name "head" explicitly. Storing it in Head1 lets page code add
        ' header controls or read the title through the page.
        Dim head As New HtmlHead("head")
        Head1 = head
        head.ID = "Head1"
        Dim parser As IParserAccessor = head
        ' Head content renders in this order: both stylesheets, the script includes, the title,
        ' litHead, and then the code block.
        parser.AddParsedSubObject(__BuildControl__control3())
        parser.AddParsedSubObject(__BuildControl__control4())
        parser.AddParsedSubObject(__BuildControl__control5())
        parser.AddParsedSubObject(__BuildControl__control6())
        parser.AddParsedSubObject(__BuildControllitHead())
        parser.AddParsedSubObject(__BuildControlRadCodeBlock1())
        Return head
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control10() As LiteralControl
        ' Opens the body. The matching close is written by __BuildControl__control92 after the
        ' form.
        Dim literal As New LiteralControl(vbCrLf & "<body>" & vbCrLf & "    ")
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control11() As LiteralControl
        Dim literal As New LiteralControl(vbCrLf & "    ")
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlRadScriptManager1() As RadScriptManager
        Dim manager As New RadScriptManager()
        RadScriptManager1 = manager
        manager.ID = "RadScriptManager1"
        ' AsyncPostBackTimeout is in seconds, so 3600 allows one hour for a partial postback
        ' before the client gives up.
        manager.AsyncPostBackTimeout = 3600
        Return manager
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control12() As LiteralControl
        Dim literal As New LiteralControl(vbCrLf & "    ")
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control13(ByVal __ctrl As AjaxClientEvents)
        ' Names the client function defined in RadCodeBlock1's script, so every AJAX request
        ' through this manager passes through it first. The string has to match that function name
        ' exactly.
        __ctrl.OnRequestStart = "onRequestStart"
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control17() As AjaxUpdatedControl
        Dim updated As New AjaxUpdatedControl()
        ' This is a string reference that is looked up at run time, so it must stay equal to the
        ' ID given in __BuildControlRadGrid1.
        updated.ControlID = "RadGrid1"
        Return updated
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control16(ByVal __ctrl As AjaxUpdatedControlsCollection)
        __ctrl.Add(__BuildControl__control17())
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control15() As AjaxSetting
        Dim setting As New AjaxSetting()
        ' Makes ExportButton an AJAX trigger that refreshes the grid. For clicks on it,
        ' onRequestStart then switches AJAX off, so the button ends up doing a full postback.
        setting.AjaxControlID = "ExportButton"
        __BuildControl__control16(setting.UpdatedControls)
        Return setting
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control14(ByVal __ctrl As AjaxSettingsCollection)
        __ctrl.Add(__BuildControl__control15())
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControlRadAjaxManager1() As RadAjaxManager
        Dim manager As New RadAjaxManager()
        RadAjaxManager1 = manager
        ' The theme skin is applied before the ID and the other settings, so the values set below
        ' override whatever the skin supplies.
        manager.ApplyStyleSheetSkin(Me)
        manager.ID = "RadAjaxManager1"
        ' Passed through the attribute accessor as a plain name and value pair, not through a
        ' typed property of the manager.
        CType(manager, IAttributeAccessor).SetAttribute("AsyncPostBackTimeout", "3600")
        ' Client events are set before the AJAX settings. Both are filled into collections owned
        ' by the manager, not replaced.
        __BuildControl__control13(manager.ClientEvents)
        __BuildControl__control14(manager.AjaxSettings)
        Return manager
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control18() As LiteralControl
        ' Opens outerPageContainer. Its closing tag comes in __BuildControl__control91, after the
        ' AJAX panel.
        Dim literal As New LiteralControl(vbCrLf & "    <div id=""outerPageContainer"" class=""outerPageContainer"">" & vbCrLf & "        ")
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control19() As LiteralControl
        ' Opens three divs. The title div is closed in __BuildControl__control20, and
        ' innerPageContainer and paddingContainer are closed in __BuildControl__control90.
        Dim literal As New LiteralControl(vbCrLf & "        <div id=""innerPageContainer"" class=""innerPageContainer"" style=""overflow: visible;"">" & vbCrLf &
            "            <div id=""paddingContainer"" class=""paddingContainer"">" & vbCrLf &
            "         <div class=""title"">")
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlImage2() As System.Web.UI.WebControls.Image
        Dim img As New System.Web.UI.WebControls.Image()
        Image2 = img
        ' The skin is applied first so the ImageUrl and alignment set below take precedence over
        ' it.
        img.ApplyStyleSheetSkin(Me)
        img.ID = "Image2"
        img.ImageUrl = "~/images/black-discover-hosts-16.png"
        img.ImageAlign = ImageAlign.Baseline
        Return img
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control20() As LiteralControl
        ' The leading &nbsp; keeps a space between the icon and the heading. The line div below is
        ' fixed at 280 pixels.
        Dim literal As New LiteralControl("&nbsp;Discovery Job History</div> " & vbCrLf & "    <div class=""line"" style=""width: 280px;""></div>  " & vbCrLf & "     ")
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlRadCodeBlock2() As RadCodeBlock
        Dim block As New RadCodeBlock()
        RadCodeBlock2 = block
        block.ID = "RadCodeBlock2"
        ' Uses a render delegate so the job name is read from the request at render time, not when
        ' the tree is built.
        block.SetRenderMethodDelegate(New RenderMethod(AddressOf __RenderRadCodeBlock2))
        Return block
    End Function

    ''' <summary>
    ''' Writes the job name from the JobName query value, HTML-encoded so markup shows as text; for
    ''' example "a&lt;b" is written as "a&amp;lt;b". If JobName is absent, nothing is written
    ''' between the quotes, so the sentence shows ''. Request.ValidateInput in FrameworkInitialize
    ''' means the query string is checked when it is read here.
    ''' </summary>
    Private Sub __RenderRadCodeBlock2(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
        __w.Write(vbCrLf & "    <div>Below is all the History for execution of the Discovery Job <strong>'")
        __w.Write(HttpUtility.HtmlEncode(Request.QueryString("JobName")))
        __w.Write("'</strong>.<br /><br /></div>" & vbCrLf & "    ")
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control21() As LiteralControl
        Dim literal As New LiteralControl(vbCrLf & "    " & vbCrLf & "     ")
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control26() As DataBoundLiteralControl
        ' Holds one static slot and one data-bound slot. At render, static string 0 is written
        ' before bound string 0, so this cell shows a line break and an indent followed by the
        ' value.
        Dim literal As New DataBoundLiteralControl(1, 1)
        literal.TemplateControl = Me
        literal.SetStaticString(0, vbCrLf & "            ")
        ' DataBinding fires for each row's copy of this literal when that row is bound, so the
        ' handler runs once per row.
        AddHandler literal.DataBinding, AddressOf __DataBind__control26
        Return literal
    End Function

    ''' <summary>
    ''' Me.Eval reads from the data item on top of the page's binding context, which during row
    ''' binding is the current row. The value is turned into text with the current culture. The cell
    ''' shows DiscoveryJobHistoryID, while the column's data, sort and header use DiscoveryJobID,
    ''' and the column is hidden.
    ''' </summary>
    Public Sub __DataBind__control26(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        ' The cast requires the literal to sit inside a grid item. Binding it anywhere else throws
        ' InvalidCastException.
        Dim Container As GridItem = CType(target.BindingContainer, GridItem)
        target.SetDataBoundString(0, Convert.ToString(Me.Eval("DiscoveryJobHistoryID"), CultureInfo.CurrentCulture))
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control25(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(__BuildControl__control26())
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control27(ByVal __ctrl As TableItemStyle)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control24() As GridTemplateColumn
        Dim column As New GridTemplateColumn()
        ' For each row, the grid calls __BuildControl__control25 to build the cell's controls.
        ' Nothing means no values are extracted back for two-way binding.
        column.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control25), Nothing)
        column.DataField = "DiscoveryJobID"
        column.UniqueName = "DiscoveryJobID"
        column.SortExpression = "DiscoveryJobID"
        column.HeaderText = "DiscoveryJobID"
        ' The Integer type lets the grid filter and sort numerically. Because Visible is False,
        ' the column is built but never shown.
        column.DataType = GetType(Integer)
        column.Visible = False
        __BuildControl__control27(column.ItemStyle)
        Return column
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control28() As GridDateTimeColumn
        Dim column As New GridDateTimeColumn()
        column.DataField = "ExecutedAt"
        column.HeaderText = "Executed At"
        column.SortExpression = "ExecutedAt"
        column.UniqueName = "ExecutedAt"
        column.DataType = GetType(DateTime)
        ' The filter box is 140 pixels inside a 175-pixel column, leaving room for the filter menu
        ' button beside it.
        column.ItemStyle.Width = New Unit(175, UnitType.Pixel)
        column.HeaderStyle.Width = New Unit(175, UnitType.Pixel)
        column.FilterControlWidth = New Unit(140, UnitType.Pixel)
        ' Typing in this filter box does not post back by itself; the filter applies when chosen
        ' from the filter menu. Contains is the function preselected for it.
        column.AutoPostBackOnFilter = False
        column.CurrentFilterFunction = GridKnownFunction.Contains
        Return column
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control31() As DataBoundLiteralControl
        Dim literal As New DataBoundLiteralControl(1, 1)
        literal.TemplateControl = Me
        AddHandler literal.DataBinding, AddressOf __DataBind__control31
        Return literal
    End Function

    Public Sub __DataBind__control31(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        Dim Container As GridItem = CType(target.BindingContainer, GridItem)
        ' HtmlEncode runs before Convert.ToString, so a value such as "<x>" is shown as
        ' "&lt;x&gt;" and not parsed as markup. A null-valued field gives an empty cell.
        target.SetDataBoundString(0, Convert.ToString(HttpUtility.HtmlEncode(Me.Eval("HostName")), CultureInfo.CurrentCulture))
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control30(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(__BuildControl__control31())
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control32(ByVal __ctrl As TableItemStyle)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control29() As GridTemplateColumn
        Dim column As New GridTemplateColumn()
        ' Same pattern as every template column here: the per-row builder adds a single bound
        ' literal that renders one field.
        column.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control30), Nothing)
        column.DataField = "HostName"
        column.UniqueName = "HostName"
        column.SortExpression = "HostName"
        column.HeaderText = "Host Name"
        column.DataType = GetType(String)
        __BuildControl__control32(column.ItemStyle)
        Return column
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control35() As DataBoundLiteralControl
        Dim literal As New DataBoundLiteralControl(1, 1)
        literal.TemplateControl = Me
        AddHandler literal.DataBinding, AddressOf __DataBind__control35
        Return literal
    End Function

    Public Sub __DataBind__control35(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        Dim Container As GridItem = CType(target.BindingContainer, GridItem)
        ' Same encoding path as HostName: markup characters in HostType show as text.
        target.SetDataBoundString(0, Convert.ToString(HttpUtility.HtmlEncode(Me.Eval("HostType")), CultureInfo.CurrentCulture))
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control34(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(__BuildControl__control35())
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control36(ByVal __ctrl As TableItemStyle)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control33() As GridTemplateColumn
        Dim column As New GridTemplateColumn()
        column.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control34), Nothing)
        column.DataField = "HostType"
        column.UniqueName = "HostType"
        column.SortExpression = "HostType"
        column.HeaderText = "Host Type"
        column.DataType = GetType(String)
        ' Header and cells are both centered, and the header is fixed at 230 pixels.
        column.HeaderStyle.HorizontalAlign = HorizontalAlign.Center
        column.ItemStyle.HorizontalAlign = HorizontalAlign.Center
        column.HeaderStyle.Width = New Unit(230, UnitType.Pixel)
        ' Because Reorderable is False, this column stays in place when a user drags other columns
        ' around.
        column.Reorderable = False
        __BuildControl__control36(column.ItemStyle)
        Return column
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control39() As DataBoundLiteralControl
        Dim literal As New DataBoundLiteralControl(1, 1)
        literal.TemplateControl = Me
        AddHandler literal.DataBinding, AddressOf __DataBind__control39
        Return literal
    End Function

    Public Sub __DataBind__control39(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        Dim Container As GridItem = CType(target.BindingContainer, GridItem)
        ' OperatingSystem is encoded the same way before it is displayed.
        target.SetDataBoundString(0, Convert.ToString(HttpUtility.HtmlEncode(Me.Eval("OperatingSystem")), CultureInfo.CurrentCulture))
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control38(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(__BuildControl__control39())
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control40(ByVal __ctrl As TableItemStyle)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control37() As GridTemplateColumn
        Dim column As New GridTemplateColumn()
        column.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control38), Nothing)
        column.DataField = "OperatingSystem"
        column.UniqueName = "OperatingSystem"
        column.SortExpression = "OperatingSystem"
        column.HeaderText = "Operating System"
        column.DataType = GetType(String)
        column.HeaderStyle.HorizontalAlign = HorizontalAlign.Center
        column.ItemStyle.HorizontalAlign = HorizontalAlign.Center
        ' Same width and alignment as Host Type, so the two columns line up visually. This column
        ' cannot be reordered either.
        column.HeaderStyle.Width = New Unit(230, UnitType.Pixel)
        column.Reorderable = False
        __BuildControl__control40(column.ItemStyle)
        Return column
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control43() As DataBoundLiteralControl
        Dim literal As New DataBoundLiteralControl(1, 1)
        literal.TemplateControl = Me
        AddHandler literal.DataBinding, AddressOf __DataBind__control43
        Return literal
    End Function

    Public Sub __DataBind__control43(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        Dim Container As GridItem = CType(target.BindingContainer, GridItem)
        ' Tag is HTML-encoded before it is turned into text, like the other string cells.
        target.SetDataBoundString(0, Convert.ToString(HttpUtility.HtmlEncode(Me.Eval("Tag")), CultureInfo.CurrentCulture))
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control42(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(__BuildControl__control43())
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control44(ByVal __ctrl As TableItemStyle)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control41() As GridTemplateColumn
        Dim column As New GridTemplateColumn()
        column.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control42), Nothing)
        column.DataField = "Tag"
        column.UniqueName = "Tag"
        column.SortExpression = "Tag"
        column.HeaderText = "Tag"
        ' No width or alignment is set, so the cell layout comes from the grid and its skin.
        column.DataType = GetType(String)
        __BuildControl__control44(column.ItemStyle)
        Return column
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control47() As DataBoundLiteralControl
        Dim literal As New DataBoundLiteralControl(1, 1)
        literal.TemplateControl = Me
        AddHandler literal.DataBinding, AddressOf __DataBind__control47
        Return literal
    End Function

    Public Sub __DataBind__control47(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        Dim Container As GridItem = CType(target.BindingContainer, GridItem)
        ' UserName is encoded before display, so user-entered names cannot inject markup into the
        ' grid.
        target.SetDataBoundString(0, Convert.ToString(HttpUtility.HtmlEncode(Me.Eval("UserName")), CultureInfo.CurrentCulture))
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control46(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(__BuildControl__control47())
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control48(ByVal __ctrl As TableItemStyle)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control45() As GridTemplateColumn
        Dim column As New GridTemplateColumn()
        column.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control46), Nothing)
        column.DataField = "UserName"
        column.UniqueName = "UserName"
        column.SortExpression = "UserName"
        column.HeaderText = "UserName"
        column.DataType = GetType(String)
        ' Unlike Executed At, leaving this filter box posts back right away and applies the
        ' Contains filter to UserName.
        column.AutoPostBackOnFilter = True
        column.CurrentFilterFunction = GridKnownFunction.Contains
        __BuildControl__control48(column.ItemStyle)
        Return column
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control51() As DataBoundLiteralControl
        Dim literal As New DataBoundLiteralControl(1, 1)
        literal.TemplateControl = Me
        AddHandler literal.DataBinding, AddressOf __DataBind__control51
        Return literal
    End Function

    Public Sub __DataBind__control51(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        Dim Container As GridItem = CType(target.BindingContainer, GridItem)
        ' Dependency Type is HTML-encoded before it is displayed.
        target.SetDataBoundString(0, Convert.ToString(HttpUtility.HtmlEncode(Me.Eval("DependencyType")), CultureInfo.CurrentCulture))
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control50(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(__BuildControl__control51())
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control52(ByVal __ctrl As TableItemStyle)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control49() As GridTemplateColumn
        Dim column As New GridTemplateColumn()
        column.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control50), Nothing)
        column.DataField = "DependencyType"
        column.UniqueName = "DependencyType"
        column.SortExpression = "DependencyType"
        column.HeaderText = "Dependency Type"
        ' Header and cells are both set to 140 pixels so that the header and data widths agree.
        column.HeaderStyle.Width = New Unit(140, UnitType.Pixel)
        column.ItemStyle.Width = New Unit(140, UnitType.Pixel)
        column.HeaderStyle.HorizontalAlign = HorizontalAlign.Center
        column.ItemStyle.HorizontalAlign = HorizontalAlign.Center
        column.DataType = GetType(String)
        __BuildControl__control52(column.ItemStyle)
        Return column
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control55() As DataBoundLiteralControl
        Dim literal As New DataBoundLiteralControl(1, 1)
        literal.TemplateControl = Me
        AddHandler literal.DataBinding, AddressOf __DataBind__control55
        Return literal
    End Function

    Public Sub __DataBind__control55(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        Dim Container As GridItem = CType(target.BindingContainer, GridItem)
        ' Dependency Name is encoded the same way before display.
        target.SetDataBoundString(0, Convert.ToString(HttpUtility.HtmlEncode(Me.Eval("DependencyName")), CultureInfo.CurrentCulture))
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control54(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(__BuildControl__control55())
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control56(ByVal __ctrl As TableItemStyle)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control53() As GridTemplateColumn
        Dim column As New GridTemplateColumn()
        column.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control54), Nothing)
        column.DataField = "DependencyName"
        column.UniqueName = "DependencyName"
        column.SortExpression = "DependencyName"
        column.HeaderText = "Dependency Name"
        ' Same 140-pixel, centered layout as Dependency Type.
        column.HeaderStyle.Width = New Unit(140, UnitType.Pixel)
        column.ItemStyle.Width = New Unit(140, UnitType.Pixel)
        column.HeaderStyle.HorizontalAlign = HorizontalAlign.Center
        column.ItemStyle.HorizontalAlign = HorizontalAlign.Center
        column.DataType = GetType(String)
        __BuildControl__control56(column.ItemStyle)
        Return column
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control59() As DataBoundLiteralControl
        Dim literal As New DataBoundLiteralControl(1, 1)
        literal.TemplateControl = Me
        AddHandler literal.DataBinding, AddressOf __DataBind__control59
        Return literal
    End Function

    Public Sub __DataBind__control59(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        Dim Container As GridItem = CType(target.BindingContainer, GridItem)
        ' Results can hold free text, and encoding keeps any markup in it from rendering.
        target.SetDataBoundString(0, Convert.ToString(HttpUtility.HtmlEncode(Me.Eval("Results")), CultureInfo.CurrentCulture))
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control58(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(__BuildControl__control59())
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control60(ByVal __ctrl As TableItemStyle)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control57() As GridTemplateColumn
        Dim column As New GridTemplateColumn()
        column.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control58), Nothing)
        column.DataField = "Results"
        column.UniqueName = "Results"
        column.SortExpression = "Results"
        column.HeaderText = "Results"
        ' Results is left-aligned in both header and cells, unlike the centered columns around it.
        column.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
        column.ItemStyle.HorizontalAlign = HorizontalAlign.Left
        column.DataType = GetType(String)
        __BuildControl__control60(column.ItemStyle)
        Return column
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control63() As System.Web.UI.WebControls.Image
        Dim img As New System.Web.UI.WebControls.Image()
        ' TemplateControl is set to the page so binding inside this row's template resolves
        ' against this page.
        img.TemplateControl = Me
        img.ApplyStyleSheetSkin(Me)
        img.ID = "SimulationMode"
        img.BorderWidth = New Unit(0, UnitType.Pixel)
        ' The inline style goes through the attribute accessor and is written into the tag as
        ' given.
        CType(img, IAttributeAccessor).SetAttribute("Style", "vertical-align: middle;")
        AddHandler img.DataBinding, AddressOf __DataBinding__control63
        Return img
    End Function

    ''' <summary>
    ''' This handler sets the image per row from the row's own data item, reached through the grid
    ''' item container.
    ''' </summary>
    Public Sub __DataBinding__control63(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As System.Web.UI.WebControls.Image = CType(sender, System.Web.UI.WebControls.Image)
        Dim Container As GridItem = CType(target.BindingContainer, GridItem)
        ' When SimulationMode is the Boolean True, ToString gives "True" and the row shows
        ' "/images/yes.png". False or an empty database value gives "~/images/spacer.gif", so the
        ' cell keeps its layout with no visible mark. The first path is site-root relative, while
        ' the second is resolved by the Image control.
        target.ImageUrl = Convert.ToString(IIf(DataBinder.Eval(Container.DataItem, "SimulationMode").ToString() = "True", "/images/yes.png", "~/images/spacer.gif"), CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control64() As LiteralControl
        Dim literal As New LiteralControl(vbCrLf & "        ")
        literal.TemplateControl = Me
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control62(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        ' Each cell holds the image first and then trailing whitespace, in that order.
        parser.AddParsedSubObject(__BuildControl__control63())
        parser.AddParsedSubObject(__BuildControl__control64())
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control65(ByVal __ctrl As TableItemStyle)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control61() As GridTemplateColumn
        Dim column As New GridTemplateColumn()
        column.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control62), Nothing)
        column.DataField = "SimulationMode"
        column.UniqueName = "SimulationMode"
        column.SortExpression = "SimulationMode"
        column.HeaderText = "Simulation Mode"
        ' The Boolean type lets the grid filter and sort this column as true or false, not as
        ' text.
        column.DataType = GetType(Boolean)
        column.HeaderStyle.HorizontalAlign = HorizontalAlign.Center
        column.ItemStyle.HorizontalAlign = HorizontalAlign.Center
        column.HeaderStyle.Width = New Unit(130, UnitType.Pixel)
        column.Reorderable = False
        __BuildControl__control65(column.ItemStyle)
        Return column
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control23(ByVal __ctrl As GridColumnCollection)
        ' Columns are added in display order: the hidden job ID, Executed At, Host Name, Host
        ' Type, Operating System, Tag, UserName, Dependency Type, Dependency Name, Results and
        ' Simulation Mode. That is 11 in all, of which 10 are visible.
        __ctrl.Add(__BuildControl__control24())
        __ctrl.Add(__BuildControl__control28())
        __ctrl.Add(__BuildControl__control29())
        __ctrl.Add(__BuildControl__control33())
        __ctrl.Add(__BuildControl__control37())
        __ctrl.Add(__BuildControl__control41())
        __ctrl.Add(__BuildControl__control45())
        __ctrl.Add(__BuildControl__control49())
        __ctrl.Add(__BuildControl__control53())
        __ctrl.Add(__BuildControl__control57())
        __ctrl.Add(__BuildControl__control61())
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control22(ByVal __ctrl As GridTableView)
        ' Both IDs are kept as data keys for each row, so server code can read them for any item.
        ' ClientDataKeyNames exposes the same two keys to client script.
        Dim keyNames(1) As String
        keyNames(0) = "DiscoveryJobHistoryID"
        keyNames(1) = "DiscoveryJobID"
        __ctrl.DataKeyNames = keyNames
        Dim clientKeyNames(1) As String
        clientKeyNames(0) = "DiscoveryJobHistoryID"
        clientKeyNames(1) = "DiscoveryJobID"
        __ctrl.ClientDataKeyNames = clientKeyNames
        ' Shows a filter row under the headers, one box per filterable column.
        __ctrl.AllowFilteringByColumn = True
        ' Advanced mode adds go-to-page and page-size inputs next to the page links.
        __ctrl.PagerStyle.Mode = GridPagerMode.Advanced
        __BuildControl__control23(__ctrl.Columns)
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control66(ByVal __ctrl As GridGroupingSettings)
        ' Makes column filtering ignore case, so a Contains filter of "srv" matches "SRV01".
        __ctrl.CaseSensitive = False
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control68(ByVal __ctrl As GridSelecting)
        ' Clicking a row does not select it; rows only change color on hover.
        __ctrl.AllowRowSelect = False
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control69(ByVal __ctrl As GridResizing)
        ' Columns can be resized, including by double-click resize-to-fit. Rows cannot be resized.
        __ctrl.AllowResizeToFit = True
        __ctrl.AllowColumnResize = True
        __ctrl.AllowRowResize = False
        ' Widening one column does not grow the grid's total width, and cell content is not
        ' clipped while resizing.
        __ctrl.ResizeGridOnColumnResize = False
        __ctrl.ClipCellContentOnResize = False
        ' The resize is applied when the drag ends, not live during the drag.
        __ctrl.EnableRealTimeResize = False
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control67(ByVal __ctrl As GridClientSettings)
        __ctrl.AllowColumnsReorder = True
        ' Reordering is enabled but done on the server: a dropped column triggers a postback and
        ' the grid re-renders in the new order. The Reorder method shifts columns instead of
        ' swapping two of them.
        __ctrl.ReorderColumnsOnClient = False
        __ctrl.ColumnsReorderMethod = GridClientSettings.GridColumnsReorderMethod.Reorder
        __ctrl.EnableRowHoverStyle = True
        __BuildControl__control68(__ctrl.Selecting)
        __BuildControl__control69(__ctrl.Resizing)
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control71(ByVal __ctrl As AnimationSettings)
        ' The filter menu closes with an OutQuint easing over 200 milliseconds.
        __ctrl.Type = AnimationType.OutQuint
        __ctrl.Duration = 200
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control70(ByVal __ctrl As GridFilterMenu)
        __ctrl.Skin = "Metro"
        __ctrl.EnableTheming = True
        __BuildControl__control71(__ctrl.CollapseAnimation)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControlRadGrid1() As RadGrid
        Dim grid As New RadGrid()
        RadGrid1 = grid
        ' The skin is applied before the ID and the settings below, so the values declared here
        ' override the theme.
        grid.ApplyStyleSheetSkin(Me)
        grid.ID = "RadGrid1"
        grid.AllowPaging = True
        grid.AllowSorting = True
        grid.Skin = "Metro"
        grid.AutoGenerateColumns = False
        ' Resizing is also passed as a plain attribute. The typed setting that the grid uses lives
        ' in ClientSettings.Resizing.
        CType(grid, IAttributeAccessor).SetAttribute("AllowColumnResize", "True")
        ' Ten rows per page by default, the same as the smallest "Reset to" option in the layout
        ' combo box.
        grid.PageSize = 10
        grid.ShowStatusBar = True
        ' With LINQ expressions off, the grid builds its filter expressions in string form instead
        ' of as LINQ.
        grid.EnableLinqExpressions = False
        ' The table view, grouping, client settings and filter menu are configured on the
        ' sub-objects the grid already owns, after its own properties are set.
        __BuildControl__control22(grid.MasterTableView)
        __BuildControl__control66(grid.GroupingSettings)
        __BuildControl__control67(grid.ClientSettings)
        __BuildControl__control70(grid.FilterMenu)
        Return grid
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control72() As LiteralControl
        ' Opens the div for the action links. It is closed first among the three closing tags in
        ' __BuildControl__control90.
        Dim literal As New LiteralControl(vbCrLf & "    <div style=""margin-top: 8px;"">" & vbCrLf & "    ")
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control73() As LiteralControl
        Dim literal As New LiteralControl("Return to Discovery Jobs")
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlReturnButton() As LinkButton
        Dim button As New LinkButton()
        ' The button is stored in ReturnButton so that page code can handle its click.
        ReturnButton = button
        button.ApplyStyleSheetSkin(Me)
        button.ID = "ReturnButton"
        button.CssClass = "stLink"
        ' No validators run on this postback, so leaving the page is never blocked by validation.
        button.CausesValidation = False
        Dim parser As IParserAccessor = button
        parser.AddParsedSubObject(__BuildControl__control73())
        Return button
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control74() As LiteralControl
        Dim literal As New LiteralControl("&nbsp;|&nbsp;" & vbCrLf & "    ")
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control75() As LiteralControl
        Dim literal As New LiteralControl("Export to Excel")
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlExportButton() As LinkButton
        Dim button As New LinkButton()
        ExportButton = button
        button.ApplyStyleSheetSkin(Me)
        button.ID = "ExportButton"
        button.CssClass = "stLink"
        button.CausesValidation = False
        ' ShowReportLoading opens /reportloading.aspx in a 320-by-190 window through the top
        ' window's openMyRadWindow. It then returns true, so the postback goes ahead. It goes as a
        ' full postback because onRequestStart switches AJAX off for this button.
        button.OnClientClick = "return ShowReportLoading();"
        Dim parser As IParserAccessor = button
        parser.AddParsedSubObject(__BuildControl__control75())
        Return button
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control76() As LiteralControl
        Dim literal As New LiteralControl("&nbsp;|&nbsp;" & vbCrLf & "    ")
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control77() As LiteralControl
        Dim literal As New LiteralControl("Delete History")
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlDeleteButton() As LinkButton
        Dim button As New LinkButton()
        DeleteButton = button
        button.ApplyStyleSheetSkin(Me)
        button.ID = "DeleteButton"
        button.CssClass = "stLink"
        button.CausesValidation = False
        ' There is no "return" before the call, so the postback always goes ahead, and the popup
        ' message appears on click, before the server has handled the request.
        button.OnClientClick = "HistoryDeleted();"
        Dim parser As IParserAccessor = button
        parser.AddParsedSubObject(__BuildControl__control77())
        Return button
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control78() As LiteralControl
        Dim literal As New LiteralControl("&nbsp;|&nbsp;" & vbCrLf & "    ")
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control79() As LiteralControl
        Dim literal As New LiteralControl(vbCrLf & "        ")
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control81() As RadComboBoxItem
        Dim item As New RadComboBoxItem()
        item.ApplyStyleSheetSkin(Me)
        ' This item has no Value and is shown in italics. It serves as the prompt text and not as
        ' an action.
        item.Text = "Grid Layout Actions..."
        item.Font.Italic = True
        Return item
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control82() As RadComboBoxItem
        Dim item As New RadComboBoxItem()
        item.ApplyStyleSheetSkin(Me)
        item.Text = "Save Grid Layout"
        ' The Value strings are what a postback sees when an item is chosen: "Save" for saving, or
        ' a page size.
        item.Value = "Save"
        item.ImageUrl = "/images/black-save-16.png"
        Return item
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control83() As RadComboBoxItem
        Dim item As New RadComboBoxItem()
        item.ApplyStyleSheetSkin(Me)
        item.Text = "Reset to 10 Records"
        ' Values "10" through "50" are the page sizes named in each item's text.
        item.Value = "10"
        item.ImageUrl = "/images/black-bars-10-16.png"
        Return item
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control84() As RadComboBoxItem
        Dim item As New RadComboBoxItem()
        item.ApplyStyleSheetSkin(Me)
        item.Text = "Reset to 20 Records"
        item.Value = "20"
        item.ImageUrl = "/images/black-bars-20-16.png"
        Return item
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control85() As RadComboBoxItem
        Dim item As New RadComboBoxItem()
        item.ApplyStyleSheetSkin(Me)
        item.Text = "Reset to 30 Records"
        item.Value = "30"
        item.ImageUrl = "/images/black-bars-30-16.png"
        Return item
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control86() As RadComboBoxItem
        Dim item As New RadComboBoxItem()
        item.ApplyStyleSheetSkin(Me)
        item.Text = "Reset to 40 Records"
        item.Value = "40"
        item.ImageUrl = "/images/black-bars-40-16.png"
        Return item
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control87() As RadComboBoxItem
        Dim item As New RadComboBoxItem()
        item.ApplyStyleSheetSkin(Me)
        item.Text = "Reset to 50 Records"
        item.Value = "50"
        item.ImageUrl = "/images/black-bars-50-16.png"
        Return item
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control88() As RadComboBoxItem
        Dim item As New RadComboBoxItem()
        item.ApplyStyleSheetSkin(Me)
        item.Text = "Reset to All Records"
        ' Its text says all records, and its Value is "0" rather than a row count.
        item.Value = "0"
        item.ImageUrl = "/images/black-bars-all-16.png"
        Return item
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control80(ByVal __ctrl As RadComboBoxItemCollection)
        ' Items are added in display order: the prompt first, then Save, then the page sizes from
        ' 10 up to All.
        __ctrl.Add(__BuildControl__control81())
        __ctrl.Add(__BuildControl__control82())
        __ctrl.Add(__BuildControl__control83())
        __ctrl.Add(__BuildControl__control84())
        __ctrl.Add(__BuildControl__control85())
        __ctrl.Add(__BuildControl__control86())
        __ctrl.Add(__BuildControl__control87())
        __ctrl.Add(__BuildControl__control88())
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControlGridActionsComboBox() As RadComboBox
        Dim combo As New RadComboBox()
        GridActionsComboBox = combo
        combo.ApplyStyleSheetSkin(Me)
        combo.ID = "GridActionsComboBox"
        combo.Skin = "Metro"
        combo.Width = New Unit(160, UnitType.Pixel)
        ' Choosing a different item posts back. Before that, the client handler
        ' GridActionsIndexChanging runs on the changing event and can cancel the change.
        combo.AutoPostBack = True
        combo.OnClientSelectedIndexChanging = "GridActionsIndexChanging"
        __BuildControl__control80(combo.Items)
        Return combo
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control89() As LiteralControl
        Dim literal As New LiteralControl(vbCrLf & "    ")
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlGridActions() As HtmlGenericControl
        Dim div As New HtmlGenericControl("div")
        GridActions = div
        div.ID = "GridActions"
        ' Inline display keeps the combo box on the same line as the links, which are separated by
        ' "&nbsp;|&nbsp;".
        CType(div, IAttributeAccessor).SetAttribute("style", "display:inline;")
        Dim parser As IParserAccessor = div
        parser.AddParsedSubObject(__BuildControl__control79())
        ' The combo box sits between two whitespace literals inside the inline div.
        parser.AddParsedSubObject(__BuildControlGridActionsComboBox())
        parser.AddParsedSubObject(__BuildControl__control89())
        Return div
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control90() As LiteralControl
        ' Closes the action-links div, paddingContainer and innerPageContainer, in that order.
        Dim literal As New LiteralControl(vbCrLf & "    </div>" & vbCrLf & "    </div>" & vbCrLf & "            </div>" & vbCrLf & "    ")
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlMainPanel() As RadAjaxPanel
        ' Postbacks from controls inside this panel go as AJAX requests that re-render only the
        ' panel. That is why export needs AJAX switched off in onRequestStart.
        Dim panel As New RadAjaxPanel()
        MainPanel = panel
        panel.ApplyStyleSheetSkin(Me)
        panel.ID = "MainPanel"
        ' Width and height are both 100 percent, so the panel fills its container.
        panel.Width = New Unit(100, UnitType.Percentage)
        panel.Height = New Unit(100, UnitType.Percentage)
        panel.CssClass = "mainPanel"
        Dim parser As IParserAccessor = panel
        ' The panel's children render in this order: container divs, icon, heading, job sentence,
        ' grid, the four link and combo groups with separators, and then the closing divs.
        parser.AddParsedSubObject(__BuildControl__control19())
        parser.AddParsedSubObject(__BuildControlImage2())
        parser.AddParsedSubObject(__BuildControl__control20())
        parser.AddParsedSubObject(__BuildControlRadCodeBlock2())
        parser.AddParsedSubObject(__BuildControl__control21())
        parser.AddParsedSubObject(__BuildControlRadGrid1())
        parser.AddParsedSubObject(__BuildControl__control72())
        parser.AddParsedSubObject(__BuildControlReturnButton())
        parser.AddParsedSubObject(__BuildControl__control74())
        parser.AddParsedSubObject(__BuildControlExportButton())
        parser.AddParsedSubObject(__BuildControl__control76())
        parser.AddParsedSubObject(__BuildControlDeleteButton())
        parser.AddParsedSubObject(__BuildControl__control78())
        parser.AddParsedSubObject(__BuildControlGridActions())
        parser.AddParsedSubObject(__BuildControl__control90())
        Return panel
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control91() As LiteralControl
        ' Closes outerPageContainer, which was opened in __BuildControl__control18.
        Dim literal As New LiteralControl(vbCrLf & "    </div>" & vbCrLf & "    " & vbCrLf & vbCrLf & "    ")
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlform1() As HtmlForm
        Dim form As New HtmlForm()
        form1 = form
        form.ID = "form1"
        Dim parser As IParserAccessor = form
        parser.AddParsedSubObject(__BuildControl__control11())
        ' The script manager is added before the AJAX manager and the AJAX panel. Controls that
        ' rely on it look it up later in the lifecycle, and it comes first in the form.
        parser.AddParsedSubObject(__BuildControlRadScriptManager1())
        parser.AddParsedSubObject(__BuildControl__control12())
        parser.AddParsedSubObject(__BuildControlRadAjaxManager1())
        parser.AddParsedSubObject(__BuildControl__control18())
        parser.AddParsedSubObject(__BuildControlMainPanel())
        parser.AddParsedSubObject(__BuildControl__control91())
        Return form
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control92() As LiteralControl
        ' Closes the body and html elements opened in the preamble and in
        ' __BuildControl__control10.
        Dim literal As New LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf)
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControlTree(ByVal __ctrl As passwords_discovery_viewhistory_aspx)
        ' View state, including the grid's data keys, is encrypted on every response, not only
        ' when a control asks for it.
        __ctrl.ViewStateEncryptionMode = System.Web.UI.ViewStateEncryptionMode.Always
        ' Runs before any child is created, so the culture used by the binding conversions and by
        ' date display is already in place.
        InitializeCulture()
        Dim parser As IParserAccessor = __ctrl
        ' The top-level order is the preamble, head, body opening, form, and closing tags. This
        ' order is the order in which the page is written out.
        parser.AddParsedSubObject(__BuildControl__control2())
        parser.AddParsedSubObject(__BuildControlHead1())
        parser.AddParsedSubObject(__BuildControl__control10())
        parser.AddParsedSubObject(__BuildControlform1())
        parser.AddParsedSubObject(__BuildControl__control92())
    End Sub

    <DebuggerNonUserCode()>
    Protected Overrides Sub FrameworkInitialize()
        MyBase.FrameworkInitialize()
        ' Points this instance at the shared resource at offset 0. __Render__control8 relies on
        ' this when it copies its byte ranges.
        Me.SetStringResourcePointer(__stringResource, 0)
        ' Builds the whole tree at this point, so every page field named above is set before later
        ' lifecycle stages run.
        __BuildControlTree(Me)
        ' Registers both files as dependencies, so a change to either one invalidates this
        ' compiled page.
        AddWrappedFileDependencies(__fileDependencies)
        ' Switches on request validation for form, query string and cookie values when they are
        ' read, so the JobName read during render is checked.
        Request.ValidateInput()
    End Sub

    <DebuggerNonUserCode()>
    Public Overrides Function GetTypeHashCode() As Integer
        ' Returns a fixed constant, so the value is the same on every request and for every
        ' instance.
        Return 755426392
    End Function

    <DebuggerNonUserCode()>
    Public Overrides Sub ProcessRequest(ByVal context As HttpContext)
        ' Hands the request to the base page, which runs the lifecycle, including
        ' FrameworkInitialize above.
        MyBase.ProcessRequest(context)
    End Sub

End Class
End Namespace
