''' <summary>
''' Checks BLL_Shared directly, without the site or database: blank or whitespace-only input becomes
''' Nothing, text passes through unchanged, dates read day first so 03/04/1980 is 3 April, and sums
''' accept a thousands separator.
''' </summary>
Public Class BLL_SharedTests

    Private ReadOnly objShared As New BLL_Shared

    <Fact>
    Public Sub GetStringValue_BlankIsNull_TextIsKept()
        Assert.Null(objShared.GetStringValue(""))
        Assert.Null(objShared.GetStringValue("   "))
        Assert.Equal("Flat 2", objShared.GetStringValue("Flat 2"))
    End Sub

    <Fact>
    Public Sub GetDateValue_BlankIsNull_DateIsDayFirst()
        Assert.Null(objShared.GetDateValue(""))
        Assert.Equal(New Date(1980, 4, 3), objShared.GetDateValue("03/04/1980").Value)
        Assert.Equal(New Date(1980, 12, 25), objShared.GetDateValue("25/12/1980").Value)
    End Sub

    <Fact>
    Public Sub GetDecValue_BlankIsNull_SumIsDecimal()
        Assert.Null(objShared.GetDecValue(""))
        Assert.Equal(1250.5D, objShared.GetDecValue("1,250.50").Value)
    End Sub

End Class
