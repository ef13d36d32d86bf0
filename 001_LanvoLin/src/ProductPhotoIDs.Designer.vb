Option Strict Off
Option Explicit On

'''<summary>
'''Typed DataSet ProductPhotoIDs: the ProductPhotoIDs table and the columns its callers use.
'''</summary>
Public Class ProductPhotoIDs
    Inherits Global.System.Data.DataSet

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable()>  _
    Public Class ProductPhotoIDsDataTable
        Inherits Global.System.Data.TypedTableBase(Of ProductPhotoIDsRow)

        Public Sub New()
            Me.TableName = "ProductPhotoIDs"
            Me.Columns.Add("ID", GetType(Integer)).AllowDBNull = false
            Me.Columns.Add("Description", GetType(String)).AllowDBNull = false
            Me.Columns.Add("Height", GetType(Integer)).AllowDBNull = false
            Me.Columns.Add("Width", GetType(Integer)).AllowDBNull = false
        End Sub

        ' Stored in ViewState: the columns come back from the serialized schema.
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub

        Public Function NewProductPhotoIDsRow() As ProductPhotoIDsRow
            Return CType(Me.NewRow,ProductPhotoIDsRow)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New ProductPhotoIDsRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(ProductPhotoIDsRow)
        End Function
    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Public Class ProductPhotoIDsRow
        Inherits Global.System.Data.DataRow

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
        End Sub

        Public Property ID() As Integer
            Get
                Return CType(Me("ID"),Integer)
            End Get
            Set
                Me("ID") = value
            End Set
        End Property

        Public Property Description() As String
            Get
                Return CType(Me("Description"),String)
            End Get
            Set
                Me("Description") = value
            End Set
        End Property

        Public Property Height() As Integer
            Get
                Return CType(Me("Height"),Integer)
            End Get
            Set
                Me("Height") = value
            End Set
        End Property

        Public Property Width() As Integer
            Get
                Return CType(Me("Width"),Integer)
            End Get
            Set
                Me("Width") = value
            End Set
        End Property
    End Class
End Class
