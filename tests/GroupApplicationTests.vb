''' <summary>
''' Posts the group form through the running site, then checks the stored row, its attachments and
''' the thank-you mail. Each test uses a fresh address, since SubmitApplication expects exactly one
''' row for it.
''' </summary>
Public Class GroupApplicationTests

    ''' <summary>
    ''' The posted field values, keyed by control name. The charity number is left blank, and each
    ''' test adds or changes entries in its own copy.
    ''' </summary>
    Private Shared Function Fields(email As String) As Dictionary(Of String, String)
        Return New Dictionary(Of String, String) From {
            {"lstTitle", "Dr"}, {"txtForename", "Priya"}, {"txtSurname", "Patel"}, {"txtJobTitle", "Chair"},
            {"txtOrganisation", "Leeds Carers"}, {"txtCharityRegNo", ""}, {"txtAddress1", "2 Mill Lane"},
            {"txtAddress2", "Unit 4"}, {"txtAddress3", "Leeds"}, {"txtPostcode1", "LS2"}, {"txtPostcode2", "7CD"},
            {"txtTelephone", "0113 496 0001"}, {"txtEmail", email}, {"txtHeardAboutUs", "A friend"},
            {"txtAgeRange", "18-90"}, {"txtAboutCharity", "We support carers."}, {"txtIncome", "12,000"},
            {"txtWhyLAUnable", "No budget"}, {"txtCostBreakdown", "Minibus 3000"}, {"txtAppliedOther", "Yes, two"},
            {"txtGroupContribution", "200"}, {"txtAmount", "2800"}, {"txtAdditional", "None"}, {"chkSigned", "on"}}
    End Function

    <Fact>
    Public Sub Submit_StoresGroupApplicationAndFiles_SendsEmail_RedirectsToApplyToday()
        Dim email = UniqueAddress("group")
        ' Non-text bytes, including a zero, which AssertAttachments compares byte for byte with
        ' the stored content.
        Dim accounts As Byte() = {1, 2, 3, 4, 0, 5}
        Dim letter = Text.Encoding.ASCII.GetBytes("letter")
        ' The letter is posted with a full Windows path, but only its file name is expected to be
        ' stored.
        Dim row = SubmitApplication("Apply_GroupApplication.aspx", Fields(email),
            Tuple.Create("FUIncome2", "accounts 2025.pdf", accounts), Tuple.Create("FUTrustee1", "D:\post\letter.txt", letter))
        Assert.Equal(2, row("application_type_id"))
        ' A blank charity number still leaves empty brackets after the organisation.
        Assert.Equal("Leeds Carers ()", row("organisation"))
        Assert.Equal("Unit 4", row("address2"))
        ' Income is kept as the typed text, comma included, not parsed as a sum.
        Assert.Equal("12,000", row("income"))
        Assert.Equal("A friend", row("heard_about_us"))
        Assert.Equal(200D, CDec(row("contribution")))
        ' The stored text is each question's label, a CRLF, then the answer.
        Assert.Equal("About the group/charity and your members: " & vbCrLf & "We support carers.", row("about"))
        ' Answers are joined by a blank line, in the form's order.
        Assert.Equal("You must try to access funding from statutory services and/ or your local authority – why are they unable to help? " & vbCrLf & "No budget" & vbCrLf & vbCrLf &
                     "Total amount of money needed: " & vbCrLf & "Minibus 3000" & vbCrLf & vbCrLf &
                     "Are you applying to other charitable trusts? " & vbCrLf & "Yes, two" & vbCrLf & vbCrLf &
                     "Your group/charity contribution: " & vbCrLf & "200" & vbCrLf & vbCrLf &
                     "Anything you think that the Trustees should know before making their decision? " & vbCrLf & "None", row("details"))

        Dim applicationId = CInt(row("application_id"))
        ' The letter is expected before the accounts even though the accounts were posted first,
        ' so the test fixes the order in which the page stores files, not the order they were
        ' posted.
        AssertAttachments(applicationId, Tuple.Create("Additional Information", "letter.txt", letter), Tuple.Create("Annual Accounts", "accounts 2025.pdf", accounts))
        AssertThankYouMail(email, "Dear Dr Patel", applicationId)
    End Sub

    <Fact>
    Public Sub BlankContribution_IsStoredAsNull_RedirectsToApplyToday()
        Dim email = UniqueAddress("group-blank")
        Dim withoutContribution = Fields(email)
        ' Contribution is the only change from the full form.
        withoutContribution("txtGroupContribution") = ""
        Dim row = SubmitApplication("Apply_GroupApplication.aspx", withoutContribution)
        ' The blank box becomes Nothing in BLL_Shared, and ExecuteScalar stores that as null.
        Assert.Equal(DBNull.Value, row("contribution"))
    End Sub

End Class
