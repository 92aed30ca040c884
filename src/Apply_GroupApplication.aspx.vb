' Records a grant application from a group or charity, stores its uploaded documents and emails
' the applicant a confirmation. The submit handler inserts one application row and takes the
' returned number as the reference. It then looks up a second ID from that number and files every
' uploaded document under it. The reference is written into txtAppNumber, which ConfirmationEmail
' reads later, so the email has to follow the insert. The twelve upload controls fall into four
' categories of three, and each one goes through the same read, trim-name and insert steps.
Imports System
Imports System.Configuration
Imports System.Linq
Imports System.Web
Imports System.Web.Security
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Net.Mail
Imports System.Security.Cryptography
Imports System.Web.UI.HtmlControls

Partial Class Apply_GroupApplication
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' A shared helper. On this page it passes txtAddress2 and txtGroupContribution.
    ''' </summary>
    Dim objShared As New BLL_Shared
    ''' <summary>
    ''' Runs when the image button is clicked. The steps are ordered: the application insert comes
    ''' first because its returned number is needed both to fetch FNDAppID for the attachment rows
    ''' and to fill txtAppNumber for the email. Attachments come next, then the email, and the
    ''' redirect comes last.
    ''' </summary>
    Protected Sub btnSubmit_Click(ByVal sender As Object, ByVal e As System.Web.UI.ImageClickEventArgs) Handles btnSubmit.Click

        ' taFND turns the application number returned by the insert into the ID that the
        ' attachment rows are keyed by, through the lookup after the insert.
        Dim taFND As New CoreDetailsTableAdapters.FND_ApplicationIDTableAdapter
        ' InsertRow's return value becomes the application number. Arguments are positional, so
        ' adding or removing a column means recounting every Nothing and fixed value (1, 2 and the
        ' source label). Organisation and registration number share one column, so a name with
        ' registration number 1234 becomes "Name (1234)". The second narrative column joins five
        ' answers, each under its question heading and separated by a blank line (two vbCrLf). The
        ' group contribution is passed twice: once as raw text inside that narrative, and once
        ' through GetDecValue as the final argument.
        Dim ta As New CoreDetailsTableAdapters.QueriesTableAdapter
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'This portion passes data to the database'''''''''''''
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Dim ApplicationID As Integer = ta.InsertRow( _
                 Nothing, _
                 DateAndTime.Today(), _
                 1, _
                 2, _
                 txtForename.Text, _
                 txtSurname.Text, _
                 txtJobTitle.Text, _
                 txtOrganisation.Text & " (" & txtCharityRegNo.Text & ")", _
                 txtAddress1.Text, _
                 objShared.GetStringValue(txtAddress2.Text), _
                 txtAddress3.Text, _
                 Nothing, _
                 txtPostcode1.Text, _
                 txtPostcode2.Text, _
                 txtTelephone.Text, _
                 txtEmail.Text, _
                 Nothing, _
                 Nothing, _
                 Nothing, _
                 txtAmount.Text, _
                 "About the group/charity and your members: " & vbCrLf & txtAboutCharity.Text, _
                 "You must try to access funding from statutory services and/ or your local authority – why are they unable to help? " & vbCrLf & txtWhyLAUnable.Text & vbCrLf & vbCrLf & "Total amount of money needed: " & vbCrLf & txtCostBreakdown.Text & vbCrLf & vbCrLf & "Are you applying to other charitable trusts? " & vbCrLf & txtAppliedOther.Text & vbCrLf & vbCrLf & "Your group/charity contribution: " & vbCrLf & txtGroupContribution.Text & vbCrLf & vbCrLf & "Anything you think that the Trustees should know before making their decision? " & vbCrLf & txtAdditional.Text, _
                 txtIncome.Text, _
                 Nothing, _
                 Nothing, _
                 Nothing, _
                 Nothing, _
                 Nothing, _
                 Nothing, _
                 Nothing, _
                 Nothing, _
                 chkSigned.Checked, _
                 "Foundation Website", _
                 Nothing, _
                 txtHeardAboutUs.Text, _
                 Nothing, _
                 Nothing, _
                 objShared.GetDecValue(txtGroupContribution.Text))
        ' Attachments are stored against FNDAppID, not against ApplicationID, so this lookup must
        ' come after the insert and before any attachment block.
        Dim FNDAppID As Integer = taFND.GetByApplicationNumber(ApplicationID)
        ' ConfirmationEmail takes no arguments and reads the reference from this box. If the email
        ' were sent before this line, it would carry whatever the box held before.
        txtAppNumber.Text = ApplicationID
        'this adds the financial attachment
        If FUFinancial1.HasFile Then

            ' Every upload control is handled the same way. It is skipped when HasFile is false.
            ' Otherwise its bytes are read, any client-side folder is stripped from its name, and
            ' one attachment row is inserted under a fixed category label. The blocks do not
            ' depend on each other, so any subset of the twelve controls may be filled.
            Dim sFile As System.Web.HttpPostedFile = FUFinancial1.PostedFile
            Dim imageBytes As Byte()

            ' FileBytes holds the whole upload in memory, and this array is the payload stored in
            ' the attachment row.
            imageBytes = FUFinancial1.FileBytes
            Dim sFilename As String = sFile.FileName

            ' Keeps only the text after the last backslash. For example, "C:\Docs\accounts.pdf"
            ' has its last backslash at index 7, so Substring(8, 20 - 7 - 1 = 12) gives
            ' "accounts.pdf". With no backslash, LastIndexOf returns -1 and Substring(0, Length)
            ' leaves the name unchanged.
            sFilename = sFilename.Substring(sFilename.LastIndexOf("\") + 1, sFilename.Length - sFilename.LastIndexOf("\") - 1)
            Dim taAttach As New CoreDetailsTableAdapters.QueriesTableAdapter
            ' ContentType and ContentLength are taken from the posted file as the browser sent
            ' them. All three FUFinancial uploads are filed under the category Statutory Funding.
            taAttach.InsertAttachment(FNDAppID,
                      "Statutory Funding",
                      sFile.ContentType,
                      sFilename,
                      sFile.ContentLength,
                      imageBytes)
        End If
        ' This block repeats the first one exactly, with the same category, so its row differs
        ' from the first only in file data and name.
        If FUFinancial2.HasFile Then

            Dim sFile As System.Web.HttpPostedFile = FUFinancial2.PostedFile
            Dim imageBytes As Byte()

            imageBytes = FUFinancial2.FileBytes
            Dim sFilename As String = sFile.FileName

            sFilename = sFilename.Substring(sFilename.LastIndexOf("\") + 1, sFilename.Length - sFilename.LastIndexOf("\") - 1)
            Dim taAttach As New CoreDetailsTableAdapters.QueriesTableAdapter
            taAttach.InsertAttachment(FNDAppID,
                      "Statutory Funding",
                      sFile.ContentType,
                      sFilename,
                      sFile.ContentLength,
                      imageBytes)
        End If
        ' This is the third Statutory Funding upload. Any change to how files are saved has to be
        ' made in all twelve blocks alike.
        If FUFinancial3.HasFile Then

            Dim sFile As System.Web.HttpPostedFile = FUFinancial3.PostedFile
            Dim imageBytes As Byte()

            imageBytes = FUFinancial3.FileBytes
            Dim sFilename As String = sFile.FileName

            sFilename = sFilename.Substring(sFilename.LastIndexOf("\") + 1, sFilename.Length - sFilename.LastIndexOf("\") - 1)
            Dim taAttach As New CoreDetailsTableAdapters.QueriesTableAdapter
            taAttach.InsertAttachment(FNDAppID,
                      "Statutory Funding",
                      sFile.ContentType,
                      sFilename,
                      sFile.ContentLength,
                      imageBytes)
        End If

        'this adds the cost breakdown attachment
        If FUCost1.HasFile Then

            ' The FUCost uploads follow the same steps and are filed under Cost Breakdown.
            Dim sFile As System.Web.HttpPostedFile = FUCost1.PostedFile
            Dim imageBytes As Byte()

            imageBytes = FUCost1.FileBytes
            Dim sFilename As String = sFile.FileName

            sFilename = sFilename.Substring(sFilename.LastIndexOf("\") + 1, sFilename.Length - sFilename.LastIndexOf("\") - 1)
            Dim taAttach As New CoreDetailsTableAdapters.QueriesTableAdapter
            taAttach.InsertAttachment(FNDAppID,
                      "Cost Breakdown",
                      sFile.ContentType,
                      sFilename,
                      sFile.ContentLength,
                      imageBytes)
        End If
        ' This is the second cost breakdown file, handled exactly like the first.
        If FUCost2.HasFile Then

            Dim sFile As System.Web.HttpPostedFile = FUCost2.PostedFile
            Dim imageBytes As Byte()

            imageBytes = FUCost2.FileBytes
            Dim sFilename As String = sFile.FileName

            sFilename = sFilename.Substring(sFilename.LastIndexOf("\") + 1, sFilename.Length - sFilename.LastIndexOf("\") - 1)
            Dim taAttach As New CoreDetailsTableAdapters.QueriesTableAdapter
            taAttach.InsertAttachment(FNDAppID,
                      "Cost Breakdown",
                      sFile.ContentType,
                      sFilename,
                      sFile.ContentLength,
                      imageBytes)
        End If
        If FUCost3.HasFile Then

            Dim sFile As System.Web.HttpPostedFile = FUCost3.PostedFile
            Dim imageBytes As Byte()

            imageBytes = FUCost3.FileBytes
            Dim sFilename As String = sFile.FileName

            sFilename = sFilename.Substring(sFilename.LastIndexOf("\") + 1, sFilename.Length - sFilename.LastIndexOf("\") - 1)
            Dim taAttach As New CoreDetailsTableAdapters.QueriesTableAdapter
            taAttach.InsertAttachment(FNDAppID,
                      "Cost Breakdown",
                      sFile.ContentType,
                      sFilename,
                      sFile.ContentLength,
                      imageBytes)
        End If

        'this adds the additional information attachment
        If FUTrustee1.HasFile Then

            ' The FUTrustee uploads are stored under Additional Information rather than a trustee
            ' label, so any lookup by category must use that text.
            Dim sFile As System.Web.HttpPostedFile = FUTrustee1.PostedFile
            Dim imageBytes As Byte()

            imageBytes = FUTrustee1.FileBytes
            Dim sFilename As String = sFile.FileName

            sFilename = sFilename.Substring(sFilename.LastIndexOf("\") + 1, sFilename.Length - sFilename.LastIndexOf("\") - 1)
            Dim taAttach As New CoreDetailsTableAdapters.QueriesTableAdapter
            taAttach.InsertAttachment(FNDAppID,
                      "Additional Information",
                      sFile.ContentType,
                      sFilename,
                      sFile.ContentLength,
                      imageBytes)
        End If
        If FUTrustee2.HasFile Then

            ' This is the second Additional Information file; it uses the same steps and the same
            ' category.
            Dim sFile As System.Web.HttpPostedFile = FUTrustee2.PostedFile
            Dim imageBytes As Byte()

            imageBytes = FUTrustee2.FileBytes
            Dim sFilename As String = sFile.FileName

            sFilename = sFilename.Substring(sFilename.LastIndexOf("\") + 1, sFilename.Length - sFilename.LastIndexOf("\") - 1)
            Dim taAttach As New CoreDetailsTableAdapters.QueriesTableAdapter
            taAttach.InsertAttachment(FNDAppID,
                      "Additional Information",
                      sFile.ContentType,
                      sFilename,
                      sFile.ContentLength,
                      imageBytes)
        End If
        If FUTrustee3.HasFile Then

            Dim sFile As System.Web.HttpPostedFile = FUTrustee3.PostedFile
            Dim imageBytes As Byte()

            imageBytes = FUTrustee3.FileBytes
            Dim sFilename As String = sFile.FileName

            sFilename = sFilename.Substring(sFilename.LastIndexOf("\") + 1, sFilename.Length - sFilename.LastIndexOf("\") - 1)
            Dim taAttach As New CoreDetailsTableAdapters.QueriesTableAdapter
            taAttach.InsertAttachment(FNDAppID,
                      "Additional Information",
                      sFile.ContentType,
                      sFilename,
                      sFile.ContentLength,
                      imageBytes)
        End If

        'this adds the annual accounts attachment
        If FUIncome1.HasFile Then

            ' The FUIncome uploads are filed under Annual Accounts.
            Dim sFile As System.Web.HttpPostedFile = FUIncome1.PostedFile
            Dim imageBytes As Byte()

            imageBytes = FUIncome1.FileBytes
            Dim sFilename As String = sFile.FileName

            sFilename = sFilename.Substring(sFilename.LastIndexOf("\") + 1, sFilename.Length - sFilename.LastIndexOf("\") - 1)
            Dim taAttach As New CoreDetailsTableAdapters.QueriesTableAdapter
            taAttach.InsertAttachment(FNDAppID,
                      "Annual Accounts",
                      sFile.ContentType,
                      sFilename,
                      sFile.ContentLength,
                      imageBytes)
        End If
        If FUIncome2.HasFile Then

            Dim sFile As System.Web.HttpPostedFile = FUIncome2.PostedFile
            Dim imageBytes As Byte()

            imageBytes = FUIncome2.FileBytes
            Dim sFilename As String = sFile.FileName

            sFilename = sFilename.Substring(sFilename.LastIndexOf("\") + 1, sFilename.Length - sFilename.LastIndexOf("\") - 1)
            Dim taAttach As New CoreDetailsTableAdapters.QueriesTableAdapter
            taAttach.InsertAttachment(FNDAppID,
                      "Annual Accounts",
                      sFile.ContentType,
                      sFilename,
                      sFile.ContentLength,
                      imageBytes)
        End If
        ' This is the last upload block. By the end of it, every attachment row for this
        ' application is written, before any email is attempted.
        If FUIncome3.HasFile Then

            Dim sFile As System.Web.HttpPostedFile = FUIncome3.PostedFile
            Dim imageBytes As Byte()

            imageBytes = FUIncome3.FileBytes
            Dim sFilename As String = sFile.FileName

            sFilename = sFilename.Substring(sFilename.LastIndexOf("\") + 1, sFilename.Length - sFilename.LastIndexOf("\") - 1)
            Dim taAttach As New CoreDetailsTableAdapters.QueriesTableAdapter
            taAttach.InsertAttachment(FNDAppID,
                      "Annual Accounts",
                      sFile.ContentType,
                      sFilename,
                      sFile.ContentLength,
                      imageBytes)
        End If

        'this sends the application confirmation email
        Call ConfirmationEmail()

        'this redirects the user to the page with info on what happens next
        Response.Redirect("ApplyToday.aspx")
    End Sub
    ''' <summary>
    ''' Builds an HTML thank-you message and sends it to the applicant. The sender address, sender
    ''' name and SMTP host come from the appSettings keys EmailFrom, EmailFromName and SmtpServer.
    ''' It relies on page state: txtEmail, lstTitle, txtSurname and txtAppNumber must already hold
    ''' the submitted values, which btnSubmit_Click ensures by calling it after the insert.
    ''' </summary>
    Protected Sub ConfirmationEmail()
        ' These three locals are declared without New, so they start as Nothing. If a constructor
        ' fails, the Finally block sees Nothing and skips disposing them.
        Dim fromAddress As MailAddress
        Dim msg As MailMessage
        Dim SmtpMail As SmtpClient
        Try
            SmtpMail = New SmtpClient()
            msg = New MailMessage()

            ' The MailAddress constructor throws if the EmailFrom setting is missing or malformed,
            ' and that exception goes to the Catch below.
            fromAddress = New MailAddress(System.Configuration.ConfigurationManager.AppSettings.Item("EmailFrom"), System.Configuration.ConfigurationManager.AppSettings.Item("EmailFromName"))
            ' Only Host is set here. Port, credentials and SSL keep whatever the parameterless
            ' SmtpClient picked up from configuration or its defaults.
            SmtpMail.Host = System.Configuration.ConfigurationManager.AppSettings.Item("SmtpServer")
            msg.From = fromAddress
            ' The only recipient is the address typed on the form. An empty or malformed address
            ' makes Add throw before anything is sent.
            msg.To.Add(txtEmail.Text)
            msg.Subject = "Thank you for your grant application"
            ' Because the body is HTML, text typed by the applicant is HTML-encoded where it is
            ' inserted, as in the greeting.
            msg.IsBodyHtml = True
            Dim body As String

            ' The body is a fixed-width table layout built by string concatenation. Three kinds of
            ' value are spliced in: the reference number (in both view-online links and the
            ' closing sentence), the title and the surname.
            body = "<html lang=en>"
            body += "<head>"
            body += "<title>Zenmeto Healthcare Foundation</title>"
            body += "</head>"
            body += "<body>"
            body += "<table cellpadding=""0"" cellspacing=""0"" align=""center"" style=""width:600px; border=0"">"
            body += "<tr>"
            body += "<td align=""left"" style=""color:#505050;font-size:11px;line-height:13px;font-family:Arial,Helvetica, sans-serif;"">"
            ' txtAppNumber goes into the link query without encoding. When the submit handler has
            ' set it from the integer ID, it holds only digits.
            body += "Can't see this email? <a href=""http://www.grants-trust.example//zenmeto_foundation/emails/?type=grant_thanks&mailTkn=" & txtAppNumber.Text & "%3AMAIL_TOKEN_PLACEHOLDER"" target=""_blank"" style=""color:#505050;font-size:11px;font-family:Arial,Helvetica,sans-serif;text-decoration:underline;"">Click here</a>"
            body += " to see it online <span style=""display:none;"">or visit <a href=""http://www.grants-trust.example//zenmeto_foundation/emails/?type=grant_thanks&mailTkn=" & txtAppNumber.Text & "%3AMAIL_TOKEN_PLACEHOLDER"" target=""_blank"" style=""color:#505050;font-size:11px;font-family:Arial,Helvetica,sans-serif;text-decoration:underline;"">#</a></span></td>"
            body += "</tr>"
            body += "<tr><td><img src=""images/blank.gif"" width=""1"" height=""7"" border=""0"" style=""color:#fff;""></td></tr>"
            body += "</table>"
            body += "<!-- CANT SEE THIS EMAIL ENDS -->"

            body += "<!-- MAIN CONTENT STARTS -->"
            ' Widths nest as 600 = 560 + 2 × 20 for this border, and 560 = 522 + 2 × 19 for the
            ' white border inside it. Changing one width means adjusting the others to keep the
            ' box aligned.
            body += "<table cellpadding=""0"" cellspacing=""0"" align=center style=""width:600px;border:solid 20px #165e4a;"" border=""0"">"
            body += "<tr>"
            body += "<td valign=""top"">"
            body += "<table cellpadding=""0"" cellspacing=""0"" align=""center"" border=""0"" style=""width:560px;border:solid 19px #fff;"">"
            body += "<tr>"
            body += "<td valign=""top"">"
            ' The 522-pixel inner table is split into columns of 1 + 13 + 507 + 1. The outer
            ' 1-pixel grey cells draw the side borders and the 13-pixel spacer gives the left
            ' padding.
            body += "<table cellpadding=""0"" cellspacing=""0"" align=""center"" border=""0"" style=""width:522px;"">"
            body += "<tr><td colspan=""4""><img src=""http://www.grants-trust.example//zenmeto_foundation/emails/grant_thanks/images/grey_top.gif"" width=""522"" height=""6"" border=""0"" style=""color:#fff;""></td></tr>"
            body += "<tr>"
            ' Each section's side cells use rowspan to cover its rows: 3 for the logo section, 4
            ' for the letter and 5 for the sign-off. A row added to a section must raise that
            ' section's rowspans to match.
            body += "<td rowspan=""3"" style=""width:1px;background:#e2e2e2;""><img src=""http://www.grants-trust.example//zenmeto_foundation/emails/grant_thanks/images/blank.gif"" width=""1"" height=""1"" border=""0"" style=""color:#fff;""></td>"
            body += "<td><img src=""http://www.grants-trust.example//zenmeto_foundation/emails/grant_thanks/images/blank.gif"" width=""13"" height=""1"" border=""0"" style=""color:#fff;""></td>"
            body += "<td style=""width:507px;"" align=""left""><img src=""http://www.grants-trust.example//zenmeto_foundation/emails/grant_thanks/images/box_logo.gif"" width=""197"" height=""35"" alt=""Zenmeto Healthcare Foundation"" border=""0"" style=""color:#000;""></td>"
            body += "<td rowspan=""3"" style=""width:1px;background:#e2e2e2;""><img src=""http://www.grants-trust.example//zenmeto_foundation/emails/grant_thanks/images/blank.gif"" width=""1"" height=""1"" border=""0"" style=""color:#fff;""></td>"
            body += "</tr>"
            body += "<tr><td colspan=""2""><img src=""http://www.grants-trust.example//zenmeto_foundation/emails/grant_thanks/images/blank.gif"" width=""1"" height=""10"" border=""0"" style=""color:#fff;""></td></tr>"
            body += "<tr><td colspan=""2""><img src=""http://www.grants-trust.example//zenmeto_foundation/emails/grant_thanks/images/box_stripe.gif"" width=""520"" height=""24"" border=""0"" style=""color:#fff;""></td></tr>"
            body += "<tr>"
            body += "<td rowspan=""4"" style=""width:1px;background:#e2e2e2;""><img src=""http://www.grants-trust.example//zenmeto_foundation/emails/grant_thanks/images/blank.gif"" width=""1"" height=""1"" border=""0"" style=""color:#fff;""></td>"
            body += "<td rowspan=""4"" style=""background:#f7fff4;""><img src=""http://www.grants-trust.example//zenmeto_foundation/emails/grant_thanks/images/blank.gif"" width=""13"" height=""1"" border=""0"" style=""color:#fff;""></td>"
            ' Title and surname are HTML-encoded because the applicant supplies them, so markup
            ' characters appear as text instead of altering the layout.
            body += "<td valign=""top"" style=""width:507px;background:#f7fff4;color:#505050;font-size:12px;line-height:16px;font-family:Arial,Helvetica,sans-serif;font-weight:bold;"" align=""left"">Dear " & HttpUtility.HtmlEncode(lstTitle.SelectedValue) & " " & HttpUtility.HtmlEncode(txtSurname.Text) & "</td>"
            body += "<td rowspan=""4"" style=""width:1px;background:#e2e2e2;""><img src=""http://www.grants-trust.example//zenmeto_foundation/emails/grant_thanks/images/blank.gif"" width=""1"" height=""1"" border=""0"" style=""color:#fff;""></td>"
            body += "</tr>"
            body += "<tr><td style=""background:#f7fff4;""><img src=""http://www.grants-trust.example//zenmeto_foundation/emails/grant_thanks/images/blank.gif"" width=""1"" height=""15"" border=""0"" style=""color:#fff;""></td></tr>"
            body += "<tr>"
            body += "<td style=""width:507px;background:#f7fff4;color:#505050;font-size:12px;line-height:16px;font-family:Arial,Helvetica,sans-serif;"">"
            body += "Thank you for your application for a grant. Your application will now be processed and you will hear from us within the next ten weeks.</td></tr>"
            body += "<tr>"
            body += "<td style=""width:507px;background:#f7fff4;color:#505050;font-size:12px;line-height:16px;font-family:Arial,Helvetica,sans-serif;"">"
            body += "<br />"
            ' The reference number shown here is the same application number the handler wrote to
            ' txtAppNumber after the insert.
            body += "If you wish to update your application or send us additional documents, please <a href=""mailto:info@grants-trust.example"">email us</a> quoting your application reference number: " & txtAppNumber.Text & "</td>"
            body += "</tr>"
            body += "<tr><td style=""background:#f7fff4;""><img src=""http://www.grants-trust.example//zenmeto_foundation/emails/grant_thanks/images/blank.gif"" width=""1"" height=""15"" border=""0"" style=""color:#fff;""></td></tr>"
            body += "<tr>"
            body += "<td rowspan=""5"" style=""width:1px;background:#e2e2e2;""><img src=""http://www.grants-trust.example//zenmeto_foundation/emails/grant_thanks/images/blank.gif"" width=""1"" height=""1"" border=""0"" style=""color:#fff;""></td>"
            body += "<td rowspan=""5"" style=""background:#f7fff4;""><img src=""http://www.grants-trust.example//zenmeto_foundation/emails/grant_thanks/images/blank.gif"" width=""13"" height=""1"" border=""0"" style=""color:#fff;""></td>"
            body += "<td valign=""top"" style=""width:507px;background:#f7fff4;color:#505050;font-size:12px;line-height:16px;font-family:Arial,Helvetica,sans-serif;"" align=""left"">With our best wishes</td>"
            body += "<td rowspan=""5"" style=""width:1px;background:#e2e2e2;""><img src=""http://www.grants-trust.example//zenmeto_foundation/emails/grant_thanks/images/blank.gif"" width=""1"" height=""1"" border=""0"" style=""color:#fff;""></td>"
            body += "</tr>"
            body += "<tr><td style=""background:#f7fff4;""><img src=""http://www.grants-trust.example//zenmeto_foundation/emails/grant_thanks/images/blank.gif"" width=""1"" height=""15"" border=""0"" style=""color:#fff;""></td></tr>"
            ' These are the sign-off rows: a signature image, a homepage link button and a contact
            ' image, separated by spacer rows of fixed height.
            body += "<tr><td style=""background:#f7fff4;""><img src=""http://www.grants-trust.example//zenmeto_foundation/emails/grant_thanks/images/box_note.gif"" width=""202"" height=""37"" alt=""Zenmeto Healthcare Foundation"" border=""0""></td></tr>"
            body += "<tr><td style=""background:#f7fff4;""><a href=""http://www.grants-trust.example/"" target=_blank><img style=""background:#e87b38;color:#fff;"" src=""http://www.grants-trust.example//zenmeto_foundation/emails/grant_thanks/images/box_btn.gif"" width=""140"" height=""21"" alt=""Zenmeto Healthcare Foundation Homepage"" border=""0""></a><img src=""http://www.grants-trust.example//zenmeto_foundation/emails/grant_thanks/images/blank.gif"" width=""11"" height=""1"" border=""0"" style=""color:#fff;""><img src=""http://www.grants-trust.example//zenmeto_foundation/emails/grant_thanks//images/box_phone.gif"" width=""125"" height=""21"" alt=""0800 000 0000""></td></tr>"
            body += "<tr><td style=""background:#f7fff4;""><img src=""http://www.grants-trust.example//zenmeto_foundation/emails/grant_thanks/images/blank.gif"" width=""1"" height=""13"" border=""0"" style=""color:#fff;""></td></tr>"
            ' This bottom image spans all four columns and closes the box that the top image
            ' opened in the first row.
            body += "<tr><td colspan=""4""><img src=""http://www.grants-trust.example//zenmeto_foundation/emails/grant_thanks/images/grey_bottom.gif"" width=""522"" height=""5"" border=""0"" style=""color:#fff;""></td></tr>"
            body += "</table>"
            body += "</td>"
            body += "</table>"
            body += "</td>"
            body += "</tr>"
            body += "</table>"
            body += "<!-- MAIN CONTENT ENDS  -->"

            ' The confidentiality footer sits outside the bordered tables as plain text broken
            ' with BR tags.
            body += "<BR>"
            body += "______________________________________________________________________<BR>"
            body += "<BR>"
            body += "The information in this email is confidential and may be legally<BR>"
            body += "privileged. It is intended solely for the addressee. Access to this<BR>"
            body += "email by anyone else is unauthorised. If you are not the intended<BR>"
            body += "recipient, any disclosure, copying, distribution or any action taken<BR>"
            body += "or omitted to be taken in reliance on it, is prohibited and may be<BR>"
            body += "unlawful.<BR>"
            body += "______________________________________________________________________<BR>"
            body += "</body>"
            body += "</html>"

            msg.Body = body
            ' Send blocks until the server accepts or rejects the message. Any failure propagates
            ' to btnSubmit_Click, which then skips the redirect, although the application and
            ' attachment rows are already saved.
            SmtpMail.Send(msg)
        Catch ex As Exception

            ' The exception is rethrown so the caller sees the failure; the Finally block still
            ' runs before it leaves this method.
            Throw ex
        Finally
            ' Both objects are disposed whether sending succeeded or failed, which releases the
            ' message and the SMTP client's connection.
            If msg IsNot Nothing Then msg.Dispose()
            If SmtpMail IsNot Nothing Then SmtpMail.Dispose()
        End Try
    End Sub
End Class
