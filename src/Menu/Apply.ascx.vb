''' <summary>The section's help menu, placed as helpMenu on every page.</summary>
Public Class Menu_Apply
    Inherits System.Web.UI.UserControl

End Class
