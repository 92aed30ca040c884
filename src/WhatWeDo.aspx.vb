Partial Class Apply_WhatWeDo
    Inherits System.Web.UI.Page

End Class
