Option Strict On
Option Explicit On


Namespace ASP
Partial Public Class passwords_discovery_viewhistory_aspx

    '''<summary>
    '''Head1 control.
    '''</summary>
    Protected WithEvents Head1 As Global.System.Web.UI.HtmlControls.HtmlHead

    '''<summary>
    '''litHead control.
    '''</summary>
    Protected WithEvents litHead As Global.System.Web.UI.WebControls.Literal

    '''<summary>
    '''form1 control.
    '''</summary>
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm

    '''<summary>
    '''Image2 control.
    '''</summary>
    Protected WithEvents Image2 As Global.System.Web.UI.WebControls.Image

    '''<summary>
    '''ReturnButton control.
    '''</summary>
    Protected WithEvents ReturnButton As Global.System.Web.UI.WebControls.LinkButton

    '''<summary>
    '''ExportButton control.
    '''</summary>
    Protected WithEvents ExportButton As Global.System.Web.UI.WebControls.LinkButton

    '''<summary>
    '''DeleteButton control.
    '''</summary>
    Protected WithEvents DeleteButton As Global.System.Web.UI.WebControls.LinkButton

    '''<summary>
    '''GridActions control.
    '''</summary>
    Protected WithEvents GridActions As Global.System.Web.UI.HtmlControls.HtmlGenericControl
End Class
End Namespace
