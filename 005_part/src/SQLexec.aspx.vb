Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Configuration
Imports System.Data
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports System.Xml.Serialization
Imports System.Web


Partial Class Admin_SQLexec
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' Runs SQL typed into TextBox1 against the TallalinConnectionString database and shows either
    ''' the result rows or the error text. Page_Load redirects to default.aspx when the isDebug
    ''' session flag equals False. Button2_Click checks a login and, on success, switches the
    ''' multiview to its second view. Button1_Click executes the text as a grid-bound select when
    ''' CheckBox1 is checked, otherwise as a non-query.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    Protected Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        ' The grid shows only in select mode, and the error label is hidden on each click so an
        ' old message does not linger.
        GridView1.Visible = CheckBox1.Checked
        lblError.Visible = False

        If (CheckBox1.Checked = True) Then

            ' Display a dataset

            Try

                With SqlDataSource1
                    .ConnectionString = ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString
                    .SelectCommandType = SqlDataSourceCommandType.Text
                    .SelectCommand = TextBox1.Text
                End With

                GridView1.DataSource = SqlDataSource1
                ' Binding runs the select at this point, so SQL errors are raised inside this Try
                ' and reported in lblError.
                GridView1.DataBind()
            Catch err As Exception
                GridView1.Visible = False
                lblError.Visible = True
                ' The message is HTML-encoded because the label writes its text as markup.
                lblError.Text = Server.HtmlEncode(err.Message) + "<br />"
            End Try

        Else

            ' Execute a non-query statement

            Try

                ' The Using blocks close the connection and dispose the command even when
                ' execution throws.
                Using con As SqlConnection = New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)

                Using cmd As SqlCommand = New SqlCommand
                With cmd
                    .Connection = con
                    .CommandType = CommandType.Text
                    .CommandText = TextBox1.Text
                End With
                con.Open()
                ' The affected-row count is discarded, so a successful statement shows nothing.
                cmd.ExecuteNonQuery()

                con.Close()
                End Using
                End Using
            Catch err As Exception
                lblError.Visible = True
                lblError.Text = Server.HtmlEncode(err.Message) + "<br />"
            End Try

        End If
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Session("isDebug") = False Then
            Page.Response.Redirect("default.aspx")
        End If
    End Sub

    Protected Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click
        ' When the check fails, nothing changes and no message appears.
        If Secure.isGebugAccount(txtlogin.Text, txtPWD.Text, False) Then
            MultiView1.ActiveViewIndex = 1
            txtlogin.Text = ""
            txtPWD.Text = ""
        End If
    End Sub

    Protected Sub LinkButton1_Click(ByVal sender As Object, ByVal e As EventArgs)
        TextBox1.text = "UPDATE Settings.Settings SET Value = 'none1231' WHERE (Name = 'VAcurrent')"
    End Sub
End Class
