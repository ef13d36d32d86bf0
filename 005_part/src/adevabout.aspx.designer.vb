Option Strict On
Option Explicit On


Partial Public Class Admin_adevabout

    '''<summary>
    '''Объект Profile страницы.  
    '''</summary>
    Protected ReadOnly Property Profile() As Global.System.Web.Profile.DefaultProfile
        Get
            Return CType(CType(Me.Context, System.Web.HttpContext).Profile, System.Web.Profile.DefaultProfile)
        End Get
    End Property

    '''<summary>
    '''Объект ApplicationInstance страницы.  
    '''</summary>
    Protected ReadOnly Property ApplicationInstance() As Global.ASP.global_asax
        Get
            Return CType(Me.Context.ApplicationInstance, Global.ASP.global_asax)
        End Get
    End Property
End Class
