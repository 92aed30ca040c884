Imports System.Web.UI

Partial Class Apply_ApplyToday
    Inherits System.Web.UI.Page

End Class
