Imports System.Web
Imports System.Web.UI

Namespace Pelravia.UserControls

    Public Class MessageBox

        ' Shows the message in the browser's message box once the page being served has loaded.
        Public Shared Sub Show(ByVal message As String)
            Dim page As Page = CType(HttpContext.Current.Handler, Page)
            Dim script As String = "alert(""" & HttpUtility.JavaScriptStringEncode(message) & """);"
            page.ClientScript.RegisterStartupScript(GetType(MessageBox), "MessageBox", script, True)
        End Sub
    End Class

End Namespace
