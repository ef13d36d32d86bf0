' Admin page with a grid whose SelectID row command redirects to the customer view page, passing
' the row's command argument as CustomerID. Any exception from that step is shown on the Message
' label, and each load clears the previous message and sets the title from the session shop name.
Imports System.Web.UI
Imports System.Web.UI.WebControls

Partial Class Admin_Subscription
    Inherits Page

    Private Sub msgErr(ByVal Clean As Boolean)
        If Clean Then
            Message.Visible = False
            Message.Text = ""
        Else
            Message.Visible = False
        End If
    End Sub
    Private Sub msgErr(ByVal messageText As String)
        Message.Visible = True
        Message.Text = "<br/>" & messageText
    End Sub

    Protected Overrides Sub InitializeCulture()
        Call LanvoLin.Culture.InitializeCulture()
    End Sub

    'opens the selected customer
    Protected Sub GridView1_RowCommand(ByVal sender As Object, ByVal e As GridViewCommandEventArgs) Handles GridView1.RowCommand
        Try
            If e.CommandName = "SelectID" Then
                Page.Response.Redirect("ViewCustomer.aspx?CustomerID=" & CStr(e.CommandArgument))
            End If
        Catch ex As Exception
            msgErr(ex.Message & " at load")
        End Try
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Clears any earlier message before the row-command handler, which runs later in the
        ' request, can set a new one.
        msgErr(True)
        Page.Title = Session("ShopName") & " - " & Resources.Resource.Admin_Subscription_Header
    End Sub
End Class
