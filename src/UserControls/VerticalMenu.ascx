<%@ Control Inherits="Pelravia.UserControls.VerticalMenu" %>
<ul>
    <li><asp:HyperLink ID="uxAddBeneficiary" runat="server" NavigateUrl="~/AddBeneficiary.aspx" Text="Add Beneficiary" /></li>
</ul>
