<%@ Page Language="vb" Inherits="Apply_IndividualApplication" %>
<%@ Register Assembly="AjaxControlToolkit" Namespace="AjaxControlToolkit" TagPrefix="ajax" %>
<!DOCTYPE html>
<html lang="en">
<head>
    <title>Apply as an individual</title>
    <script type="text/javascript">
        function checkSigned(source, args) { args.IsValid = document.getElementById('<%= chkSigned.ClientID %>').checked; }
    </script>
</head>
<body>
<form id="form1" runat="server" enctype="multipart/form-data">
    <uc:Menu_ApplyTop ID="topMenu" runat="server" />
    <uc:Menu_Apply ID="helpMenu" runat="server" />
    <h1>Apply as an individual</h1>
    <h2>About you</h2>
    <p><label for="lstTitle">Title</label>
        <asp:RequiredFieldValidator ID="RequiredFieldValidator15" runat="server" ControlToValidate="lstTitle" ErrorMessage="Please choose your title" Text="*" />
        <asp:DropDownList ID="lstTitle" runat="server">
            <asp:ListItem Value="" Text="" /><asp:ListItem>Mr</asp:ListItem><asp:ListItem>Mrs</asp:ListItem><asp:ListItem>Miss</asp:ListItem>
            <asp:ListItem>Ms</asp:ListItem><asp:ListItem>Dr</asp:ListItem><asp:ListItem>Rev</asp:ListItem>
        </asp:DropDownList></p>
    <p><label for="txtForename">Forename</label>
        <asp:RequiredFieldValidator ID="RequiredFieldValidator1" runat="server" ControlToValidate="txtForename" ErrorMessage="Please enter your forename" Text="*" />
        <asp:TextBox ID="txtForename" runat="server" /></p>
    <p><label for="txtSurname">Surname</label>
        <asp:RequiredFieldValidator ID="RequiredFieldValidator2" runat="server" ControlToValidate="txtSurname" ErrorMessage="Please enter your surname" Text="*" />
        <asp:TextBox ID="txtSurname" runat="server" /></p>
    <p><label for="txtJobTitle">Job title</label>
        <asp:RequiredFieldValidator ID="RequiredFieldValidator3" runat="server" ControlToValidate="txtJobTitle" ErrorMessage="Please enter your job title" Text="*" />
        <asp:TextBox ID="txtJobTitle" runat="server" /></p>
    <p><label for="txtOrganisation">Organisation</label>
        <asp:RequiredFieldValidator ID="RequiredFieldValidator4" runat="server" ControlToValidate="txtOrganisation" ErrorMessage="Please enter your organisation" Text="*" />
        <asp:TextBox ID="txtOrganisation" runat="server" />
        <label for="txtCharityRegNo">Charity registration number</label>
        <asp:TextBox ID="txtCharityRegNo" runat="server" /></p>
    <p><label for="txtAddress1">Address</label>
        <asp:RequiredFieldValidator ID="RequiredFieldValidator5" runat="server" ControlToValidate="txtAddress1" ErrorMessage="Please enter the first line of your address" Text="*" />
        <asp:TextBox ID="txtAddress1" runat="server" />
        <asp:TextBox ID="txtAddress2" runat="server" /></p>
    <p><label for="txtAddress3">Town</label>
        <asp:RequiredFieldValidator ID="RequiredFieldValidator6" runat="server" ControlToValidate="txtAddress3" ErrorMessage="Please enter your town" Text="*" />
        <asp:TextBox ID="txtAddress3" runat="server" /></p>
    <p><label for="txtPostcode1">Postcode</label>
        <asp:RequiredFieldValidator ID="RequiredFieldValidator7" runat="server" ControlToValidate="txtPostcode1" ErrorMessage="Please enter the first part of your postcode" Text="*" />
        <asp:RequiredFieldValidator ID="RequiredFieldValidator8" runat="server" ControlToValidate="txtPostcode2" ErrorMessage="Please enter the second part of your postcode" Text="*" />
        <asp:TextBox ID="txtPostcode1" runat="server" MaxLength="4" Columns="4" />
        <asp:TextBox ID="txtPostcode2" runat="server" MaxLength="3" Columns="3" /></p>
    <p><label for="txtTelephone">Telephone</label>
        <asp:RequiredFieldValidator ID="RequiredFieldValidator9" runat="server" ControlToValidate="txtTelephone" ErrorMessage="Please enter your telephone number" Text="*" />
        <asp:TextBox ID="txtTelephone" runat="server" /></p>
    <p><label for="txtEmail">E-mail</label>
        <asp:RequiredFieldValidator ID="RequiredFieldValidator10" runat="server" ControlToValidate="txtEmail" ErrorMessage="Please enter your e-mail address" Text="*" />
        <asp:TextBox ID="txtEmail" runat="server" /></p>
    <p><label for="txtRelationship">Your relationship to the beneficiary</label>
        <asp:TextBox ID="txtRelationship" runat="server" /></p>
    <p><label for="txtHeardAboutUs">How did you hear about us?</label>
        <asp:TextBox ID="txtHeardAboutUs" runat="server" /></p>
    <h2>About the beneficiary</h2>
    <p><label for="txtBeneficiary">Beneficiary's name</label>
        <asp:RequiredFieldValidator ID="RequiredFieldValidator11" runat="server" ControlToValidate="txtBeneficiary" ErrorMessage="Please enter the beneficiary's name" Text="*" />
        <asp:TextBox ID="txtBeneficiary" runat="server" /></p>
    <p><label for="txtDOB">Date of birth (dd/mm/yyyy)</label>
        <asp:TextBox ID="txtDOB" runat="server" />
        <ajax:MaskedEditExtender ID="MaskDOB" runat="server" TargetControlID="txtDOB" Mask="99/99/9999" MaskType="Date" /></p>
    <p><label for="txtBeneficiaryAbout">About the beneficiary and his/her health</label>
        <asp:RequiredFieldValidator ID="RequiredFieldValidator12" runat="server" ControlToValidate="txtBeneficiaryAbout" ErrorMessage="Please tell us about the beneficiary and his/her health" Text="*" />
        <asp:TextBox ID="txtBeneficiaryAbout" runat="server" TextMode="MultiLine" /></p>
    <p><label for="txtHouseholdIncome">Household income and savings</label>
        <asp:TextBox ID="txtHouseholdIncome" runat="server" TextMode="MultiLine" /></p>
    <h2>Statutory funding</h2>
    <p><label for="txtWhyLAUnable">You must try to access funding from statutory services and/or your local authority: why are they unable to help you?</label>
        <asp:TextBox ID="txtWhyLAUnable" runat="server" TextMode="MultiLine" /></p>
    <p><asp:FileUpload ID="FUFinancial1" runat="server" /> <asp:FileUpload ID="FUFinancial2" runat="server" /> <asp:FileUpload ID="FUFinancial3" runat="server" /></p>
    <h2>Cost breakdown</h2>
    <p><label for="txtCostBreakdown">Cost breakdown</label>
        <asp:RequiredFieldValidator ID="RequiredFieldValidator16" runat="server" ControlToValidate="txtCostBreakdown" ErrorMessage="Please give a breakdown of the cost" Text="*" />
        <asp:TextBox ID="txtCostBreakdown" runat="server" TextMode="MultiLine" /></p>
    <p><asp:FileUpload ID="FUCost1" runat="server" /> <asp:FileUpload ID="FUCost2" runat="server" /> <asp:FileUpload ID="FUCost3" runat="server" /></p>
    <p><label for="txtAppliedOther">Have you applied to other charitable trusts?</label>
        <asp:RequiredFieldValidator ID="RequiredFieldValidator17" runat="server" ControlToValidate="txtAppliedOther" ErrorMessage="Please tell us whether you have applied to other charitable trusts" Text="*" />
        <asp:TextBox ID="txtAppliedOther" runat="server" TextMode="MultiLine" /></p>
    <p><label for="txtBeneficiaryContribution">The beneficiary's contribution (&pound;)</label>
        <asp:CompareValidator ID="CompareValidator2" runat="server" ControlToValidate="txtBeneficiaryContribution" Operator="DataTypeCheck" Type="Currency" ErrorMessage="The beneficiary's contribution must be a sum of money" Text="*" />
        <asp:TextBox ID="txtBeneficiaryContribution" runat="server" /></p>
    <p><label for="txtAmount">Amount requested (&pound;)</label>
        <asp:RequiredFieldValidator ID="RequiredFieldValidator18" runat="server" ControlToValidate="txtAmount" ErrorMessage="Please enter the amount you are asking for" Text="*" />
        <asp:CompareValidator ID="CompareValidator1" runat="server" ControlToValidate="txtAmount" Operator="DataTypeCheck" Type="Currency" ErrorMessage="The amount must be a sum of money" Text="*" />
        <asp:TextBox ID="txtAmount" runat="server" /></p>
    <h2>Additional information</h2>
    <p><label for="txtAdditional">Anything you think that the Trustees should know before making their decision?</label>
        <asp:TextBox ID="txtAdditional" runat="server" TextMode="MultiLine" /></p>
    <p><asp:FileUpload ID="FUTrustee1" runat="server" /> <asp:FileUpload ID="FUTrustee2" runat="server" /> <asp:FileUpload ID="FUTrustee3" runat="server" /></p>
    <p><asp:CheckBox ID="chkSigned" runat="server" Text="I confirm that the information I have given is true" />
        <asp:CustomValidator ID="val" runat="server" ClientValidationFunction="checkSigned" ErrorMessage="Please tick the box to sign your application" Text="*" /></p>
    <%-- Mono's ImageButton posts the form even when the client-side validation fails, so the
         button's own click posts only when it passes. --%>
    <p><asp:ImageButton ID="btnSubmit" runat="server" ImageUrl="~/images/submit.svg" AlternateText="Submit application"
        OnClientClick="return Page_ClientValidate();" /></p>
    <asp:ValidationSummary ID="ValidationSummary1" runat="server" HeaderText="Please correct the following:" />
    <asp:TextBox ID="txtAppNumber" runat="server" Visible="false" />
</form>
<script type="text/javascript">
    // Mono's validation script passes over a validator with no control to validate: val is
    // given the box that checkSigned reads.
    document.getElementById('val').controltovalidate = '<%= chkSigned.ClientID %>';
</script>
</body>
</html>
