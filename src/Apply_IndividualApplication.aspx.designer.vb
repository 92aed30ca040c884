Partial Public Class Apply_IndividualApplication

    '''<summary>
    '''RequiredFieldValidator15 control.
    '''</summary>
    Protected WithEvents RequiredFieldValidator15 As Global.System.Web.UI.WebControls.RequiredFieldValidator

    '''<summary>
    '''lstTitle control.
    '''</summary>
    Protected WithEvents lstTitle As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''RequiredFieldValidator1 control.
    '''</summary>
    Protected WithEvents RequiredFieldValidator1 As Global.System.Web.UI.WebControls.RequiredFieldValidator

    '''<summary>
    '''txtForename control.
    '''</summary>
    Protected WithEvents txtForename As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''RequiredFieldValidator2 control.
    '''</summary>
    Protected WithEvents RequiredFieldValidator2 As Global.System.Web.UI.WebControls.RequiredFieldValidator

    '''<summary>
    '''txtSurname control.
    '''</summary>
    Protected WithEvents txtSurname As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''RequiredFieldValidator3 control.
    '''</summary>
    Protected WithEvents RequiredFieldValidator3 As Global.System.Web.UI.WebControls.RequiredFieldValidator

    '''<summary>
    '''txtJobTitle control.
    '''</summary>
    Protected WithEvents txtJobTitle As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''RequiredFieldValidator4 control.
    '''</summary>
    Protected WithEvents RequiredFieldValidator4 As Global.System.Web.UI.WebControls.RequiredFieldValidator

    '''<summary>
    '''txtOrganisation control.
    '''</summary>
    Protected WithEvents txtOrganisation As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''txtCharityRegNo control.
    '''</summary>
    Protected WithEvents txtCharityRegNo As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''RequiredFieldValidator5 control.
    '''</summary>
    Protected WithEvents RequiredFieldValidator5 As Global.System.Web.UI.WebControls.RequiredFieldValidator

    '''<summary>
    '''txtAddress1 control.
    '''</summary>
    Protected WithEvents txtAddress1 As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''txtAddress2 control.
    '''</summary>
    Protected WithEvents txtAddress2 As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''RequiredFieldValidator6 control.
    '''</summary>
    Protected WithEvents RequiredFieldValidator6 As Global.System.Web.UI.WebControls.RequiredFieldValidator

    '''<summary>
    '''txtAddress3 control.
    '''</summary>
    Protected WithEvents txtAddress3 As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''RequiredFieldValidator7 control.
    '''</summary>
    Protected WithEvents RequiredFieldValidator7 As Global.System.Web.UI.WebControls.RequiredFieldValidator

    '''<summary>
    '''RequiredFieldValidator8 control.
    '''</summary>
    Protected WithEvents RequiredFieldValidator8 As Global.System.Web.UI.WebControls.RequiredFieldValidator

    '''<summary>
    '''txtPostcode1 control.
    '''</summary>
    Protected WithEvents txtPostcode1 As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''txtPostcode2 control.
    '''</summary>
    Protected WithEvents txtPostcode2 As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''RequiredFieldValidator9 control.
    '''</summary>
    Protected WithEvents RequiredFieldValidator9 As Global.System.Web.UI.WebControls.RequiredFieldValidator

    '''<summary>
    '''txtTelephone control.
    '''</summary>
    Protected WithEvents txtTelephone As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''RequiredFieldValidator10 control.
    '''</summary>
    Protected WithEvents RequiredFieldValidator10 As Global.System.Web.UI.WebControls.RequiredFieldValidator

    '''<summary>
    '''txtEmail control.
    '''</summary>
    Protected WithEvents txtEmail As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''txtRelationship control.
    '''</summary>
    Protected WithEvents txtRelationship As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''txtHeardAboutUs control.
    '''</summary>
    Protected WithEvents txtHeardAboutUs As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''RequiredFieldValidator11 control.
    '''</summary>
    Protected WithEvents RequiredFieldValidator11 As Global.System.Web.UI.WebControls.RequiredFieldValidator

    '''<summary>
    '''txtBeneficiary control.
    '''</summary>
    Protected WithEvents txtBeneficiary As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''txtDOB control.
    '''</summary>
    Protected WithEvents txtDOB As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''MaskDOB control.
    '''</summary>
    Protected WithEvents MaskDOB As Global.AjaxControlToolkit.MaskedEditExtender

    '''<summary>
    '''RequiredFieldValidator12 control.
    '''</summary>
    Protected WithEvents RequiredFieldValidator12 As Global.System.Web.UI.WebControls.RequiredFieldValidator

    '''<summary>
    '''txtBeneficiaryAbout control.
    '''</summary>
    Protected WithEvents txtBeneficiaryAbout As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''txtHouseholdIncome control.
    '''</summary>
    Protected WithEvents txtHouseholdIncome As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''txtWhyLAUnable control.
    '''</summary>
    Protected WithEvents txtWhyLAUnable As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''FUFinancial1 control.
    '''</summary>
    Protected WithEvents FUFinancial1 As Global.System.Web.UI.WebControls.FileUpload

    '''<summary>
    '''FUFinancial2 control.
    '''</summary>
    Protected WithEvents FUFinancial2 As Global.System.Web.UI.WebControls.FileUpload

    '''<summary>
    '''FUFinancial3 control.
    '''</summary>
    Protected WithEvents FUFinancial3 As Global.System.Web.UI.WebControls.FileUpload

    '''<summary>
    '''RequiredFieldValidator16 control.
    '''</summary>
    Protected WithEvents RequiredFieldValidator16 As Global.System.Web.UI.WebControls.RequiredFieldValidator

    '''<summary>
    '''txtCostBreakdown control.
    '''</summary>
    Protected WithEvents txtCostBreakdown As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''FUCost1 control.
    '''</summary>
    Protected WithEvents FUCost1 As Global.System.Web.UI.WebControls.FileUpload

    '''<summary>
    '''FUCost2 control.
    '''</summary>
    Protected WithEvents FUCost2 As Global.System.Web.UI.WebControls.FileUpload

    '''<summary>
    '''FUCost3 control.
    '''</summary>
    Protected WithEvents FUCost3 As Global.System.Web.UI.WebControls.FileUpload

    '''<summary>
    '''RequiredFieldValidator17 control.
    '''</summary>
    Protected WithEvents RequiredFieldValidator17 As Global.System.Web.UI.WebControls.RequiredFieldValidator

    '''<summary>
    '''txtAppliedOther control.
    '''</summary>
    Protected WithEvents txtAppliedOther As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''CompareValidator2 control.
    '''</summary>
    Protected WithEvents CompareValidator2 As Global.System.Web.UI.WebControls.CompareValidator

    '''<summary>
    '''txtBeneficiaryContribution control.
    '''</summary>
    Protected WithEvents txtBeneficiaryContribution As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''RequiredFieldValidator18 control.
    '''</summary>
    Protected WithEvents RequiredFieldValidator18 As Global.System.Web.UI.WebControls.RequiredFieldValidator

    '''<summary>
    '''CompareValidator1 control.
    '''</summary>
    Protected WithEvents CompareValidator1 As Global.System.Web.UI.WebControls.CompareValidator

    '''<summary>
    '''txtAmount control.
    '''</summary>
    Protected WithEvents txtAmount As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''txtAdditional control.
    '''</summary>
    Protected WithEvents txtAdditional As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''FUTrustee1 control.
    '''</summary>
    Protected WithEvents FUTrustee1 As Global.System.Web.UI.WebControls.FileUpload

    '''<summary>
    '''FUTrustee2 control.
    '''</summary>
    Protected WithEvents FUTrustee2 As Global.System.Web.UI.WebControls.FileUpload

    '''<summary>
    '''FUTrustee3 control.
    '''</summary>
    Protected WithEvents FUTrustee3 As Global.System.Web.UI.WebControls.FileUpload

    '''<summary>
    '''chkSigned control.
    '''</summary>
    Protected WithEvents chkSigned As Global.System.Web.UI.WebControls.CheckBox

    '''<summary>
    '''val control.
    '''</summary>
    Protected WithEvents val As Global.System.Web.UI.WebControls.CustomValidator

    '''<summary>
    '''btnSubmit control.
    '''</summary>
    Protected WithEvents btnSubmit As Global.System.Web.UI.WebControls.ImageButton

    '''<summary>
    '''ValidationSummary1 control.
    '''</summary>
    Protected WithEvents ValidationSummary1 As Global.System.Web.UI.WebControls.ValidationSummary

    '''<summary>
    '''txtAppNumber control.
    '''</summary>
    Protected WithEvents txtAppNumber As Global.System.Web.UI.WebControls.TextBox

End Class
