Imports Resources.Resource
Imports System.Data.SqlClient
Imports System.Configuration
Imports LanvoLin
Imports System.Text

Public Class CommonSettings
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' Control fields match the page markup by ID, and WithEvents lets the Handles clauses below
    ''' attach click and load handlers to them.
    ''' </summary>
    Protected WithEvents lbl As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblName As Global.System.Web.UI.WebControls.Label
    Protected WithEvents Label46 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lnkMain As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents Label43 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lnkEmailSettings As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents Label42 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lnkProperties As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents Label44 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lnkOtherProducts As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents Label45 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents Panel1 As Global.System.Web.UI.WebControls.Panel
    Protected WithEvents Label9 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents TextBox1 As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents Localize1 As Global.System.Web.UI.WebControls.Localize
    Protected WithEvents Label14 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtShopName As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents DropDownList1 As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents DropDownList2 As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents Label3 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents TextBox3 As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents txtOrderEmail As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents txtEmailProductDiscuss As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents txtEmailProductQuestion As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents txtEmailRegReport As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents lblMessage As Global.System.Web.UI.WebControls.Label
    Protected WithEvents Button1 As Global.System.Web.UI.WebControls.Button
    Protected WithEvents SqlDataSource1 As Global.System.Web.UI.WebControls.SqlDataSource
    Protected WithEvents SqlDataSource2 As Global.System.Web.UI.WebControls.SqlDataSource
    Protected WithEvents SqlDataSource3 As Global.System.Web.UI.WebControls.SqlDataSource
    Protected WithEvents ViewCommon As Global.System.Web.UI.WebControls.View
    Protected WithEvents Label10 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents TextBox2 As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents Label11 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents TextBox8 As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents Label12 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtWapURL As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents Label13 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtPdaURL As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents Button2 As Global.System.Web.UI.WebControls.Button
    Protected WithEvents ViewSpecial As Global.System.Web.UI.WebControls.View
    Protected WithEvents txtEmailSMTP As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents txtEmailLogin As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents txtEmailPassword As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents txtEmail As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents btnSaveEmailSettings As Global.System.Web.UI.WebControls.Button
    Protected WithEvents ViewEmailSettings As Global.System.Web.UI.WebControls.View
    Protected WithEvents ViewSome2 As Global.System.Web.UI.WebControls.View
    Protected WithEvents MultiView1 As Global.System.Web.UI.WebControls.MultiView
    Protected WithEvents btnShowSession1 As Global.System.Web.UI.WebControls.Button
    Protected WithEvents btnShowSession2 As Global.System.Web.UI.WebControls.Button
    Protected WithEvents lblError As Global.System.Web.UI.WebControls.Label

    ''' <summary>
    ''' Set only by UpdateSettingsWap after its matching row is written; a new page instance serves
    ''' each request, so these values last only for that request.
    ''' </summary>
    Public strWapLink As String
    Public strWapLink_goMain As String

    ''' <summary>
    ''' Typed access to the request's profile, cast to the default profile class.
    ''' </summary>
    Protected ReadOnly Property Profile() As Global.System.Web.Profile.DefaultProfile
        Get
            Return CType(Me.Context.Profile, Global.System.Web.Profile.DefaultProfile)
        End Get
    End Property

    ''' <summary>
    ''' Typed access to the application instance, cast to the compiled global.asax class.
    ''' </summary>
    Protected ReadOnly Property ApplicationInstance() As Global.ASP.global_asax
        Get
            Return CType(Me.Context.ApplicationInstance, Global.ASP.global_asax)
        End Get
    End Property

    ''' <summary>
    ''' Culture is set in this override because it runs before the page's controls and resource
    ''' strings are used; the work is passed to LanvoLin.Culture.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    ''' <summary>
    ''' With True, hides the error label and empties its text; with False, only hides it, so the old
    ''' text stays for a later display.
    ''' </summary>
    Private Sub msgErr(ByVal Clean As Boolean)

        If Clean = True Then
            Me.lblError.Visible = False
            Me.lblError.Text = ""
        Else
            Me.lblError.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Shows the label with the given text after a leading line break; the text is written as HTML,
    ''' so callers can pass markup such as "&lt;br/&gt;" separators.
    ''' </summary>
    Private Sub msgErr(ByVal messageText As String)
        Me.lblError.Visible = True
        Me.lblError.Text = "<br/>" + messageText
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' The label keeps its text in view state across postbacks, so it is cleared at the
            ' start of every request; a message set by a click handler later in the same request
            ' still shows.
            msgErr(True)
            Page.Title = Session("ShopName") & " - " & Admin_CommonSettings_Header

            If Not IsPostBack Then
                ' Settings are read only on the first request. On a postback the boxes must keep
                ' what the user typed, and Load runs before Button1_Click, so reloading here would
                ' overwrite the edits before they are saved.
                GetSettingsMain()
            End If

            ' Session values are untyped, and an unset "isDebug" compares as False, so the extra
            ' link is hidden unless debug mode was switched on for this session.
            If Session("isDebug") = True Then
                lnkOtherProducts.Visible = True
                Label44.Visible = True
            End If

        Catch ex As Exception
            msgErr(ex.Message + " atLoad")
        End Try

    End Sub

#Region "MainSetting"
    ''' <summary>
    ''' Fills the main view from the Settings.Settings table, which holds one row per setting as a
    ''' Name/Value pair. Both drop-down lists are bound first, because a SelectedValue can only be
    ''' matched against items that already exist. The whole table is then read, and each known name
    ''' is routed to its control.
    ''' </summary>
    Private Sub GetSettingsMain()

        'combo for catalog unit
        DropDownList1.DataSource = SqlDataSource1
        DropDownList1.DataTextField = "Unit"
        DropDownList1.DataValueField = "Unit"
        ' Both unit text and value come from the Unit column, so the saved setting is the unit
        ' string itself.
        DropDownList1.DataBind()

        DropDownList2.DataSource = SqlDataSource2
        DropDownList2.DataTextField = "Name"
        ' The list shows currency names but stores the three-letter ISO code. That code is what
        ' DefaultCurrencyISO3 holds and what UpdateSettingsMain writes back.
        DropDownList2.DataValueField = "CurrencyIso3"
        DropDownList2.DataBind()

        Dim objConnection As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        Dim objCommand As New SqlCommand

        ' Collects every row whose name this view does not handle, so debug mode can list them.
        ' For example, a "WapLink" row adds "WapLink = <value>" followed by "<br/>".
        Dim strDebug As String = ""

        Try
            With objCommand
                .Connection = objConnection
                .CommandType = CommandType.Text
                .CommandText = "SELECT * FROM Settings.Settings"

                objConnection.Open()

                Dim dr As SqlDataReader = .ExecuteReader

                ' Row order does not matter. If a name occurs twice, the later row's value is the
                ' one left in the control.
                While dr.Read
                    Select Case CType(dr("Name"), String)
                        Case "CatalogDefaultUnit"
                            ' If the stored value is not an item in the bound list, the setter
                            ' throws. The catch below then reports it, and rows after it are not
                            ' read.
                            DropDownList1.SelectedValue = (CType(dr("Value"), String))
                        Case "DefaultCurrencyISO3"
                            DropDownList2.SelectedValue = (CType(dr("Value"), String))
                        Case "ProductsPerPage"
                            TextBox3.Text = CType(dr("Value"), String)

                        Case "ShopURL"
                            TextBox1.Text = CType(dr("Value"), String)
                        Case "ShopName"
                            txtShopName.Text = CType(dr("Value"), String)
                        Case "WapURL"
                            txtWapURL.Text = CType(dr("Value"), String)
                        Case "PdaURL"
                            txtPdaURL.Text = CType(dr("Value"), String)
                        Case "Email_4_orders"
                            txtOrderEmail.Text = CType(dr("Value"), String)
                        Case "Email_4_ProductDiscuss"
                            txtEmailProductDiscuss.Text = CType(dr("Value"), String)
                        Case "Email_4_ProductQuestion"
                            txtEmailProductQuestion.Text = CType(dr("Value"), String)
                        Case "Email_4_RegReport"
                            txtEmailRegReport.Text = CType(dr("Value"), String)

                        Case Else
                            ' Only the "<br/>" splits lines when rendered; the vbCr characters add
                            ' whitespace in the HTML source.
                            strDebug &= vbCr & CType(dr("Name"), String) & " = " & CType(dr("Value"), String) & vbCr & "<br/>"
                    End Select
                End While
                dr.Close()
                objConnection.Close()
            End With
            ' Unread setting names are shown only in debug mode. The two session-inspection
            ' buttons become visible here too, so outside debug mode they stay hidden.
            If Session("isDebug") = True Then
                If strDebug <> "" Then
                    lblMessage.Text = strDebug
                End If
                btnShowSession1.Visible = True
                btnShowSession2.Visible = True
            End If
        Catch ex As Exception
            ' Closes the connection on any failure, including a bad drop-down value or a failed
            ' query, so it is not left open until collection.
            objConnection.Close()
            msgErr(ex.Message + " atLoad Value")
        End Try

    End Sub

    ''' <summary>
    ''' Saves the main view through the [Settings].[sp_UpdateSettings] procedure, one call per name.
    ''' It does nothing when the session is in demo mode and debug is off.
    ''' </summary>
    Private Sub UpdateSettingsMain()
        If (Session("isDemoMode") = True) And (Session("isDebug") = False) Then
            msgErr(Admin_CommonSettings_DemoNotCustom)
        Else
            ' Unit, currency, products per page and order e-mail are required. If any is empty the
            ' method returns without a message and nothing is saved.
            If ((DropDownList1.SelectedValue Is Nothing) Or (DropDownList1.SelectedValue = "")) Then
                Exit Sub
            End If
            If ((DropDownList2.SelectedValue Is Nothing) Or (DropDownList2.SelectedValue = "")) Then
                Exit Sub
            End If
            If ((TextBox3.Text Is Nothing) Or (TextBox3.Text = "")) Then
                Exit Sub
            End If
            If ((txtOrderEmail.Text Is Nothing) Or (txtOrderEmail.Text = "")) Then
                Exit Sub
            End If

            ' Only the shop URL check reports its reason to the user; the earlier checks exit
            ' silently.
            If ((TextBox1.Text Is Nothing) Or (TextBox1.Text = "")) Then
                msgErr(Admin_CommonSettings_NoURL)
            Else
                Dim objConnection As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
                Dim objCommand As New SqlCommand

                Try
                    objConnection.Open()

                    With objCommand
                        .Connection = objConnection
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = "[Settings].[sp_UpdateSettings]"

                        ' One command object is reused for every setting. Parameters are cleared
                        ' before each pair is added, because leftover @Name/@Value parameters
                        ' would clash with the new ones.
                        .Parameters.Clear()
                        .Parameters.AddWithValue("@Name", "CatalogDefaultUnit")
                        .Parameters.AddWithValue("@Value", DropDownList1.SelectedValue)
                        ' Each ExecuteNonQuery runs on its own with no enclosing transaction. If a
                        ' later call throws, the settings already written stay written, and the
                        ' session values below are not refreshed.
                        .ExecuteNonQuery()

                        .Parameters.Clear()
                        .Parameters.AddWithValue("@Name", "DefaultCurrencyISO3")
                        .Parameters.AddWithValue("@Value", DropDownList2.SelectedValue)
                        .ExecuteNonQuery()

                        .Parameters.Clear()
                        .Parameters.AddWithValue("@Name", "ProductsPerPage")
                        ' Products per page is sent as the raw text box string, not converted to a
                        ' number here.
                        .Parameters.AddWithValue("@Value", TextBox3.Text)
                        .ExecuteNonQuery()

                        .Parameters.Clear()
                        .Parameters.AddWithValue("@Name", "ShopURL")
                        .Parameters.AddWithValue("@Value", TextBox1.Text)
                        .ExecuteNonQuery()

                        .Parameters.Clear()
                        .Parameters.AddWithValue("@Name", "ShopName")
                        .Parameters.AddWithValue("@Value", txtShopName.Text)
                        .ExecuteNonQuery()
                        .Parameters.Clear()
                        .Parameters.AddWithValue("@Name", "Email_4_orders")
                        .Parameters.AddWithValue("@Value", txtOrderEmail.Text)
                        .ExecuteNonQuery()
                        .Parameters.Clear()
                        .Parameters.AddWithValue("@Name", "Email_4_ProductDiscuss")
                        .Parameters.AddWithValue("@Value", txtEmailProductDiscuss.Text)
                        .ExecuteNonQuery()
                        .Parameters.Clear()
                        .Parameters.AddWithValue("@Name", "Email_4_ProductQuestion")
                        .Parameters.AddWithValue("@Value", txtEmailProductQuestion.Text)
                        .ExecuteNonQuery()
                        .Parameters.Clear()
                        .Parameters.AddWithValue("@Name", "Email_4_RegReport")
                        .Parameters.AddWithValue("@Value", txtEmailRegReport.Text)
                        .ExecuteNonQuery()
                    End With

                    ' Session copies are refreshed only after every write has succeeded, so other
                    ' pages read the new shop name and mail addresses without reloading settings.
                    ' The language entry is reset to an empty string.
                    Session("Language") = ""
                    Session("ShopName") = txtShopName.Text
                    Session("MailProductQuestion") = txtEmailProductQuestion.Text
                    Session("MailProductDiscuss") = txtEmailProductDiscuss.Text
                    Session("MailForOrders") = txtOrderEmail.Text
                    Session("MailRegReport") = txtEmailRegReport.Text
                    ' The connection is closed before the success message, and the catch closes it
                    ' on failure as well.
                    objConnection.Close()
                    msgErr(Admin_CommonSettings_ChangesSaved)
                Catch ex As Exception
                    objConnection.Close()
                    msgErr(ex.Message + " atUpdate Value")
                End Try

            End If

        End If

    End Sub

    Protected Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Button1 saves the main view; the form values it reads survive the postback because
        ' Page_Load does not reload them.
        UpdateSettingsMain()
    End Sub

    Protected Sub lnkMain_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkMain.Click
        ' Switches the MultiView to its first view in markup order; the settings shown there were
        ' loaded on the first request.
        MultiView1.ActiveViewIndex = 0
    End Sub
#End Region

#Region "EmailSetting"

    Protected Sub btnSaveEmailSettings_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveEmailSettings.Click
        UpdateSettingsEmail()
    End Sub
    Protected Sub lnkEmailSettings_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkEmailSettings.Click
        ' Switches to view index 2 and reads the stored e-mail settings on every click. Any
        ' unsaved edits in those boxes are therefore replaced by the stored values.
        MultiView1.ActiveViewIndex = 2
        GetSettingsEmail()
    End Sub

    Protected Sub lnkOtherProducts_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkOtherProducts.Click
        ' Switches to view index 3. Its link is only made visible in debug mode by Page_Load.
        MultiView1.ActiveViewIndex = 3
    End Sub

    ''' <summary>
    ''' Writes WapLink, WapLink_goMain, WapURL and PdaURL, and copies the first two into the public
    ''' fields. Both link boxes must be filled, while the two URL boxes may be saved empty.
    ''' </summary>
    Private Sub UpdateSettingsWap()
        If (Session("isDemoMode") = True) And (Session("isDebug") = False) Then
            msgErr(Admin_CommonSettings_DemoNotCustom)
        Else
            ' Either link box being empty gives the same missing-link message.
            If ((TextBox2.Text Is Nothing) Or (TextBox2.Text = "")) Then
                msgErr(Admin_CommonSettings_NoWapLink)
            Else
                If ((TextBox8.Text Is Nothing) Or (TextBox8.Text = "")) Then
                    msgErr(Admin_CommonSettings_NoWapLink)
                Else
                    Dim objConnection As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
                    Dim objCommand As New SqlCommand

                    Try
                        objConnection.Open()

                        With objCommand
                            .Connection = objConnection
                            .CommandType = CommandType.StoredProcedure
                            .CommandText = "[Settings].[sp_UpdateSettings]"

                            .Parameters.Clear()
                            .Parameters.AddWithValue("@Name", "WapLink")
                            .Parameters.AddWithValue("@Value", TextBox2.Text)
                            .ExecuteNonQuery()
                            ' The field is set right after its row is written. If a later write
                            ' throws, the fields already set keep the new values.
                            strWapLink = TextBox2.Text

                            .Parameters.Clear()
                            .Parameters.AddWithValue("@Name", "WapLink_goMain")
                            .Parameters.AddWithValue("@Value", TextBox8.Text)
                            .ExecuteNonQuery()
                            strWapLink_goMain = TextBox8.Text

                            .Parameters.Clear()
                            .Parameters.AddWithValue("@Name", "WapURL")
                            .Parameters.AddWithValue("@Value", txtWapURL.Text)
                            .ExecuteNonQuery()
                            .Parameters.Clear()
                            .Parameters.AddWithValue("@Name", "PdaURL")
                            .Parameters.AddWithValue("@Value", txtPdaURL.Text)
                            .ExecuteNonQuery()
                        End With
                        objConnection.Close()
                        msgErr(Admin_CommonSettings_ChangesSaved)
                    Catch ex As Exception
                        objConnection.Close()
                        msgErr(ex.Message + " at UpdateSettingsWap")
                    End Try
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Loads the four support-mail settings into the e-mail view by scanning the whole settings
    ''' table. Every other name falls through the Select Case and is ignored.
    ''' </summary>
    Private Sub GetSettingsEmail()
        Dim objConnection As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        Dim objCommand As New SqlCommand
        ' The connection is opened inside the Try, so a failure to open is reported through msgErr
        ' like any query error.
        Try
            objConnection.Open()
            With objCommand
                .Connection = objConnection
                .CommandType = CommandType.Text
                .CommandText = "SELECT * FROM [Settings].[Settings]"

                Dim dr As SqlDataReader = .ExecuteReader()

                While dr.Read
                    Select Case CType(dr("Name"), String)
                        Case "supportSMTPServer"
                            txtEmailSMTP.Text = CType(dr("Value"), String)
                        Case "supportLogin"
                            txtEmailLogin.Text = CType(dr("Value"), String)
                        Case "supportPassword"
                            txtEmailPassword.Text = CType(dr("Value"), String)
                        Case "supportEmail"
                            txtEmail.Text = CType(dr("Value"), String)
                    End Select
                End While

                ' The reader is closed before the connection so the connection's reader is
                ' released first; the catch closes only the connection.
                dr.Close()
            End With

            objConnection.Close()
        Catch ex As Exception
            objConnection.Close()
            msgErr(ex.Message + " at GetSettingsEmail")
        End Try
    End Sub

    ''' <summary>
    ''' Saves the support-mail settings through the same stored procedure used by the other views.
    ''' The four boxes are checked in order, and the first empty one shows its own message and stops
    ''' the save.
    ''' </summary>
    Private Sub UpdateSettingsEmail()
        ' Same demo-mode gate as the other update methods: demo mode without debug skips all
        ' validation and writes.
        If (Session("isDemoMode") = True) And (Session("isDebug") = False) Then
            msgErr(Admin_CommonSettings_ChangesSaved)
        Else
            If ((txtEmailSMTP.Text Is Nothing) Or (txtEmailSMTP.Text = "")) Then
                msgErr(Admin_CommonSettings_NoSmtp)
                Exit Sub
            End If
            If ((txtEmailLogin.Text Is Nothing) Or (txtEmailLogin.Text = "")) Then
                msgErr(Admin_CommonSettings_NoLogin)
                Exit Sub
            End If
            If ((txtEmailPassword.Text Is Nothing) Or (txtEmailPassword.Text = "")) Then
                msgErr(Admin_CommonSettings_NoPassword)
                Exit Sub
            End If
            If ((txtEmail.Text Is Nothing) Or (txtEmail.Text = "")) Then
                msgErr(Admin_CommonSettings_NoEmail)
                Exit Sub
            End If

            ' The connection is created only after validation passes, so empty input never opens a
            ' connection.
            Dim objConnection As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
            Dim objCommand As New SqlCommand

            Try
                objConnection.Open()

                With objCommand
                    .Connection = objConnection
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = "[Settings].[sp_UpdateSettings]"

                    ' Each name/value pair is one procedure call with fresh parameters. The order
                    ' of calls is the order the settings are written in.
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@Name", "supportSMTPServer")
                    .Parameters.AddWithValue("@Value", txtEmailSMTP.Text)
                    .ExecuteNonQuery()

                    .Parameters.Clear()
                    .Parameters.AddWithValue("@Name", "supportLogin")
                    .Parameters.AddWithValue("@Value", txtEmailLogin.Text)
                    .ExecuteNonQuery()

                    .Parameters.Clear()
                    .Parameters.AddWithValue("@Name", "supportPassword")
                    .Parameters.AddWithValue("@Value", txtEmailPassword.Text)
                    .ExecuteNonQuery()

                    .Parameters.Clear()
                    .Parameters.AddWithValue("@Name", "supportEmail")
                    .Parameters.AddWithValue("@Value", txtEmail.Text)
                    .ExecuteNonQuery()
                End With

                ' The connection is closed before the session is updated. Session values change
                ' only after all four writes have succeeded.
                objConnection.Close()

                ' Session keys match the setting names, so code that reads mail settings from the
                ' session sees the new values without reloading them.
                Session("supportSMTPServer") = txtEmailSMTP.Text
                Session("supportLogin") = txtEmailLogin.Text
                Session("supportPassword") = txtEmailPassword.Text
                Session("supportEmail") = txtEmail.Text

                msgErr(Admin_CommonSettings_ChangesSaved)
            Catch ex As Exception
                objConnection.Close()
                msgErr(ex.Message + " at UpdateSettingsWap")
            End Try
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Lists every session key name, one per line, without values; it walks the keys by index from
    ''' 0 to Count - 1. An empty session produces an empty string and a visible but blank label.
    ''' </summary>
    Protected Sub btnShowSession1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnShowSession1.Click
        Try
            Dim s As New StringBuilder
            With s
                Dim i As Integer
                For i = 0 To Session.Count - 1
                    .Append(Session.Keys(i) + "<br/>")
                Next
            End With
            msgErr(s.ToString)
        Catch ex As Exception
            msgErr(ex.Message + " at Session GET")
        End Try

    End Sub

    ''' <summary>
    ''' Shows a fixed set of session entries as name = value lines. A missing key joins as an empty
    ''' string, because &amp; turns Nothing into "".
    ''' </summary>
    Protected Sub btnShowSession2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnShowSession2.Click
        Try
            Dim s As New StringBuilder
            With s
                .Append("ShopName = " & Session("ShopName") & "<br/>")
                .Append("EmailOrderMini = " & Session("EmailOrderMini") & "<br/>")
                .Append("supportSMTPServer = " & Session("supportSMTPServer") & "<br/>")
                .Append("supportLogin = " & Session("supportLogin") & "<br/>")
                .Append("supportPassword = " & Session("supportPassword") & "<br/>")
                .Append("supportEmail = " & Session("supportEmail") & "<br/>")
                .Append("MailProductQuestion = " & Session("MailProductQuestion") & "<br/>")
                .Append("MailProductDiscuss = " & Session("MailProductDiscuss") & "<br/>")
            End With
            ' The output goes through the error label, so it appears where error messages do and
            ' is cleared again by Page_Load on the next request.
            msgErr(s.ToString)
        Catch ex As Exception
            msgErr(ex.Message + " at Session GET")
        End Try
    End Sub

End Class
