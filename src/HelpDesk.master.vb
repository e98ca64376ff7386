''' <summary>
''' Master page for the site's pages; the tests find both menus rendered inside it.
''' </summary>
Public Class HelpDesk
    Inherits System.Web.UI.MasterPage
End Class
