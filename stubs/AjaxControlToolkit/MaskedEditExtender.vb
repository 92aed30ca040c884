' Stand-in for AjaxControlToolkit's MaskedEditExtender, which NuGet does not serve here.
' It holds only what the application form's markup sets and renders nothing: the applicant
' types the date of birth into txtDOB unmasked, day first, as the mask would show it.
Public Class MaskedEditExtender
    Inherits System.Web.UI.Control

    Public Property TargetControlID As String
    Public Property Mask As String
    Public Property MaskType As String
End Class
