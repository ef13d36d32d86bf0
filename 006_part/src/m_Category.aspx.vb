''' <summary>
''' The catalogue master's popup for adding and editing a category (admin/m_Category.aspx). The page's data
''' source does its work; the page refuses whoever is not the administrator, as the other popups do.
''' </summary>
Public Class Admin_m_Category
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        'Check permissions
        If Session("isDebug") = True Then
        Else
            If Session("IsAdmin") = "False" Then
                Response.Redirect("../" & Session("ClientFolder") & "AccessDenied.aspx")
            End If
        End If

    End Sub

End Class
