Option Strict Off
Option Explicit On

'''<summary>
'''Typed DataSet Currency: the Currency table and the columns its callers use.
'''</summary>
Public Class Currency
    Inherits Global.System.Data.DataSet

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Public Class CurrencyDataTable
        Inherits Global.System.Data.TypedTableBase(Of CurrencyRow)

        Public Sub New()
            Me.TableName = "Currency"
            Me.Columns.Add("CurrencyISO3", GetType(String)).AllowDBNull = false
            Me.Columns.Add("Code", GetType(String)).AllowDBNull = false
            Me.Columns.Add("Name", GetType(String)).AllowDBNull = false
            Me.Columns.Add("CurrencyValue", GetType(Decimal)).AllowDBNull = false
        End Sub

        Public Function NewCurrencyRow() As CurrencyRow
            Return CType(Me.NewRow,CurrencyRow)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New CurrencyRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(CurrencyRow)
        End Function
    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Public Class CurrencyRow
        Inherits Global.System.Data.DataRow

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
        End Sub

        Public Property CurrencyISO3() As String
            Get
                Return CType(Me("CurrencyISO3"),String)
            End Get
            Set
                Me("CurrencyISO3") = value
            End Set
        End Property

        Public Property Code() As String
            Get
                Return CType(Me("Code"),String)
            End Get
            Set
                Me("Code") = value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return CType(Me("Name"),String)
            End Get
            Set
                Me("Name") = value
            End Set
        End Property

        Public Property CurrencyValue() As Decimal
            Get
                Return CType(Me("CurrencyValue"),Decimal)
            End Get
            Set
                Me("CurrencyValue") = value
            End Set
        End Property
    End Class
End Class
