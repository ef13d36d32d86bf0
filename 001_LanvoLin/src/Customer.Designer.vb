Option Strict Off
Option Explicit On

'''<summary>
'''Typed DataSet Customer: the Customer table and the columns its callers use.
'''</summary>
Public Class Customer
    Inherits Global.System.Data.DataSet

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Public Class CustomerDataTable
        Inherits Global.System.Data.TypedTableBase(Of CustomerRow)

        Public Sub New()
            Me.TableName = "Customer"
            Me.Columns.Add("ID", GetType(String)).AllowDBNull = false
            Me.Columns.Add("CustomerGroupID", GetType(Integer)).AllowDBNull = false
            Me.Columns.Add("Login", GetType(String)).AllowDBNull = false
            Me.Columns.Add("Password", GetType(String)).AllowDBNull = false
            Me.Columns.Add("FirstName", GetType(String)).AllowDBNull = false
            Me.Columns.Add("LastName", GetType(String)).AllowDBNull = false
            Me.Columns.Add("BaseContact", GetType(String)).AllowDBNull = false
            Me.Columns.Add("WWW", GetType(String)).AllowDBNull = false
            Me.Columns.Add("RegistrationDate", GetType(Date)).AllowDBNull = false
            Me.Columns.Add("Subscribed4News", GetType(Boolean)).AllowDBNull = false
            Me.Columns.Add("Email", GetType(String)).AllowDBNull = false
            Me.Columns.Add("OfferListID", GetType(Integer)).AllowDBNull = false
            Me.Columns.Add("GroupName", GetType(String)).AllowDBNull = false
            Me.Columns.Add("GroupDiscount", GetType(Decimal)).AllowDBNull = false
        End Sub

        Public Function NewCustomerRow() As CustomerRow
            Return CType(Me.NewRow,CustomerRow)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New CustomerRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(CustomerRow)
        End Function
    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Public Class CustomerRow
        Inherits Global.System.Data.DataRow

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
        End Sub

        Public Property ID() As String
            Get
                Return CType(Me("ID"),String)
            End Get
            Set
                Me("ID") = value
            End Set
        End Property

        Public Property CustomerGroupID() As Integer
            Get
                Return CType(Me("CustomerGroupID"),Integer)
            End Get
            Set
                Me("CustomerGroupID") = value
            End Set
        End Property

        Public Property Login() As String
            Get
                Return CType(Me("Login"),String)
            End Get
            Set
                Me("Login") = value
            End Set
        End Property

        Public Property Password() As String
            Get
                Return CType(Me("Password"),String)
            End Get
            Set
                Me("Password") = value
            End Set
        End Property

        Public Property FirstName() As String
            Get
                Return CType(Me("FirstName"),String)
            End Get
            Set
                Me("FirstName") = value
            End Set
        End Property

        Public Property LastName() As String
            Get
                Return CType(Me("LastName"),String)
            End Get
            Set
                Me("LastName") = value
            End Set
        End Property

        Public Property BaseContact() As String
            Get
                Return CType(Me("BaseContact"),String)
            End Get
            Set
                Me("BaseContact") = value
            End Set
        End Property

        Public Property WWW() As String
            Get
                Return CType(Me("WWW"),String)
            End Get
            Set
                Me("WWW") = value
            End Set
        End Property

        Public Property RegistrationDate() As Date
            Get
                Return CType(Me("RegistrationDate"),Date)
            End Get
            Set
                Me("RegistrationDate") = value
            End Set
        End Property

        Public Property Subscribed4News() As Boolean
            Get
                Return CType(Me("Subscribed4News"),Boolean)
            End Get
            Set
                Me("Subscribed4News") = value
            End Set
        End Property

        Public Property Email() As String
            Get
                Return CType(Me("Email"),String)
            End Get
            Set
                Me("Email") = value
            End Set
        End Property

        Public Property OfferListID() As Integer
            Get
                Return CType(Me("OfferListID"),Integer)
            End Get
            Set
                Me("OfferListID") = value
            End Set
        End Property

        Public Property GroupName() As String
            Get
                Return CType(Me("GroupName"),String)
            End Get
            Set
                Me("GroupName") = value
            End Set
        End Property

        Public Property GroupDiscount() As Decimal
            Get
                Return CType(Me("GroupDiscount"),Decimal)
            End Get
            Set
                Me("GroupDiscount") = value
            End Set
        End Property
    End Class
End Class
