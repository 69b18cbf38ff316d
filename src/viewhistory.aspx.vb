' Shows the run history of one discovery job, picked by the DiscoveryJobID query string, in a
' RadGrid. On first load it checks session status, injects CSS, restores the saved grid layout and
' hides columns that do not apply to the JobType. Rows come through NeedDataSource, which also
' sets the ExecutedAt date format from the user's culture or the site default. The combo box saves
' the layout and page size, and the buttons export to Excel, delete the history and rebind, or
' redirect back based on NavFrom and JobType.
Imports System.Web.UI
Imports System.Globalization
Imports Telerik.Web.UI
Imports Passwordstate

Partial Class passwords_discovery_viewhistory
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not Page.IsPostBack Then
            Common.QuerySessionStatus(Page.Request.Url.AbsolutePath)

            litHead.Text = System.Environment.NewLine & Common.ReturnCSSStyling()

            ' Saved settings are loaded before DisplayCorrectColumns, so the JobType column hiding
            ' is applied on top of the restored layout.
            GridSetting.LoadGridSettings("DiscoveryHistory", CStr(Session("ScreenResolution")), RadGrid1)
            DisplayCorrectColumns()

            ' On a passive node the layout combo box is disabled, so no grid settings can be saved
            ' from this page.
            If Session("PassiveNode") = True Then
                GridActionsComboBox.Enabled = False
            End If
        End If
    End Sub

    Protected Sub GridActionsComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As Telerik.Web.UI.RadComboBoxSelectedIndexChangedEventArgs) Handles GridActionsComboBox.SelectedIndexChanged
        Dim _PageSize As String = GridActionsComboBox.SelectedValue

        ' "0" turns paging off and saves 0 as the page size; "Save" keeps the current page size
        ' and only stores it; any other value must parse as an integer, e.g. "50" sets PageSize to
        ' 50 and saves 50.
        If _PageSize = "0" Then
            RadGrid1.AllowPaging = False
        ElseIf _PageSize = "Save" Then
            _PageSize = CStr(RadGrid1.PageSize)
        Else
            RadGrid1.AllowPaging = True
            RadGrid1.PageSize = CInt(_PageSize)
        End If

        GridSetting.SaveGridSettings("DiscoveryHistory", CStr(Session("ScreenResolution")), RadGrid1, CInt(_PageSize))
        ' Returning to the first page keeps the grid off a page index that may not exist after the
        ' page size changes.
        RadGrid1.CurrentPageIndex = 0
        RadGrid1.Rebind()
        ' Resetting to the prompt item lets the same action be picked again and raise
        ' SelectedIndexChanged.
        GridActionsComboBox.SelectedValue = "Grid Layout Actions..."

        ScriptManager.RegisterStartupScript(Me, Me.GetType(), "runJavaScript", "displayPopupMessage('Grid Settings Successfully Saved.');", True)
    End Sub

    Protected Sub RadGrid1_NeedDataSource(ByVal source As Object, ByVal e As Telerik.Web.UI.GridNeedDataSourceEventArgs) Handles RadGrid1.NeedDataSource
        RadGrid1.DataSource = DiscoveryJob.QueryDiscoveryJobHistory(Request.QueryString("DiscoveryJobID"))

        ' This code block is used to dynamically change the format of the Date Time column based on user / site date format preferences
        Dim _DateColumn As GridBoundColumn = CType(RadGrid1.Columns.FindByUniqueName("ExecutedAt"), GridBoundColumn)
        ' An empty user culture falls back to the site culture; e.g. "de-DE" yields "{0:dd.MM.yyyy
        ' HH:mm:ss}".
        If Session("UserCultureInfo").ToString() <> "" Then
            Dim _UsersDateFormattingInfo As DateTimeFormatInfo = New System.Globalization.CultureInfo(Session("UserCultureInfo").ToString(), False).DateTimeFormat
            _DateColumn.DataFormatString = "{0:" & _UsersDateFormattingInfo.ShortDatePattern & " " & _UsersDateFormattingInfo.LongTimePattern & "}"
        Else
            Dim _SiteDefaultFormattingInfo As DateTimeFormatInfo = New System.Globalization.CultureInfo(Session("CultureInfo").ToString(), False).DateTimeFormat
            _DateColumn.DataFormatString = "{0:" & _SiteDefaultFormattingInfo.ShortDatePattern & " " & _SiteDefaultFormattingInfo.LongTimePattern & "}"
        End If
        ' End of Date Column formatting code
    End Sub

    Private Sub ReturnButton_Click(sender As Object, e As EventArgs) Handles ReturnButton.Click
        ' The Admin check wins over JobType; Accounts and Dependencies return to password
        ' discovery, and any other or missing JobType goes to host discovery.
        If Request.QueryString("NavFrom") = "Admin" Then
            Response.Redirect("/admin/accountdiscovery/default.aspx")
        Else
            If Request.QueryString("JobType") = "Accounts" Or Request.QueryString("JobType") = "Dependencies" Then
                Response.Redirect("/passwords/discovery/default.aspx")
            Else
                Response.Redirect("/hosts/hostdiscovery.aspx")
            End If
        End If
    End Sub

    Public Sub DisplayCorrectColumns()
        ' A JobType matching none of these three values leaves every column visible.
        If Request.QueryString("JobType") = "Accounts" Then
            RadGrid1.MasterTableView.GetColumn("HostType").Visible = False
            RadGrid1.MasterTableView.GetColumn("OperatingSystem").Visible = False
            RadGrid1.MasterTableView.GetColumn("Tag").Visible = False
            RadGrid1.MasterTableView.GetColumn("DependencyType").Visible = False
            RadGrid1.MasterTableView.GetColumn("DependencyName").Visible = False
        End If

        If Request.QueryString("JobType") = "Dependencies" Then
            RadGrid1.MasterTableView.GetColumn("HostType").Visible = False
            RadGrid1.MasterTableView.GetColumn("OperatingSystem").Visible = False
            RadGrid1.MasterTableView.GetColumn("Tag").Visible = False
        End If

        If Request.QueryString("JobType") = "Hosts" Then
            RadGrid1.MasterTableView.GetColumn("UserName").Visible = False
            RadGrid1.MasterTableView.GetColumn("DependencyType").Visible = False
            RadGrid1.MasterTableView.GetColumn("DependencyName").Visible = False
        End If
    End Sub

    Protected Sub ExportButton_Click(sender As Object, e As EventArgs) Handles ExportButton.Click
        RadGrid1.AllowFilteringByColumn = True
        RadGrid1.ExportSettings.FileName = "DiscoveryJobHistory"
        RadGrid1.ExportSettings.Excel.Format = GridExcelExportFormat.ExcelML
        ' All rows are exported, not just the current page, and the date format set in
        ' NeedDataSource is kept in the file.
        RadGrid1.ExportSettings.IgnorePaging = True
        RadGrid1.ExportSettings.ExportOnlyData = True
        RadGrid1.ExportSettings.OpenInNewWindow = True
        RadGrid1.ExportSettings.SuppressColumnDataFormatStrings = False
        RadGrid1.MasterTableView.RequiresBinding = False
        RadGrid1.MasterTableView.ExportToExcel()
    End Sub

    Private Sub DeleteButton_Click(sender As Object, e As EventArgs) Handles DeleteButton.Click
        DiscoveryJob.DeleteJobHistory(Request.QueryString("DiscoveryJobID"))
        ' Rebind raises NeedDataSource, which queries the history again after the delete.
        RadGrid1.Rebind()
    End Sub

End Class
