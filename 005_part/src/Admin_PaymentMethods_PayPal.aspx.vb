' Shows and saves the settings of payment module 6, the PayPal module, on an admin page. On first
' load, Page_Load reads the module's enabled flag and its stored settings and fills the checkbox
' and the e-mail box. If anything fails, the error is shown and saving is switched off.
' btnSave_Click is blocked in demo mode unless debug is set. Otherwise it writes the flag, an
' extra default-module call when the module is turned off, and the e-mail as one transaction, then
' calls the master page's LoadPaymentMethods.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.Common
Imports System.Configuration

Partial Class Admin_PaymentMethods_PayPal
    Inherits System.Web.UI.Page

    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    Protected Sub Page_Load(sender As Object, e As EventArgs) Handles Me.Load
        Page.Title = Session.Item("ShopName") & " - " & Resources.Resource.Admin_PaymentMethods_PaymentModule & " " & Resources.Resource.Admin_PaymentMethods_PayPal_Header
        If Not IsPostBack Then
            Dim connection = New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
            Try
                connection.Open()
                Dim cmd As SqlCommand = New SqlCommand
                With cmd
                    .Connection = connection
                    .CommandText = "[Settings].[sp_GetModuleEnableState]"
                    .CommandType = CommandType.StoredProcedure
                    .Parameters.AddWithValue("@ModuleID", 6)
                    ' The scalar is converted to Boolean implicitly, so a DBNull result throws and
                    ' lands in the Catch below.
                    chkModuleEnabled.Checked = .ExecuteScalar()
                    ' The parameters are cleared so that @ModuleID is not added twice when the
                    ' same command is reused for the settings query.
                    .Parameters.Clear()
                    .CommandText = "[Settings].[sp_GetModuleSettings]"
                    .CommandType = CommandType.StoredProcedure
                    .Parameters.AddWithValue("@ModuleID", 6)
                    Dim reader As SqlDataReader = .ExecuteReader()
                    While reader.Read
                        ' The reader returns one row per setting. Only the name "PayPal e-mail" is
                        ' used, and it must match the name written in btnSave_Click; any other
                        ' rows are skipped.
                        Select Case CStr(reader("SettingName"))
                            Case "PayPal e-mail"
                                txtEmail.Text = reader("SettingValue")
                        End Select
                    End While
                    reader.Close()
                End With
                connection.Close()
            Catch ex As Exception
                lblError.Text = ex.Message
                lblError.Visible = True
                ' After a failed load the form may hold empty or partial values, so saving is
                ' disabled to keep them from being written back.
                btnSave.Enabled = False
            Finally
                connection.Close()
            End Try
        End If

    End Sub

    Protected Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        If Session.Item("isDemoMode") = True And Session.Item("isDebug") = False Then
            lblError.Text = Resources.Resource.Admin_PaymentMethods_FuncNotAvailable
            lblError.Visible = True
            Exit Sub
        End If
        Dim connection = New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        Try
            connection.Open()
            ' All three procedure calls run inside this transaction and are committed together at
            ' the end. If any call throws, Commit is never reached, and closing the connection
            ' rolls back the pending work.
            Dim transaction As SqlTransaction = connection.BeginTransaction()
            Dim cmd As SqlCommand = New SqlCommand
            With cmd
                .Connection = connection
                .Transaction = transaction
                .CommandText = "[Settings].[sp_UpdateModuleEnableState]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.AddWithValue("@ModuleID", 6)
                .Parameters.AddWithValue("@Enabled", chkModuleEnabled.Checked)
                .ExecuteNonQuery()
                ' When the module is switched off, the default-payment-module procedure is also
                ' called, with the same ID 6.
                If Not chkModuleEnabled.Checked Then
                    .CommandText = "[Settings].[sp_SetDefaultPaymentModule]"
                    .CommandType = CommandType.StoredProcedure
                    ' Parameters are cleared before a different procedure is called, so the
                    ' @ModuleID and @Enabled values from the previous call are not sent with it.
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@PaymentModuleID", 6)
                    .ExecuteNonQuery()
                End If
                .CommandText = "[Settings].[sp_UpdateModuleSettings]"
                .CommandType = CommandType.StoredProcedure
                ' This clear is needed on both paths, because the enabled-only path still holds
                ' @ModuleID and @Enabled here.
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleID", 6)
                .Parameters.AddWithValue("@SettingName", "PayPal e-mail")
                .Parameters.AddWithValue("@SettingValue", txtEmail.Text)
                .ExecuteNonQuery()
            End With
            transaction.Commit()
            connection.Close()
        Catch ex As Exception
            lblError.Text = ex.Message
            lblError.Visible = True
        Finally
            connection.Close()
        End Try
        ' This call sits after the Try block, so it runs whether the save committed or failed.
        Master.LoadPaymentMethods()
    End Sub
End Class
