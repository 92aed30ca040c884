Imports System.Globalization

''' <summary>
''' Turns what an applicant typed into the values the table adapters store: a box left blank
''' becomes Nothing, which the adapters write as a database null.
''' </summary>
Public Class BLL_Shared

    ' The site is British: dates are typed day first and sums in pounds.
    Private Shared ReadOnly British As CultureInfo = CultureInfo.GetCultureInfo("en-GB")

    Public Function GetStringValue(ByVal value As String) As String
        If String.IsNullOrWhiteSpace(value) Then Return Nothing
        Return value
    End Function

    Public Function GetDateValue(ByVal value As String) As Date?
        If String.IsNullOrWhiteSpace(value) Then Return Nothing
        Return Date.Parse(value, British)
    End Function

    Public Function GetDecValue(ByVal value As String) As Decimal?
        If String.IsNullOrWhiteSpace(value) Then Return Nothing
        Return Decimal.Parse(value, NumberStyles.Currency, British)
    End Function

End Class
