''' <summary>
''' Posts the individual form through the running site and checks what is stored and sent. In the
''' full submission, blanks become nulls, the typed date and sums are parsed, and the files are
''' filed by section. A malformed address still leaves the application stored, but no mail is sent
''' and there is no redirect.
''' </summary>
Public Class IndividualApplicationTests

    Private Shared Function Fields(email As String) As Dictionary(Of String, String)
        Return New Dictionary(Of String, String) From {
            {"lstTitle", "Mrs"}, {"txtForename", "Ann"}, {"txtSurname", "Smith"}, {"txtJobTitle", "Nurse"},
            {"txtOrganisation", "Hope Trust"}, {"txtCharityRegNo", "1234567"}, {"txtAddress1", "1 High Street"},
            {"txtAddress2", ""}, {"txtAddress3", "Leeds"}, {"txtPostcode1", "LS1"}, {"txtPostcode2", "4AB"},
            {"txtTelephone", "0113 496 0000"}, {"txtEmail", email}, {"txtRelationship", "Carer"},
            {"txtHeardAboutUs", ""}, {"txtBeneficiary", "Bob Smith"}, {"txtDOB", "03/04/1980"},
            {"txtBeneficiaryAbout", "Bob has MS."}, {"txtHouseholdIncome", "Pension only"},
            {"txtWhyLAUnable", "Not on their list"}, {"txtCostBreakdown", "Chair 1500"}, {"txtAppliedOther", "No"},
            {"txtBeneficiaryContribution", "50.25"}, {"txtAmount", "1500"}, {"txtAdditional", "Soon please"},
            {"chkSigned", "on"}}
    End Function

    <Fact>
    Public Sub Submit_StoresApplicationAndFiles_SendsEmail_RedirectsToApplyToday()
        Dim email = UniqueAddress("individual")
        ' Bytes including 0, 255 and a CR LF pair, which must come back unchanged from the content
        ' column.
        Dim quote As Byte() = {37, 80, 68, 70, 0, 255, 13, 10}
        Dim costs = Text.Encoding.ASCII.GetBytes("chair: 1500")
        ' The quote's full path is expected to be reduced to its bare file name.
        Dim row = SubmitApplication("Apply_IndividualApplication.aspx", Fields(email),
            Tuple.Create("FUFinancial1", "C:\docs\quote.pdf", quote), Tuple.Create("FUCost2", "costs.txt", costs))
        Assert.Equal(1, row("application_type_id"))
        ' The charity number is appended in brackets after the organisation.
        Assert.Equal("Hope Trust (1234567)", row("organisation"))
        ' The blank second address line is stored as null, not as an empty string.
        Assert.Equal(DBNull.Value, row("address2"))
        Assert.Equal(DBNull.Value, row("heard_about_us"))
        Assert.Equal("Carer", row("relationship"))
        ' The typed 03/04/1980 is read day first, so it is stored as 3 April.
        Assert.Equal(New Date(1980, 4, 3), row("date_of_birth"))
        Assert.Equal(50.25D, CDec(row("contribution")))
        Assert.Equal(1500D, CDec(row("amount")))
        Assert.Equal(True, row("signed"))
        Assert.Equal("About the Beneficiary and his/her health: " & vbCrLf & "Bob has MS." & vbCrLf & vbCrLf &
                     "Household income and savings: " & vbCrLf & "Pension only", row("about"))
        Assert.Equal("Why are they unable to help you? " & vbCrLf & "Not on their list" & vbCrLf & vbCrLf &
                     "Cost Breakdown: " & vbCrLf & "Chair 1500" & vbCrLf & vbCrLf &
                     "Have you Applied to other charitable trusts? " & vbCrLf & "No" & vbCrLf & vbCrLf &
                     "Anything you think that the Trustees should know before making their decision? " & vbCrLf & "Soon please", row("details"))

        ' The stored ID is the reference number that the thank-you mail must quote.
        Dim applicationId = CInt(row("application_id"))
        AssertAttachments(applicationId, Tuple.Create("Statutory Funding", "quote.pdf", quote), Tuple.Create("Cost Breakdown", "costs.txt", costs))
        AssertThankYouMail(email, "Dear Mrs Smith", applicationId)
    End Sub

    <Fact>
    Public Sub MalformedEmail_StopsEmailAndRedirect_KeepsApplication()
        Dim email = "not-an-address-" & Guid.NewGuid().ToString("N")
        ' Posts through SubmitForm, not SubmitApplication, because no redirect is expected.
        Dim response = SubmitForm("Apply_IndividualApplication.aspx", Fields(email), {})

        ' Sending to a malformed address makes the request fail with 500, so the redirect is never
        ' sent.
        Assert.Equal(Net.HttpStatusCode.InternalServerError, response.StatusCode)
        Assert.Null(response.Headers.Location)
        ' The row still exists, so the application is written before sending the mail is
        ' attempted.
        Assert.Single(Query("SELECT application_id FROM application WHERE email = @p0", email))
        Assert.Empty(MailsTo(email))
    End Sub

End Class
