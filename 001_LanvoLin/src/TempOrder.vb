''' <summary>
''' One line of a customer's basket kept in the database ([Order].[sp_GetTempOrders]).
''' </summary>
Public Class TempOrder
    Public Property ProductID As String
    Public Property Amount As Integer
    Public Property ProductName As String
    Public Property Price As Decimal
    Public Property Weight As Decimal
    Public Property ShippingPrice As Decimal

    Public Sub New(ByVal ProductID As String, ByVal Amount As Integer)
        Me.ProductID = ProductID
        Me.Amount = Amount
    End Sub
End Class
