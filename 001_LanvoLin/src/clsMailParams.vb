Imports Microsoft.VisualBasic
Imports System
Imports System.Data.SqlClient

#Region "Mail Params"

''' <summary>
''' Carries the values for the password-repair template. BuildMail HTML-encodes Login, while
''' RecoveryCode and Link go in as given. Each property only stores and returns its backing field
''' with no checks, so an unset value stays Nothing and its placeholder is removed from the body.
''' </summary>
Public Class clsMailParam_OnPwdRepair

    Public Property RecoveryCode() As String
        Get
            Return Me._RecoveryCode
        End Get
        Set(value As String)
            Me._RecoveryCode = value
        End Set
    End Property

    Public Property Login() As String
        Get
            Return Me._Login
        End Get
        Set(value As String)
            Me._Login = value
        End Set
    End Property

    Public Property Link() As String
        Get
            Return Me._Link
        End Get
        Set(value As String)
            Me._Link = value
        End Set
    End Property

    Private _Login As String
    Private _RecoveryCode As String
    Private _Link As String
End Class


''' <summary>
''' Input for the new-order mail. Each property fills the placeholder of the same name, except
''' OrderID, which fills #ORDER_ID#. Only Comments and Email are HTML-encoded on the way in; the
''' other values reach the body exactly as set, which lets OrderTable carry a prepared table.
''' </summary>
Public Class clsMailParam_OnNewOrder

    Public Property CustomerContacts() As String
        Get
            Return Me._CustomerContacts
        End Get
        Set(value As String)
            Me._CustomerContacts = value
        End Set
    End Property
    Public Property ShippingMethod() As String
        Get
            Return Me._ShippingMethod
        End Get
        Set(value As String)
            Me._ShippingMethod = value
        End Set
    End Property
    Public Property PaymentType() As String
        Get
            Return Me._PaymentType
        End Get
        Set(value As String)
            Me._PaymentType = value
        End Set
    End Property

    Public Property OrderTable() As String
        Get
            Return Me._OrderTable
        End Get
        Set(value As String)
            Me._OrderTable = value
        End Set
    End Property

    Public Property CurrentCurrencyCode() As String
        Get
            Return Me._CurrentCurrencyCode
        End Get
        Set(value As String)
            Me._CurrentCurrencyCode = value
        End Set
    End Property

    Public Property TotalPrice() As String
        Get
            Return Me._TotalPrice
        End Get
        Set(value As String)
            Me._TotalPrice = value
        End Set
    End Property

    Public Property Comments() As String
        Get
            Return Me._Comments
        End Get
        Set(value As String)
            Me._Comments = value
        End Set
    End Property

    Public Property Email() As String
        Get
            Return Me._Email
        End Get
        Set(value As String)
            Me._Email = value
        End Set
    End Property


    Public Property OrderID() As String
        Get
            Return Me._OrderID
        End Get
        Set(value As String)
            Me._OrderID = value
        End Set
    End Property

    Private _OrderID As String
    ''' <summary>
    ''' Backing fields for the order properties, declared in one statement; each starts as Nothing
    ''' until its setter runs.
    ''' </summary>
    Private _Email As String, _Comments As String, _TotalPrice As String, _CurrentCurrencyCode As String, _OrderTable As String, _PaymentType As String, _ShippingMethod As String, _CustomerContacts As String
End Class

''' <summary>
''' Order-status mail values. OrderID fills #ORDERID# and OrderStatus fills #ORDERSTATUS#, both
''' inserted without encoding.
''' </summary>
Public Class clsMailParam_OnChangeOrderStatus

    Public Property OrderID() As String
        Get
            Return Me._OrderID
        End Get
        Set(value As String)
            Me._OrderID = value
        End Set
    End Property
    Public Property OrderStatus() As String
        Get
            Return Me._OrderStatus
        End Get
        Set(value As String)
            Me._OrderStatus = value
        End Set
    End Property

    Private _OrderID As String
    Private _OrderStatus As String

End Class

''' <summary>
''' Sole input of the BuildMail overload that takes caller-supplied text. Name is HTML-encoded into
''' each #NAME# of that text.
''' </summary>
Public Class clsMailParam_OnSendMessage
    Public Property Name() As String
        Get
            Return Me._Name
        End Get
        Set(value As String)
            Me._Name = value
        End Set
    End Property
    Private _Name As String
End Class

''' <summary>
''' Link for the unsubscribe template (FormatType 7). It matches the activate class member for
''' member, but as a distinct type it makes overload resolution choose the other template.
''' </summary>
Public Class clsMailParam_OnSubscribeDeactivate
    Public Property Link() As String
        Get
            Return Me._Link
        End Get
        Set(value As String)
            Me._Link = value
        End Set
    End Property
    Private _Link As String

End Class

''' <summary>
''' Link for the subscription-activation template (FormatType 6), inserted into #LINK# unencoded.
''' </summary>
Public Class clsMailParam_OnSubscribeActivate
    Public Property Link() As String
        Get
            Return Me._Link
        End Get
        Set(value As String)
            Me._Link = value
        End Set
    End Property
    Private _Link As String
End Class

''' <summary>
''' ShopUrl fills #SHOPURL# in the feedback template and is inserted as given.
''' </summary>
Public Class clsMailParam_OnFeedback
    Public Property ShopUrl() As String
        Get
            Return Me._ShopUrl
        End Get
        Set(value As String)
            Me._ShopUrl = value
        End Set
    End Property
    Private _ShopUrl As String
End Class


''' <summary>
''' Product-discussion values. Author and Text are HTML-encoded, while DateString and DeleteLink are
''' inserted as given, so the date must already be formatted text.
''' </summary>
Public Class clsMailParam_OnProductDiscuss
    Public Property Author() As String
        Get
            Return Me._Author
        End Get
        Set(value As String)
            Me._Author = value
        End Set
    End Property

    Public Property DateString() As String
        Get
            Return Me._DateString
        End Get
        Set(value As String)
            Me._DateString = value
        End Set
    End Property

    Public Property Text() As String
        Get
            Return Me._Text
        End Get
        Set(value As String)
            Me._Text = value
        End Set
    End Property

    Public Property DeleteLink() As String
        Get
            Return Me._DeleteLink
        End Get
        Set(value As String)
            Me._DeleteLink = value
        End Set
    End Property

    Private _Author As String
    Private _DateString As String
    Private _Text As String
    Private _DeleteLink As String

End Class


''' <summary>
''' Values for a question about a product. It has the same author, date and text as the discussion
''' class, with the asker's address in place of a delete link.
''' </summary>
Public Class clsMailParam_OnQuestionAboutProduct
    Public Property Author() As String
        Get
            Return Me._Author
        End Get
        Set(value As String)
            Me._Author = value
        End Set
    End Property

    Public Property DateString() As String
        Get
            Return Me._DateString
        End Get
        Set(value As String)
            Me._DateString = value
        End Set
    End Property

    Public Property Text() As String
        Get
            Return Me._Text
        End Get
        Set(value As String)
            Me._Text = value
        End Set
    End Property

    ''' <summary>
    ''' UserMain reads and writes the _Mail field; BuildMail passes it HTML-encoded into #USERMAIL#.
    ''' </summary>
    Public Property UserMain() As String
        Get
            Return Me._Mail
        End Get
        Set(value As String)
            Me._Mail = value
        End Set
    End Property

    Private _Author As String
    Private _DateString As String
    Private _Text As String
    Private _Mail As String
End Class

#End Region
