Option Strict On
Option Explicit On


Partial Public Class AddBeneficiary

    '''<summary>
    '''uxFromAcc control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents uxFromAcc As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''uxBalance control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents uxBalance As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''uxBranch control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents uxBranch As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''uxBeneficiaryAccNo control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents uxBeneficiaryAccNo As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''uxReqBenAcNo control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents uxReqBenAcNo As Global.System.Web.UI.WebControls.RequiredFieldValidator

    '''<summary>
    '''uxBeneficiaryNm control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents uxBeneficiaryNm As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''uxReqBenNM control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents uxReqBenNM As Global.System.Web.UI.WebControls.RequiredFieldValidator

    '''<summary>
    '''uxAmount control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents uxAmount As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''uxSave control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents uxSave As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''uxCancel control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents uxCancel As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''uxPanelBeneficiary control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents uxPanelBeneficiary As Global.System.Web.UI.WebControls.Panel

    '''<summary>
    '''uxBeneficiaryList control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents uxBeneficiaryList As Global.System.Web.UI.WebControls.GridView

    '''<summary>
    '''uxPanelBeneficiaryList control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents uxPanelBeneficiaryList As Global.System.Web.UI.WebControls.Panel
End Class
