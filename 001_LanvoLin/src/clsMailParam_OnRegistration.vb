''' <summary>
''' Holds the values for a registration e-mail: the user's first and last name, login, password,
''' registration date, the Subsrcibe value and the shop URL. Each is a plain String with no
''' validation or formatting, each property reads and writes its own backing field, and a new
''' instance starts with all of them Nothing.
''' </summary>
Public Class clsMailParam_OnRegistration
    Public Sub New()
    End Sub
    Private _FirstName As String
    Private _LastName As String
    ''' <summary>
    ''' RegDate is a String, so its date format is whatever text the setter was given.
    ''' </summary>
    Private _RegDate As String
    Private _Password As String
    Private _Login As String
    Private _Subsrcibe As String
    Private _ShopURL As String

    Public Property ShopURL() As String
        Get
            Return _ShopURL
        End Get
        Set(value As String)
            _ShopURL = value
        End Set
    End Property

    Public Property FirstName() As String
        Get
            Return _FirstName
        End Get
        Set(value As String)
            _FirstName = value
        End Set
    End Property

    Public Property LastName() As String
        Get
            Return _LastName
        End Get
        Set(value As String)
            _LastName = value
        End Set
    End Property

    Public Property RegDate() As String
        Get
            Return _RegDate
        End Get
        Set(value As String)
            _RegDate = value
        End Set
    End Property

    Public Property Password() As String
        Get
            Return _Password
        End Get
        Set(value As String)
            _Password = value
        End Set
    End Property

    Public Property Login() As String
        Get
            Return _Login
        End Get
        Set(value As String)
            _Login = value
        End Set
    End Property

    Public Property Subsrcibe() As String
        Get
            Return _Subsrcibe
        End Get
        Set(value As String)
            _Subsrcibe = value
        End Set
    End Property
End Class
