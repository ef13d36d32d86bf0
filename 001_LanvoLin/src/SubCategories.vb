' Renders the held Category list as a row of HTML links to Catalog.aspx, with each ID passed as
' CategoryID and each Name as link text; the constructor and property i share one backing list.
Imports System.Xml.Serialization

Public Class SubCategories

    Private _SubCategories As New List(Of Category)
    Public Property i() As List(Of Category)
        Get
            Return _SubCategories
        End Get
        Set(ByVal value As List(Of Category))
            _SubCategories = value
        End Set
    End Property


    Public Overrides Function ToString() As String
        Dim SubCategoriesString As String = ""

        Dim i As Integer = 1
        For Each tmpCategory As Category In _SubCategories
            SubCategoriesString += "<a href='Catalog.aspx?CategoryID=" & tmpCategory.ID & "' class = 'Link'>" & tmpCategory.Name & "</a>"
            ' With three categories, links 1 and 2 are followed by " / " and link 3 by a space; an
            ' empty list gives an empty string.
            If i >= 1 And i < _SubCategories.Count Then
                SubCategoriesString += " / "
            Else
                SubCategoriesString += " "
            End If
            i += 1
        Next
        Return SubCategoriesString
    End Function


    Public Sub New()
    End Sub
    Public Sub New(ByVal SubCategories As List(Of Category))
        Me._SubCategories = SubCategories
    End Sub

End Class
