Partial Class Apply_StillUnsure
    Inherits System.Web.UI.Page

End Class
