Imports System.Data.SqlClient
Imports System.Configuration

''' <summary>
''' The delete link of the mail that tells the shop of a new product discussion message
''' (DeleteMessage.aspx?MessID=IDCode): deletes that one message and says whether one was deleted.
''' </summary>
Partial Public Class DeleteMessage
    Inherits System.Web.UI.Page

    Protected lblResult As Label

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim deleted As Integer = 0

        If Request("MessID") <> "" Then
            Dim con As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
            Dim com As New SqlCommand("DELETE FROM [Catalog].[ProductDiscussion] WHERE [IDCode] = @IDCode", con)
            com.Parameters.AddWithValue("@IDCode", Request("MessID"))
            con.Open()
            deleted = com.ExecuteNonQuery
            con.Close()
        End If

        If deleted > 0 Then
            lblResult.Text = "The message was deleted."
        Else
            lblResult.Text = "No message was deleted: none has this code."
        End If
    End Sub

End Class
