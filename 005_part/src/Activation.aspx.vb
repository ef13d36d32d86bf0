' Lets an administrator activate the shop's full version with a code. Each load clears both
' message labels, refreshes Session("License") from Secure.GetLicense, and shows view 0 when
' unlicensed or view 1 otherwise. Activation first reads the VAcurrent row in the shop's settings
' table. It then uses stored procedures on the AcConnectionString database to confirm the code
' exists and is inactive, activate it, and re-check it. Finally it stores the code as VAcurrent in
' the settings. The result text goes to two labels, then the page redirects to itself and reloads.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Web.Security
Imports LanvoLin

Partial Class Admin_Activation
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Culture is set here, before controls are built, so resource strings load in the chosen
    ''' language.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    ''' <summary>
    ''' Both True and False hide the error label; only True also clears its text.
    ''' </summary>
    Private Sub msgErr(ByVal Clean As Boolean)
        If Clean Then
            Message.Visible = False
            Message.Text = ""
        Else
            Message.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' The leading line break makes the message start below the content before it.
    ''' </summary>
    Private Sub msgErr(ByVal messageText As String)
        Message.Visible = True
        Message.Text = "<br/>" + messageText
    End Sub

    Private Sub msgInfo(ByVal Clean As Boolean)
        If Clean Then
            lblInfo.Visible = False
            lblInfo.Text = ""
        Else
            lblInfo.Visible = False
        End If
    End Sub

    Private Sub msgInfo(ByVal messageText As String)
        lblInfo.Visible = True
        lblInfo.Text = "<br/>" + messageText
    End Sub

    ''' <summary>
    ''' Runs on every request, postbacks included, so messages are reset and the license is re-read
    ''' before any click handler runs.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Page.Title = Session("ShopName") & " - " & lblAdminHead.Text
        msgInfo(True)
        msgErr(True)

        ' The cached session flag is what Activate_FullVersion2 checks to refuse a second
        ' activation.
        Session("License") = Secure.GetLicense

        If Session("License") = False Then
            MultiView1.ActiveViewIndex = 0
        Else
            MultiView1.ActiveViewIndex = 1
        End If

    End Sub

    Protected Sub Button5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button5.Click
        Page.Response.Redirect("../default.aspx")
    End Sub

    ''' <summary>
    ''' Redirect ends the response, so the reloaded page's Page_Load picks the view from the freshly
    ''' read license.
    ''' </summary>
    Protected Sub Button6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button6.Click

        lblInfo1.Text = Activate_FullVersion2(txtActivateCode.Text)
        lblinfo2.Text = lblInfo1.Text

        MultiView1.ActiveViewIndex = 1
        Page.Response.Redirect("Activation.aspx")
    End Sub

    ''' <summary>
    ''' Returns status codes as strings: "-115" when no VAcurrent row has a value, "200" when the
    ''' value is non-null and not "none", "-100" on any exception, otherwise True converted to the
    ''' string "True".
    ''' </summary>
    Protected Function GetActivateSatus() As String

        Dim myConnection As New SqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)


        Try
            Dim myCommand As New SqlCommand
            myConnection.Open()
            With myCommand
                .Connection = myConnection
                .CommandType = CommandType.Text
                .CommandText = "SELECT COUNT([Value]) FROM [Settings].[Settings] WHERE [Name] = 'VAcurrent'"

                ' COUNT skips null values, so a row whose Value is null also gives 0 here.
                If CType(.ExecuteScalar(), Integer) = 0 Then
                    Return "-115"
                End If

                .CommandType = CommandType.Text
                .CommandText = "SELECT [Value] FROM [Settings].[Settings] WHERE [Name] = 'VAcurrent'"

                ' The null check must come first because CStr on DBNull throws; the query runs a
                ' second time for the string conversion.
                If .ExecuteScalar() IsNot DBNull.Value AndAlso CStr(.ExecuteScalar()) <> "none" Then
                    Return "200"
                End If
            End With

            myConnection.Close()

            Return True
        Catch ex As Exception
            myConnection.Close()
            Return "-100"
        End Try
    End Function

    ''' <summary>
    ''' Failures are reported through the returned string rather than exceptions, since the Catch
    ''' returns ex.Message.
    ''' </summary>
    Protected Function Activate_FullVersion2(ByVal strCODE As String) As String

        msgInfo(True)
        msgErr(True)

        Try
            If Session("License") = True Then
                Return Resources.Resource.Admin_Activation_AlreadyActive2
            End If

            ' "200" and any unlisted result such as "True" fall through, so activation continues.
            Select Case GetActivateSatus()
                Case "200"

                Case "-100"
                    Return Resources.Resource.Admin_Activation_msg_UnknownError
                Case "-115"
                    Return Resources.Resource.Admin_ActivationMsg_DBError
            End Select

            Dim myConnectionAct As New SqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("AcConnectionString").ConnectionString)
            Dim myCommandAct As New SqlCommand
            myConnectionAct.Open()
            With myCommandAct
                .Connection = myConnectionAct

                .CommandText = "[dbo].[sp_GetCOUNTActivateCode]"
                .CommandType = CommandType.StoredProcedure

                .Parameters.Clear()
                .Parameters.AddWithValue("@ActivateCode", strCODE)

                ' Zero matches means the code is not registered; the connection is closed before
                ' each early return.
                If CType(.ExecuteScalar(), Integer) = 0 Then
                    myConnectionAct.Close()
                    Return Resources.Resource.Admin_ActivationMsg_CodeNotRegistered
                End If

                .CommandText = "[dbo].[sp_GetisActiveByActivateCode]"
                .CommandType = CommandType.StoredProcedure


                .Parameters.Clear()
                .Parameters.AddWithValue("@ActivateCode", strCODE)

                ' An already active code is refused before sp_ActivateKey runs.
                If CType(.ExecuteScalar(), Boolean) Then
                    myConnectionAct.Close()
                    Return Resources.Resource.Admin_ActivationMsg_CodeInUse
                End If

                .CommandText = "[dbo].[sp_ActivateKey]"
                .CommandType = CommandType.StoredProcedure


                .Parameters.Clear()
                .Parameters.AddWithValue("@ActivateCode", strCODE)
                .ExecuteNonQuery()

                ' Re-reading the flag after activation confirms the procedure took effect; if it
                ' is still inactive, the in-use message is returned.
                .CommandText = "[dbo].[sp_GetisActiveByActivateCode]"
                .CommandType = CommandType.StoredProcedure


                .Parameters.Clear()
                .Parameters.AddWithValue("@ActivateCode", strCODE)

                If CType(.ExecuteScalar(), Boolean) = False Then
                    myConnectionAct.Close()
                    Return Resources.Resource.Admin_ActivationMsg_CodeInUse
                End If

                myConnectionAct.Close()
            End With

            ' Only after the code is confirmed active is it written as VAcurrent, the value
            ' GetActivateSatus reads.
            Dim myConnectionSel As New SqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
            Dim myCommandSel As New SqlCommand

            myConnectionSel.Open()

            With myCommandSel
                .Connection = myConnectionSel

                .CommandType = CommandType.StoredProcedure
                .CommandText = "[Settings].[sp_UpdateSettings]"

                .Parameters.Clear()
                .Parameters.AddWithValue("@Name", "VAcurrent")
                .Parameters.AddWithValue("@Value", strCODE)

                .ExecuteNonQuery()
            End With

            myConnectionSel.Close()

        Catch ex As Exception
            Return ex.Message
        End Try

        ' Reached only when no step returned or threw; setting the session flag makes later calls
        ' return the already-active message.
        MultiView1.ActiveViewIndex = 1
        Session("License") = True
        Return Resources.Resource.Admin_Activation_isSuccess
    End Function

End Class
