Imports System.Data

Namespace ASP

    <System.Runtime.CompilerServices.CompilerGlobalScope()> _
    Public Class global_asax
        Inherits System.Web.HttpApplication

        ' Table 0 is the customer and table 1 that customer's accounts, as the pages read them.
        Protected Sub Session_Start(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim ds As New DataSet()
            ds.ReadXml(Server.MapPath("~/App_Data/AccountList.xml"))
            Session("HelpDesk_AccountList") = ds
        End Sub
    End Class

End Namespace
