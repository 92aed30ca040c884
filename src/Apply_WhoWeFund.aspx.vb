Partial Class Apply_WhoWeFund
    Inherits System.Web.UI.Page

#Region "basic"

    ''' <summary>
    ''' Gives page code the current request's profile already cast to DefaultProfile, so callers
    ''' need no cast of their own.
    ''' </summary>
    Protected ReadOnly Property Profile() As System.Web.Profile.DefaultProfile
        Get
            ' Throws InvalidCastException when the configured profile type is not DefaultProfile.
            Return CType(Context.Profile, System.Web.Profile.DefaultProfile)
        End Get
    End Property
    ''' <summary>
    ''' Reads the HttpApplication serving this request from Context on every access.
    ''' </summary>
    Protected ReadOnly Property ApplicationInstance() As System.Web.HttpApplication
        Get
            Return Context.ApplicationInstance
        End Get
    End Property

#End Region

End Class
