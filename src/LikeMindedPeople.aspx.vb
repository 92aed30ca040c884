Partial Class Apply_LikeMindedPeople
    Inherits System.Web.UI.Page

End Class
