Namespace Pelravia.UserControls

    ''' <summary>
    ''' User control with no code members; the tests find its AddBeneficiary link inside the master.
    ''' </summary>
    Public Class HorizontalMenu
        Inherits System.Web.UI.UserControl
    End Class

End Namespace
