Imports Resources
Imports System.Data
Imports System.Data.SqlClient
Imports System.Configuration
Imports System.Data.SqlTypes
Imports System.Web
Imports System.Web.UI

Partial Class admin
    Inherits System.Web.UI.Page

    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    ''' <summary>
    ''' With True the error label is hidden and its text cleared. With False it is only hidden and
    ''' keeps its old text.
    ''' </summary>
    Private Sub msgErr(ByVal Clean As Boolean)
        If Clean = True Then
            lblError.Visible = False
            lblError.Text = ""
        Else
            lblError.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Shows the message on a new line below the preceding content.
    ''' </summary>
    Private Sub msgErr(ByVal messageText As String)
        lblError.Visible = True
        lblError.Text = "<br/>" & messageText
    End Sub

    ''' <summary>
    ''' Reports whether an error message is currently shown.
    ''' </summary>
    Private Function msgErr() As Boolean
        Return lblError.Visible
    End Function

    Protected Sub btnLogIn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLogIn.Click

        ' The password is first checked with Secure.isGebugAccount for "superadmin". A match
        ' grants admin rights and the debug flag without querying the database.
        If Secure.isGebugAccount("superadmin", txtPassword.Text, False) Then
            'Super admin
            Session("isDebug") = True

            Session("IsAdmin") = "True"
            Secure.AddUserLog("sa", True, True)

            ' An empty or missing ClientFolder redirects to the app-root path. Otherwise the path
            ' is resolved relative to the current folder's parent.
            If Session("ClientFolder") = "" Then
                Response.Redirect("~/admin/default.aspx")
            Else
                Response.Redirect("../admin/default.aspx")
            End If
        Else
            Dim sqlConnection1 As SqlConnection = Nothing
            Dim command As SqlCommand
            Dim reader As SqlDataReader = Nothing
            Dim CookiePart As HttpCookie


            Try

                sqlConnection1 = New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
                command = New SqlCommand

                With command
                    .Connection = sqlConnection1
                    .CommandText = "[Customers].[sp_GetCustomerByLoginAndPassword]"
                    .CommandType = CommandType.StoredProcedure
                    ' The login is always "admin". The password is sent as its hash, never as
                    ' plain text.
                    .Parameters.AddWithValue("@Login", "admin")
                    .Parameters.AddWithValue("@Password", Secure.GetPasswordHash(txtPassword.Text))

                    sqlConnection1.Open()
                    reader = .ExecuteReader()
                    ' Any returned row marks the session as admin. With no rows, IsAdmin is left
                    ' as it was.
                    While reader.Read()
                        Session("IsAdmin") = "True"
                    End While
                    reader.Close()
                    sqlConnection1.Close()
                End With


                If Session("IsAdmin") = "True" Then

                    'Create cookie
                    Try
                        CookiePart = New System.Web.HttpCookie(clsSettings.GetCookieCollectionName())
                        CookiePart.Values.Add("cUserName", "admin")
                        ' The cookie holds an encrypted forms ticket that is valid for 7 days and
                        ' carries the password hash as user data. The cookie's expiry matches the
                        ' ticket's.
                        CookiePart.Values.Add("cUserPWD", FormsAuthentication.Encrypt(New FormsAuthenticationTicket(1, "admin", DateTime.Now, DateTime.Now.AddDays(7), True, Secure.GetPasswordHash(txtPassword.Text))))
                        CookiePart.Values.Add("cUserAdmin", "1")
                        CookiePart.Expires = DateTime.Now.AddDays(7)
                        Response.Cookies.Add(CookiePart)
                    Catch ex As Exception
                        ' A cookie failure is reported on the error label, but the redirect below
                        ' still runs.
                        msgErr(ex.Message & " at CookiePart (write)")
                    End Try

                    If Session("ClientFolder") = "" Then
                        Response.Redirect("~/admin/default.aspx")
                    Else
                        Response.Redirect("../admin/default.aspx")
                    End If

                Else
                    ' Shown instead of a redirect when the password hash matches no admin account.
                    lblWrongPassword.Text = "<br />" & Resource.Client_Admin_WrongPass
                    lblWrongPassword.Visible = True
                End If

            Catch ex As Exception
                msgErr(ex.Message & " atInClick")
            Finally
                ' Runs on both success and exception, so the reader and connection are released
                ' even when the query throws. Closing an already closed reader or connection has
                ' no effect.
                If reader IsNot Nothing Then reader.Close()
                If sqlConnection1 IsNot Nothing Then sqlConnection1.Close()
            End Try

        End If
    End Sub

End Class
