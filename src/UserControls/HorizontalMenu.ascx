<%@ Control Inherits="Pelravia.UserControls.HorizontalMenu" %>
<div>
    <asp:HyperLink ID="uxAddBeneficiary" runat="server" NavigateUrl="~/AddBeneficiary.aspx" Text="Add Beneficiary" />
</div>
