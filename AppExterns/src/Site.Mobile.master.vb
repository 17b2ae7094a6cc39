''' <summary>
''' Code-behind for a master page whose HeadContent, FeaturedContent and MainContent placeholders
''' are filled by content pages.
''' </summary>
Public Class Site_Mobile
    Inherits System.Web.UI.MasterPage

    Protected WithEvents Head1 As Global.System.Web.UI.HtmlControls.HtmlHead

    Protected WithEvents HeadContent As Global.System.Web.UI.WebControls.ContentPlaceHolder

    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm

    Protected WithEvents FeaturedContent As Global.System.Web.UI.WebControls.ContentPlaceHolder

    Protected WithEvents MainContent As Global.System.Web.UI.WebControls.ContentPlaceHolder

    Protected WithEvents ViewSwitcher1 As Global.System.Web.UI.UserControl

    ''' <summary>
    ''' Empty, so loading this master page adds no behaviour of its own.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub
End Class
