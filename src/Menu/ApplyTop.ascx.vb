''' <summary>The section's top menu, placed as topMenu on every page.</summary>
Public Class Menu_ApplyTop
    Inherits System.Web.UI.UserControl

End Class
