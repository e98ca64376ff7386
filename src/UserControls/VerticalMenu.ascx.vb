Namespace Pelravia.UserControls

    ''' <summary>
    ''' User control with no code members; the tests find its own AddBeneficiary link in the master.
    ''' </summary>
    Public Class VerticalMenu
        Inherits System.Web.UI.UserControl
    End Class

End Namespace
