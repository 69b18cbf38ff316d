' Stands in for the Telerik UI library: the Ajax controls that the page declares. There is no Ajax
' here: every postback is a full one, and these controls hold their settings and render their children.

Namespace Telerik.Web.UI

    Public Class RadScriptManager
        Inherits ScriptManager
    End Class

    Public Class RadAjaxPanel
        Inherits Panel
    End Class

    Public Class RadCodeBlock
        Inherits Control
    End Class

    Public Class RadAjaxManager
        Inherits WebControl

        Public ReadOnly Property ClientEvents As New AjaxClientEvents()
        Public ReadOnly Property AjaxSettings As New AjaxSettingsCollection()

        Protected Overrides Sub Render(writer As HtmlTextWriter)
            RenderChildren(writer)
        End Sub
    End Class

    Public Class AjaxClientEvents
        Public Property OnRequestStart As String
    End Class

    Public Class AjaxSetting
        Public Property AjaxControlID As String
        Public ReadOnly Property UpdatedControls As New AjaxUpdatedControlsCollection()
    End Class

    Public Class AjaxSettingsCollection
        Inherits Collection(Of AjaxSetting)
    End Class

    Public Class AjaxUpdatedControl
        Public Property ControlID As String
    End Class

    Public Class AjaxUpdatedControlsCollection
        Inherits Collection(Of AjaxUpdatedControl)
    End Class

End Namespace
