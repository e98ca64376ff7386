Imports System.Data

Partial Class AddBeneficiary
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState


    Protected ReadOnly Property Profile() As System.Web.Profile.DefaultProfile
        Get
            Return CType(Me.Context.Profile, System.Web.Profile.DefaultProfile)
        End Get
    End Property
    Protected ReadOnly Property ApplicationInstance() As ASP.global_asax
        Get
            Return CType(Me.Context.ApplicationInstance, ASP.global_asax)
        End Get
    End Property
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' Expects the session DataSet to hold at least two tables. A missing session entry or
            ' table raises an error, which is caught and shown in the message box.
            ' Bound on the first load only; view state keeps the list and the chosen account on postback.
            If Not IsPostBack Then
                Dim ds As DataSet = Session("HelpDesk_AccountList")
                uxFromAcc.DataSource = ds.Tables(1) 'Cust Accounts
                uxFromAcc.DataBind()
            End If

        Catch Exp As Exception
            Pelravia.UserControls.MessageBox.Show(Exp.Message)
        End Try
    End Sub
End Class
