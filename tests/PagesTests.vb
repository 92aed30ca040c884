''' <summary>
''' Fetches each page of the section and checks its h1 heading and every menu link. The links come
''' from the two menu controls shown on every page. ApplyToday.aspx must also link to both
''' application forms.
''' </summary>
Public Class PagesTests

    Private Shared ReadOnly MenuLinks As String() = {"WhatWeDo.aspx", "Apply_WhoWeFund.aspx", "WhatWeCantFund.aspx", "ApplyToday.aspx",
                                                     "StillUnsure.aspx", "LikeMindedPeople.aspx"}

    <Fact>
    Public Sub EachPage_HasItsHeadingAndBothMenus()
        Dim pages As New Dictionary(Of String, String) From {
            {"WhatWeDo.aspx", "What we do"}, {"Apply_WhoWeFund.aspx", "Who we fund"},
            {"WhatWeCantFund.aspx", "What we can't fund"}, {"StillUnsure.aspx", "Still unsure?"},
            {"LikeMindedPeople.aspx", "Like-minded people"}, {"ApplyToday.aspx", "Apply today"}}
        Dim client = NewClient()
        For Each page In pages
            Dim html = GetPage(client, page.Key)
            Assert.Contains("<h1>" & page.Value & "</h1>", html)
            For Each link In MenuLinks
                Assert.Contains("href=""" & link & """", html)
            Next
        Next
        ' Fetched again to check the two form links, which only this page carries.
        Dim applyToday = GetPage(client, "ApplyToday.aspx")
        Assert.Contains("href=""Apply_IndividualApplication.aspx""", applyToday)
        Assert.Contains("href=""Apply_GroupApplication.aspx""", applyToday)
    End Sub

End Class
