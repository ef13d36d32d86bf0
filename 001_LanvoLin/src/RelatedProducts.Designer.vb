Option Strict Off
Option Explicit On

'''<summary>
'''Typed DataSet RelatedProducts: the RelatedProduct table and the columns its callers use.
'''</summary>
Public Class RelatedProducts
    Inherits Global.System.Data.DataSet

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Public Class RelatedProductDataTable
        Inherits Global.System.Data.TypedTableBase(Of RelatedProductRow)

        Public Sub New()
            Me.TableName = "RelatedProduct"
            Me.Columns.Add("ID", GetType(String)).AllowDBNull = false
            Me.Columns.Add("Name", GetType(String)).AllowDBNull = false
            Me.Columns.Add("Price", GetType(String)).AllowDBNull = false
            Me.Columns.Add("Currency", GetType(String)).AllowDBNull = false
        End Sub

        Public Function NewRelatedProductRow() As RelatedProductRow
            Return CType(Me.NewRow,RelatedProductRow)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New RelatedProductRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(RelatedProductRow)
        End Function
    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Public Class RelatedProductRow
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

        Public Property Name() As String
            Get
                Return CType(Me("Name"),String)
            End Get
            Set
                Me("Name") = value
            End Set
        End Property

        Public Property Price() As String
            Get
                Return CType(Me("Price"),String)
            End Get
            Set
                Me("Price") = value
            End Set
        End Property

        Public Property Currency() As String
            Get
                Return CType(Me("Currency"),String)
            End Get
            Set
                Me("Currency") = value
            End Set
        End Property
    End Class
End Class
