' Stands in for the Telerik UI library: skin images are served as the web resources that this
' assembly embeds (a blank placeholder for each name that the page asks for).

<Assembly: WebResource("Telerik.Web.UI.Skins.Metro.Common.radActionsSprite.png", "image/png")>

Namespace Telerik.Web

    Public NotInheritable Class SkinRegistrar

        Public Shared Function GetWebResourceUrl(page As Page, type As Type, name As String) As String
            Return page.ClientScript.GetWebResourceUrl(type, name)
        End Function

    End Class

End Namespace
