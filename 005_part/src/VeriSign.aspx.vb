' Manages the admin settings for payment module 11: a login, a partner, an operating mode and a
' currency. On the first request, Page_Load binds the currency list and then fills the controls
' from the module's enabled flag and its setting rows. btnSave_Click writes the flag and each of
' the four settings with separate stored-procedure calls over one connection. Save is blocked in
' demo mode unless debug is also set. Setting names are plain string literals that must stay the
' same in both handlers.
Imports Microsoft.VisualBasic
Imports System.Data
Imports System.Data.SqlClient
Imports System.Configuration
Imports System.Web.Configuration



Partial Class Admin_PaymentMethods_VeriSign
    Inherits System.Web.UI.Page





    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' The title joins the shop name from the session with two resource strings, and it is set
        ' on every request, postbacks included.
        Page.Title = Session("ShopName") & " - " & Resources.Resource.Admin_PaymentMethods_PaymentModule & " " & Resources.Resource.Admin_PaymentMethods_VeriSign_Header

        ' Only the first request loads from the database; later postbacks keep the values the user
        ' posted.
        If IsPostBack Then  Return

        ' Binding first fills the currency items, so the stored value can be matched against them
        ' further down.
        cboCurrency.DataBind()
        Dim sqlConnection As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        Try
            sqlConnection.Open()

            Dim sqlCommand As New SqlCommand
            With sqlCommand
                .Connection = sqlConnection

                'Getting module state
                .CommandText = "[Settings].[sp_GetModuleEnableState]"
                .CommandType = CommandType.StoredProcedure

                .Parameters.AddWithValue("@ModuleID", 11)
                ' A database null makes CBool throw, which sends control to the Catch below.
                chkModuleEnabled.Checked = CBool(.ExecuteScalar())
                .Parameters.Clear()


                'Getting module configurations
                .CommandText = "[Settings].[sp_GetModuleSettings]"
                .CommandType = CommandType.StoredProcedure

                .Parameters.AddWithValue("@ModuleID", 11)

                Dim reader As SqlDataReader = .ExecuteReader()

                Dim name As String

                'getting properties
                While reader.Read

                    name = CStr(reader.Item("SettingName"))

                    Select Case name
                        Case "VeriSign Login"
                            txtLogin.Text = CStr(reader.Item("SettingValue"))
                        Case "VeriSign partner"
                            txtPartner.Text = CStr(reader.Item("SettingValue"))
                        ' A stored value of "S" selects the first mode entry. Any other value,
                        ' including an empty one, selects the second.
                        Case "Режим работы"
                            If CStr(reader.Item("SettingValue")) = "S" Then
                                cboType.SelectedIndex = 0
                            Else
                                cboType.SelectedIndex = 1
                            End If
                        Case "Валюта ""Доллары США"" в Вашем магазине"
                            ' Every item is checked, and the last item whose Value equals the
                            ' stored text ends up selected. With no match, the selection left by
                            ' binding stays.
                            For i As Integer = 0 To cboCurrency.Items.Count - 1
                                If cboCurrency.Items(i).Value = CStr(reader.Item("SettingValue")) Then
                                    cboCurrency.SelectedIndex = i
                                End If
                            Next
                    End Select

                End While

                reader.Close()
            End With

            sqlConnection.Close()
        Catch ex As Exception
            ' On any failure the page shows whatever was loaded so far with the error, saving is
            ' disabled, and Finally still closes the connection.
            lblError.Text = ex.Message
            lblError.Visible = True
            btnSave.Enabled = False
            Return
        Finally
            sqlConnection.Close()
        End Try
    End Sub

    Protected Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click

        ' And evaluates both session checks. Saving is refused only when demo mode is on and debug
        ' is off, and nothing is written in that case.
        If Session("isDemoMode") = True And Session("isDebug") = False Then
            lblError.Text = Resources.Resource.Admin_PaymentMethods_FuncNotAvailable
            lblError.Visible = True
            Exit Sub
        End If

        Dim sqlConnection As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        Try
            sqlConnection.Open()

            Dim sqlCommand As New SqlCommand
            With sqlCommand
                .Connection = sqlConnection

                'Setting enable state
                .CommandText = "[Settings].[sp_UpdateModuleEnableState]"
                .CommandType = CommandType.StoredProcedure

                .Parameters.AddWithValue("@ModuleID", 11)
                .Parameters.AddWithValue("@Enabled", chkModuleEnabled.Checked)
                .ExecuteNonQuery()

                'delete default paymentmethodID
                If chkModuleEnabled.Checked = False Then
                    .CommandText = "[Settings].[sp_SetDefaultPaymentModule]"
                    .CommandType = CommandType.StoredProcedure

                    .Parameters.Clear()
                    .Parameters.AddWithValue("@PaymentModuleID", 11)
                    .ExecuteNonQuery()
                End If

                'Setting module configurations
                .CommandText = "[Settings].[sp_UpdateModuleSettings]"
                .CommandType = CommandType.StoredProcedure

                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleID", 11)
                .Parameters.AddWithValue("@SettingName", "VeriSign Login")
                .Parameters.AddWithValue("@SettingValue", txtLogin.Text)
                .ExecuteNonQuery()

                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleID", 11)
                .Parameters.AddWithValue("@SettingName", "VeriSign partner")
                .Parameters.AddWithValue("@SettingValue", txtPartner.Text)
                .ExecuteNonQuery()


                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleID", 11)
                .Parameters.AddWithValue("@SettingName", "Режим работы")
                ' The selected mode value is saved as is; Page_Load later reads it back by
                ' comparing it with "S".
                .Parameters.AddWithValue("@SettingValue", cboType.SelectedValue)
                .ExecuteNonQuery()

                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleID", 11)
                .Parameters.AddWithValue("@SettingName", "Валюта ""Доллары США"" в Вашем магазине")
                ' The currency's Value is stored, which is the same text Page_Load compares
                ' against each item's Value when it restores the selection.
                .Parameters.AddWithValue("@SettingValue", cboCurrency.SelectedValue)
                .ExecuteNonQuery()
            End With

            sqlConnection.Close()
        Catch ex As Exception
            lblError.Text = ex.Message
            lblError.Visible = True
        Finally
            ' Close runs here whether saving succeeded or failed; closing an already closed
            ' connection has no effect.
            sqlConnection.Close()
        End Try
        ' Exceptions above are shown in lblError, and the master's payment list is reloaded even
        ' when saving failed.
        Master.LoadPaymentMethods()
    End Sub

End Class
