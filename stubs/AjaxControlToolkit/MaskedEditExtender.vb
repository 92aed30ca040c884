' Stand-in for AjaxControlToolkit's MaskedEditExtender, which NuGet does not serve here.
' It holds what the application form's markup sets and renders a short script that applies Mask
' to the target box as the applicant types: each 9 takes one digit and nothing else, the mask's
' other characters (the date's slashes) are put in by themselves, and the box holds no more than
' the mask. MaskType is held only. The posted text is what the box shows, day first for a date.
Public Class MaskedEditExtender
    Inherits System.Web.UI.Control

    Public Property TargetControlID As String
    Public Property Mask As String
    Public Property MaskType As String

    Protected Overrides Sub Render(ByVal writer As System.Web.UI.HtmlTextWriter)
        Dim box As String = NamingContainer.FindControl(TargetControlID).ClientID
        writer.Write("<script type=""text/javascript"">(function (box, mask) {" &
            " box.addEventListener('input', function () {" &
            " var digits = box.value.replace(/[^0-9]/g, ''), shown = '', i = 0;" &
            " for (var m = 0; m < mask.length && i < digits.length; m++)" &
            " shown += mask.charAt(m) == '9' ? digits.charAt(i++) : mask.charAt(m);" &
            " box.value = shown; }); })(document.getElementById('" &
            System.Web.HttpUtility.JavaScriptStringEncode(box) & "'), '" &
            System.Web.HttpUtility.JavaScriptStringEncode(Mask) & "');</script>")
    End Sub
End Class
