' Takes an individual grant application from a web form, saves it with its uploaded documents,
' emails the applicant a confirmation and redirects. The submit handler first inserts the core
' application row, then looks up the matching foundation record, whose id is the key for every
' attachment insert. The core id is stored in txtAppNumber, which is the state shared with
' ConfirmationEmail, so that text box must be set before the email is built. The email is sent
' last, and the redirect runs only if sending does not throw.
Imports System.Net.Mail

Partial Class Apply_IndividualApplication
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Page-level helper whose GetStringValue, GetDateValue and GetDecValue calls convert the
    ''' optional text boxes into the values passed to InsertRow.
    ''' </summary>
    Dim objShared As New BLL_Shared




    ''' <summary>
    ''' Runs the whole submission in a fixed order: core insert, foundation id lookup, up to nine
    ''' optional attachment inserts, email, then redirect. Nothing here groups these steps, so rows
    ''' saved before a later failure stay saved.
    ''' </summary>
    Protected Sub btnSubmit_Click(sender As Object, e As ImageClickEventArgs) Handles btnSubmit.Click


        ' Key of the foundation-side record, which every InsertAttachment call below uses to link
        ' its document.
        Dim FNDAppID As Integer
        ' Id returned by InsertRow; it is also the reference number shown to the applicant.
        Dim CoreAppID As Integer

        Dim taFND As New CoreDetailsTableAdapters.FND_ApplicationIDTableAdapter
        ' The InsertRow call below folds several fields together. Organisation and charity number
        ' become one value, so "Acme" and "123" give "Acme (123)". Beneficiary details and
        ' household income are joined under headings into one narrative argument. The local
        ' authority, cost, other trusts and additional answers go into a second one. Each block is
        ' separated by blank lines. txtHouseholdIncome is passed both inside the first narrative
        ' and on its own. The source is always recorded as "Foundation Website".
        Dim ta As New CoreDetailsTableAdapters.QueriesTableAdapter


        'Create Core Application Record
        CoreAppID = ta.InsertRow(Nothing, Today, 1, 1, txtForename.Text, txtSurname.Text, txtJobTitle.Text, txtOrganisation.Text & " (" & txtCharityRegNo.Text & ")", txtAddress1.Text, objShared.GetStringValue(txtAddress2.Text), txtAddress3.Text, Nothing, txtPostcode1.Text, txtPostcode2.Text, txtTelephone.Text, txtEmail.Text, txtBeneficiary.Text, Nothing, Nothing, txtAmount.Text, "About the Beneficiary and his/her health: " & vbCrLf & txtBeneficiaryAbout.Text & vbCrLf & vbCrLf & "Household income and savings: " & vbCrLf & txtHouseholdIncome.Text, "Why are they unable to help you? " & vbCrLf & txtWhyLAUnable.Text & vbCrLf & vbCrLf & "Cost Breakdown: " & vbCrLf & txtCostBreakdown.Text & vbCrLf & vbCrLf & "Have you Applied to other charitable trusts? " & vbCrLf & txtAppliedOther.Text & vbCrLf & vbCrLf & "Anything you think that the Trustees should know before making their decision? " & vbCrLf & txtAdditional.Text, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, chkSigned.Checked, "Foundation Website", objShared.GetStringValue(txtRelationship.Text), objShared.GetStringValue(txtHeardAboutUs.Text), objShared.GetDateValue(txtDOB.Text), objShared.GetStringValue(txtHouseholdIncome.Text), objShared.GetDecValue(txtBeneficiaryContribution.Text))

        'Create Foundation Individual Application
        FNDAppID = CInt(taFND.GetByApplicationNumber(CoreAppID))
        ' Set here because ConfirmationEmail reads txtAppNumber for the link and reference text.
        ' The Integer is converted implicitly to its decimal string.
        txtAppNumber.Text = CoreAppID


        'Attachments
        Dim strFilePath As String
        ' The path, name and byte variables are shared by all nine upload blocks below, and each
        ' block overwrites them before use.
        Dim strFileName As String
        Dim btBinaryContent As Byte()

        'Financial
        If FUFinancial1.HasFile = True Then
            ' Each upload control is checked on its own. An empty control is skipped, so any mix
            ' of zero to nine documents is accepted.
            Dim objPostedFile As HttpPostedFile = FUFinancial1.PostedFile

            ' FileBytes holds the entire upload in memory before it is passed to the database
            ' insert.
            btBinaryContent = FUFinancial1.FileBytes
            ' FileName is the name the browser sent, which can include a client-side folder path.
            strFilePath = objPostedFile.FileName
            ' Keeps only the text after the last backslash. For "C:\docs\quote.pdf" (length 17)
            ' the last backslash is at 7, so Substring(8, 17 - 7 - 1 = 9) gives "quote.pdf". With
            ' no backslash, LastIndexOf is -1, so Substring(0, full length) keeps the whole name.
            strFileName = strFilePath.Substring(strFilePath.LastIndexOf("\") + 1, strFilePath.Length - strFilePath.LastIndexOf("\") - 1)

            ' A separate adapter is created for each attachment rather than reusing ta.
            Dim taAttach As New CoreDetailsTableAdapters.QueriesTableAdapter
            ' The category label is the only value that differs between groups: three slots each
            ' for "Statutory Funding", "Cost Breakdown" and "Additional Information". Content type
            ' and length are what the posted file reports.
            taAttach.InsertAttachment(FNDAppID, "Statutory Funding", objPostedFile.ContentType, strFileName, objPostedFile.ContentLength, btBinaryContent)
        End If

        ' Second financial slot, stored under the same "Statutory Funding" category as the first.
        If FUFinancial2.HasFile = True Then
            Dim objPostedFile As HttpPostedFile = FUFinancial2.PostedFile

            btBinaryContent = FUFinancial2.FileBytes
            strFilePath = objPostedFile.FileName
            strFileName = strFilePath.Substring(strFilePath.LastIndexOf("\") + 1, strFilePath.Length - strFilePath.LastIndexOf("\") - 1)

            Dim taAttach As New CoreDetailsTableAdapters.QueriesTableAdapter
            taAttach.InsertAttachment(FNDAppID, "Statutory Funding", objPostedFile.ContentType, strFileName, objPostedFile.ContentLength, btBinaryContent)
        End If


        ' Third financial slot, identical apart from the control it reads.
        If FUFinancial3.HasFile = True Then
            Dim objPostedFile As HttpPostedFile = FUFinancial3.PostedFile

            btBinaryContent = FUFinancial3.FileBytes
            strFilePath = objPostedFile.FileName
            strFileName = strFilePath.Substring(strFilePath.LastIndexOf("\") + 1, strFilePath.Length - strFilePath.LastIndexOf("\") - 1)

            Dim taAttach As New CoreDetailsTableAdapters.QueriesTableAdapter
            taAttach.InsertAttachment(FNDAppID, "Statutory Funding", objPostedFile.ContentType, strFileName, objPostedFile.ContentLength, btBinaryContent)
        End If


        'Cost
        If FUCost1.HasFile = True Then
            ' First of three cost documents, all stored under "Cost Breakdown".
            Dim objPostedFile As HttpPostedFile = FUCost1.PostedFile

            btBinaryContent = FUCost1.FileBytes
            strFilePath = objPostedFile.FileName
            strFileName = strFilePath.Substring(strFilePath.LastIndexOf("\") + 1, strFilePath.Length - strFilePath.LastIndexOf("\") - 1)

            Dim taAttach As New CoreDetailsTableAdapters.QueriesTableAdapter
            taAttach.InsertAttachment(FNDAppID, "Cost Breakdown", objPostedFile.ContentType, strFileName, objPostedFile.ContentLength, btBinaryContent)
        End If

        ' Second cost slot.
        If FUCost2.HasFile = True Then
            Dim objPostedFile As HttpPostedFile = FUCost2.PostedFile

            btBinaryContent = FUCost2.FileBytes
            strFilePath = objPostedFile.FileName
            strFileName = strFilePath.Substring(strFilePath.LastIndexOf("\") + 1, strFilePath.Length - strFilePath.LastIndexOf("\") - 1)

            Dim taAttach As New CoreDetailsTableAdapters.QueriesTableAdapter
            taAttach.InsertAttachment(FNDAppID, "Cost Breakdown", objPostedFile.ContentType, strFileName, objPostedFile.ContentLength, btBinaryContent)
        End If


        ' Third cost slot.
        If FUCost3.HasFile = True Then
            Dim objPostedFile As HttpPostedFile = FUCost3.PostedFile

            btBinaryContent = FUCost3.FileBytes
            strFilePath = objPostedFile.FileName
            strFileName = strFilePath.Substring(strFilePath.LastIndexOf("\") + 1, strFilePath.Length - strFilePath.LastIndexOf("\") - 1)

            Dim taAttach As New CoreDetailsTableAdapters.QueriesTableAdapter
            taAttach.InsertAttachment(FNDAppID, "Cost Breakdown", objPostedFile.ContentType, strFileName, objPostedFile.ContentLength, btBinaryContent)
        End If


        'Additional
        If FUTrustee1.HasFile = True Then
            ' The FUTrustee controls are saved under the category "Additional Information".
            Dim objPostedFile As HttpPostedFile = FUTrustee1.PostedFile

            btBinaryContent = FUTrustee1.FileBytes
            strFilePath = objPostedFile.FileName
            strFileName = strFilePath.Substring(strFilePath.LastIndexOf("\") + 1, strFilePath.Length - strFilePath.LastIndexOf("\") - 1)

            Dim taAttach As New CoreDetailsTableAdapters.QueriesTableAdapter
            taAttach.InsertAttachment(FNDAppID, "Additional Information", objPostedFile.ContentType, strFileName, objPostedFile.ContentLength, btBinaryContent)
        End If

        ' Second additional-information slot.
        If FUTrustee2.HasFile = True Then
            Dim objPostedFile As HttpPostedFile = FUTrustee2.PostedFile

            btBinaryContent = FUTrustee2.FileBytes
            strFilePath = objPostedFile.FileName
            strFileName = strFilePath.Substring(strFilePath.LastIndexOf("\") + 1, strFilePath.Length - strFilePath.LastIndexOf("\") - 1)

            Dim taAttach As New CoreDetailsTableAdapters.QueriesTableAdapter
            taAttach.InsertAttachment(FNDAppID, "Additional Information", objPostedFile.ContentType, strFileName, objPostedFile.ContentLength, btBinaryContent)
        End If


        ' Third additional-information slot.
        If FUTrustee3.HasFile = True Then
            Dim objPostedFile As HttpPostedFile = FUTrustee3.PostedFile

            btBinaryContent = FUTrustee3.FileBytes
            strFilePath = objPostedFile.FileName
            strFileName = strFilePath.Substring(strFilePath.LastIndexOf("\") + 1, strFilePath.Length - strFilePath.LastIndexOf("\") - 1)

            Dim taAttach As New CoreDetailsTableAdapters.QueriesTableAdapter
            taAttach.InsertAttachment(FNDAppID, "Additional Information", objPostedFile.ContentType, strFileName, objPostedFile.ContentLength, btBinaryContent)
        End If

        'Thank You Email
        ConfirmationEmail()

        ' Reached only if ConfirmationEmail returns normally. If sending throws, the application
        ' and attachments are already stored, but the user sees the error instead of this page.
        Response.Redirect("ApplyToday.aspx")

    End Sub


    ''' <summary>
    ''' Builds an HTML thank-you message addressed to txtEmail.Text and sends it through the SMTP
    ''' host named in appSettings. It relies on txtAppNumber already holding the application id, and
    ''' any failure is passed back to the caller.
    ''' </summary>
    Protected Sub ConfirmationEmail()

        ' Declared outside the Try so the Finally block can dispose both objects whatever happens.
        Dim SmtpMail As New SmtpClient
        Dim EMail As New MailMessage
        Try
            ' Sender address and display name come from the EmailFrom and EmailFromName
            ' appSettings keys. A missing or malformed EmailFrom makes the MailAddress constructor
            ' throw inside the Try.
            Dim SenderAddress As New MailAddress(System.Configuration.ConfigurationManager.AppSettings("EmailFrom"), System.Configuration.ConfigurationManager.AppSettings("EmailFromName")) ' define the sender 
            Dim strBody As String

            ' Only the host is set here; port and credentials are left to SmtpClient defaults or
            ' configuration.
            SmtpMail.Host = System.Configuration.ConfigurationManager.AppSettings("SmtpServer")
            EMail.From = SenderAddress
            ' The single recipient is the applicant's typed address. An empty or malformed value
            ' makes To.Add throw, which is passed on to btnSubmit_Click.
            EMail.To.Add(txtEmail.Text)
            EMail.Subject = "Thank you for your grant application"

            ' Needed because the body below is HTML markup, including the disclaimer's line
            ' breaks.
            EMail.IsBodyHtml = True

            ' The body is built by appending fragments in order, so any change must keep the
            ' opening and closing tags balanced.
            strBody = "<html lang=en>"

            strBody = strBody + "<head>"

            strBody = strBody + "<title>Zenmeto Healthcare Foundation</title>"

            strBody = strBody + "</head>"

            strBody = strBody + "<body>"

            strBody = strBody + "<table cellpadding=""0"" cellspacing=""0"" align=""center"" style=""width:600px; border=0"">"
            strBody = strBody + "<tr>"
            strBody = strBody + "<td align=""left"" style=""color:#505050;font-size:11px;line-height:13px;font-family:Arial,Helvetica, sans-serif;"">"
            ' The application number is placed in the mailTkn query value, followed by an encoded
            ' colon (%3A) and fixed text.
            strBody = strBody + "Can't see this email? <a href=""http://www.foundation.example//zenmeto_foundation/emails/?type=grant_thanks&mailTkn=" & txtAppNumber.Text & "%3AMAIL_TOKEN_PLACEHOLDER"" target=""_blank"" style=""color:#505050;font-size:11px;font-family:Arial,Helvetica,sans-serif;text-decoration:underline;"">Click here</a>"
            strBody = strBody + " to see it online <span style=""display:none;"">or visit <a href=""http://www.foundation.example//zenmeto_foundation/emails/?type=grant_thanks&mailTkn=" & txtAppNumber.Text & "%3AMAIL_TOKEN_PLACEHOLDER"" target=""_blank"" style=""color:#505050;font-size:11px;font-family:Arial,Helvetica,sans-serif;text-decoration:underline;"">#</a></span></td>"
            strBody = strBody + "</tr>"
            ' This spacer uses a relative image path, unlike the absolute image URLs used in the
            ' main content.
            strBody = strBody + "<tr><td><img src=""images/blank.gif"" width=""1"" height=""7"" border=""0"" style=""color:#fff;""></td></tr>"
            strBody = strBody + "</table>"

            strBody = strBody + "<!-- CANT SEE THIS EMAIL ENDS -->"

            strBody = strBody + "<!-- MAIN CONTENT STARTS -->"
            ' Three nested tables step the width down by twice each border: 600 - 2×20 = 560 for
            ' the middle table, and 560 - 2×19 = 522 for the innermost.
            strBody = strBody + "<table cellpadding=""0"" cellspacing=""0"" align=center style=""width:600px;border:solid 20px #165e4a;"" border=""0"">"
            strBody = strBody + "<tr>"
            strBody = strBody + "<td valign=""top"">"

            strBody = strBody + "<table cellpadding=""0"" cellspacing=""0"" align=""center"" border=""0"" style=""width:560px;border:solid 19px #fff;"">"
            strBody = strBody + "<tr>"
            strBody = strBody + "<td valign=""top"">"

            strBody = strBody + "<table cellpadding=""0"" cellspacing=""0"" align=""center"" border=""0"" style=""width:522px;"">"
            ' The inner table has four columns: 1px rule, 13px gutter, 507px text column and 1px
            ' rule. 1 + 13 + 507 + 1 = 522 matches its width, and colspan="4" spans all of it.
            strBody = strBody + "<tr><td colspan=""4""><img src=""http://www.foundation.example//zenmeto_foundation/emails/grant_thanks/images/grey_top.gif"" width=""522"" height=""6"" border=""0"" style=""color:#fff;""></td></tr>"
            strBody = strBody + "<tr>"
            strBody = strBody + "<td rowspan=""3"" style=""width:1px;background:#e2e2e2;""><img src=""http://www.foundation.example//zenmeto_foundation/emails/grant_thanks/images/blank.gif"" width=""1"" height=""1"" border=""0"" style=""color:#fff;""></td>"
            strBody = strBody + "<td><img src=""http://www.foundation.example//zenmeto_foundation/emails/grant_thanks/images/blank.gif"" width=""13"" height=""1"" border=""0"" style=""color:#fff;""></td>"
            strBody = strBody + "<td style=""width:507px;"" align=""left""><img src=""http://www.foundation.example//zenmeto_foundation/emails/grant_thanks/images/box_logo.gif"" width=""197"" height=""35"" alt=""Zenmeto Healthcare Foundation"" border=""0"" style=""color:#000;""></td>"
            strBody = strBody + "<td rowspan=""3"" style=""width:1px;background:#e2e2e2;""><img src=""http://www.foundation.example//zenmeto_foundation/emails/grant_thanks/images/blank.gif"" width=""1"" height=""1"" border=""0"" style=""color:#fff;""></td>"
            strBody = strBody + "</tr>"
            strBody = strBody + "<tr><td colspan=""2""><img src=""http://www.foundation.example//zenmeto_foundation/emails/grant_thanks/images/blank.gif"" width=""1"" height=""10"" border=""0"" style=""color:#fff;""></td></tr>"
            strBody = strBody + "<tr><td colspan=""2""><img src=""http://www.foundation.example//zenmeto_foundation/emails/grant_thanks/images/box_stripe.gif"" width=""520"" height=""24"" border=""0"" style=""color:#fff;""></td></tr>"
            strBody = strBody + "<tr>"
            ' This rule cell spans the next four rows, so those rows each supply only a text cell.
            strBody = strBody + "<td rowspan=""4"" style=""width:1px;background:#e2e2e2;""><img src=""http://www.foundation.example//zenmeto_foundation/emails/grant_thanks/images/blank.gif"" width=""1"" height=""1"" border=""0"" style=""color:#fff;""></td>"
            strBody = strBody + "<td rowspan=""4"" style=""background:#f7fff4;""><img src=""http://www.foundation.example//zenmeto_foundation/emails/grant_thanks/images/blank.gif"" width=""13"" height=""1"" border=""0"" style=""color:#fff;""></td>"
            ' Title and surname are HTML-encoded, so characters such as < or & typed by the
            ' applicant show as text rather than being read as markup.
            strBody = strBody + "<td valign=""top"" style=""width:507px;background:#f7fff4;color:#505050;font-size:12px;line-height:16px;font-family:Arial,Helvetica,sans-serif;font-weight:bold;"" align=""left"">Dear " & Server.HtmlEncode(lstTitle.SelectedValue) & " " & Server.HtmlEncode(txtSurname.Text) & "</td>"
            strBody = strBody + "<td rowspan=""4"" style=""width:1px;background:#e2e2e2;""><img src=""http://www.foundation.example//zenmeto_foundation/emails/grant_thanks/images/blank.gif"" width=""1"" height=""1"" border=""0"" style=""color:#fff;""></td>"
            strBody = strBody + "</tr>"
            strBody = strBody + "<tr><td style=""background:#f7fff4;""><img src=""http://www.foundation.example//zenmeto_foundation/emails/grant_thanks/images/blank.gif"" width=""1"" height=""15"" border=""0"" style=""color:#fff;""></td></tr>"
            strBody = strBody + "<tr>"
            strBody = strBody + "<td style=""width:507px;background:#f7fff4;color:#505050;font-size:12px;line-height:16px;font-family:Arial,Helvetica,sans-serif;"">"
            strBody = strBody + "Thank you for your application for a grant. Your application will now be processed and you will hear from us within the next ten weeks.</td></tr>"

            strBody = strBody + "<tr>"
            strBody = strBody + "<td style=""width:507px;background:#f7fff4;color:#505050;font-size:12px;line-height:16px;font-family:Arial,Helvetica,sans-serif;"">"
            strBody = strBody + "<br />"
            ' The quoted reference is the core application id, not the foundation id used for
            ' attachments.
            strBody = strBody + "If you wish to update your application or send us additional documents, please <a href=""mailto:info@foundation.example"">email us</a> quoting your application reference number: " & txtAppNumber.Text & "</td>"

            strBody = strBody + "</tr>"

            strBody = strBody + "<tr><td style=""background:#f7fff4;""><img src=""http://www.foundation.example//zenmeto_foundation/emails/grant_thanks/images/blank.gif"" width=""1"" height=""15"" border=""0"" style=""color:#fff;""></td></tr>"
            strBody = strBody + "<tr>"
            ' A new rowspan group of five rows holds the closing lines, logo note and button row.
            strBody = strBody + "<td rowspan=""5"" style=""width:1px;background:#e2e2e2;""><img src=""http://www.foundation.example//zenmeto_foundation/emails/grant_thanks/images/blank.gif"" width=""1"" height=""1"" border=""0"" style=""color:#fff;""></td>"
            strBody = strBody + "<td rowspan=""5"" style=""background:#f7fff4;""><img src=""http://www.foundation.example//zenmeto_foundation/emails/grant_thanks/images/blank.gif"" width=""13"" height=""1"" border=""0"" style=""color:#fff;""></td>"
            strBody = strBody + "<td valign=""top"" style=""width:507px;background:#f7fff4;color:#505050;font-size:12px;line-height:16px;font-family:Arial,Helvetica,sans-serif;"" align=""left"">With our best wishes</td>"
            strBody = strBody + "<td rowspan=""5"" style=""width:1px;background:#e2e2e2;""><img src=""http://www.foundation.example//zenmeto_foundation/emails/grant_thanks/images/blank.gif"" width=""1"" height=""1"" border=""0"" style=""color:#fff;""></td>"
            strBody = strBody + "</tr>"
            strBody = strBody + "<tr><td style=""background:#f7fff4;""><img src=""http://www.foundation.example//zenmeto_foundation/emails/grant_thanks/images/blank.gif"" width=""1"" height=""15"" border=""0"" style=""color:#fff;""></td></tr>"
            strBody = strBody + "<tr><td style=""background:#f7fff4;""><img src=""http://www.foundation.example//zenmeto_foundation/emails/grant_thanks/images/box_note.gif"" width=""202"" height=""37"" alt=""Zenmeto Healthcare Foundation"" border=""0""></td></tr>"
            ' The homepage button, spacer and phone image share one cell, separated by an 11px
            ' blank image.
            strBody = strBody + "<tr><td style=""background:#f7fff4;""><a href=""http://www.foundation.example/"" target=_blank><img style=""background:#e87b38;color:#fff;"" src=""http://www.foundation.example//zenmeto_foundation/emails/grant_thanks/images/box_btn.gif"" width=""140"" height=""21"" alt=""Zenmeto Healthcare Foundation Homepage"" border=""0""></a><img src=""http://www.foundation.example//zenmeto_foundation/emails/grant_thanks/images/blank.gif"" width=""11"" height=""1"" border=""0"" style=""color:#fff;""><img src=""http://www.foundation.example//zenmeto_foundation/emails/grant_thanks//images/box_phone.gif"" width=""125"" height=""21"" alt=""0800 000 0000""></td></tr>"
            strBody = strBody + "<tr><td style=""background:#f7fff4;""><img src=""http://www.foundation.example//zenmeto_foundation/emails/grant_thanks/images/blank.gif"" width=""1"" height=""13"" border=""0"" style=""color:#fff;""></td></tr>"
            strBody = strBody + "<tr><td colspan=""4""><img src=""http://www.foundation.example//zenmeto_foundation/emails/grant_thanks/images/grey_bottom.gif"" width=""522"" height=""5"" border=""0"" style=""color:#fff;""></td></tr>"
            strBody = strBody + "</table>"

            strBody = strBody + "</td>"
            strBody = strBody + "</table>"

            strBody = strBody + "</td>"
            strBody = strBody + "</tr>"
            strBody = strBody + "</table>"

            strBody = strBody + "<!-- MAIN CONTENT ENDS  -->"


            ' The disclaimer uses <BR> tags for its line breaks because the body is sent as HTML.
            strBody = strBody + "<BR>"
            strBody = strBody + "______________________________________________________________________<BR>"
            strBody = strBody + "<BR>"
            strBody = strBody + "The information in this email is confidential and may be legally<BR>"
            strBody = strBody + "privileged. It is intended solely for the addressee. Access to this<BR>"
            strBody = strBody + "email by anyone else is unauthorised. If you are not the intended<BR>"
            strBody = strBody + "recipient, any disclosure, copying, distribution or any action taken<BR>"
            strBody = strBody + "or omitted to be taken in reliance on it, is prohibited and may be<BR>"
            strBody = strBody + "unlawful.<BR>"
            strBody = strBody + "______________________________________________________________________<BR>"

            strBody = strBody + "</body>"
            strBody = strBody + "</html>"

            ' The concatenated markup is assigned once, after the whole string is complete.
            EMail.Body = strBody

            ' Send is synchronous, so the request waits until the SMTP server accepts the message
            ' or an exception is raised.
            SmtpMail.Send(EMail)
        Catch ex As Exception
            ' Any failure is raised again to btnSubmit_Click, which then does not reach its
            ' redirect.
            Throw ex
        Finally
            ' Runs on success and on failure, releasing the message and the client in both cases.
            EMail.Dispose()
            SmtpMail.Dispose()
        End Try

    End Sub


End Class
