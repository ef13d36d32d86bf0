' Holds a catalog category as an ID and name pair; ToString joins them as the name, a space, then
' the ID.
Imports Microsoft.VisualBasic

''' <summary>
''' Класс категорий
''' </summary>
Public Class Category

    Public Property ID As String

    Public Property Name As String

    Public Sub New()

    End Sub

    Public Sub New(ID As String, Name As String)
        Me.ID = ID
        Me.Name = Name
    End Sub

    Public Overrides Function ToString() As String
        Return Name & " " & ID
    End Function
End Class
