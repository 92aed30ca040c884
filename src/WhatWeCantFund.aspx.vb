Imports System.Web.UI

Partial Class Apply_WhatWeCantFund
    Inherits System.Web.UI.Page

End Class
