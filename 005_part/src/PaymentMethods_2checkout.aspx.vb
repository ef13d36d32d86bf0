' Loads and saves the settings of the payment module with ID 8: an enabled flag, an account ID and
' a currency choice. On the first request it reads the enabled flag and the module's name/value
' settings through stored procedures and fills the form. Saving writes them back the same way,
' then refreshes the master page's payment method list. Setting names are matched as exact
' literals, so the names in the load and save code must stay identical.
Imports System.Data.SqlClient
Imports System.Configuration

Partial Class PaymentMethods_2checkout
    Inherits System.Web.UI.Page

    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()

    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Page.Title = Session("ShopName") & " - " & Resources.Resource.Admin_PaymentMethods_PaymentModule & " " & Resources.Resource.Admin_PaymentMethods_2checkout_Header
        If Not IsPostBack Then

            ' The currency list is bound before the settings are read so the stored value can be
            ' matched against its items below.
            cboCurrency.DataBind()

            Dim myConnection As SqlConnection = New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
            Try
                myConnection.Open()
                Dim myCommand As New SqlCommand
                With myCommand
                    .Connection = myConnection
                    .CommandText = "[Settings].[sp_GetModuleEnableState]"
                    .CommandType = CommandType.StoredProcedure
                    .Parameters.AddWithValue("@ModuleID", 8)
                    ' The scalar result is converted implicitly to Boolean. The parameters are
                    ' then cleared because the same command object is reused for the next
                    ' procedure.
                    chkModuleEnabled.Checked = .ExecuteScalar
                    .Parameters.Clear()

                    .CommandText = "[Settings].[sp_GetModuleSettings]"
                    .CommandType = CommandType.StoredProcedure
                    .Parameters.AddWithValue("@ModuleID", 8)
                    Dim myReader As SqlDataReader = .ExecuteReader()
                    While myReader.Read
                        Select Case CStr(myReader("SettingName"))
                            Case "2checkout ID"
                                txtID.Text = myReader("SettingValue")
                            Case "Доллары США"
                                ' Selects the dropdown item whose value equals the stored one. If
                                ' none matches, the bound default stays selected; if several
                                ' match, the last one wins.
                                For i As Integer = 0 To cboCurrency.Items.Count() - 1
                                    If (cboCurrency.Items(i).Value = CStr(myReader("SettingValue"))) Then
                                        cboCurrency.SelectedIndex = i
                                    End If
                                Next
                        End Select
                    End While
                    myReader.Close()
                End With
                myConnection.Close()
            Catch ex As Exception
                lblError.Text = ex.Message
                lblError.Visible = True
                ' Saving is disabled after a load failure, so fields left empty cannot be written
                ' over the stored settings.
                btnSave.Enabled = False
            Finally
                myConnection.Close()
            End Try
        End If
    End Sub

    Protected Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        ' In demo mode saving is refused unless the debug flag is also set.
        If Session("isDemoMode") = True And Session("isDebug") = False Then
            lblError.Text = Resources.Resource.Admin_PaymentMethods_FuncNotAvailable
            lblError.Visible = True
            Exit Sub
        End If
        Dim myConnection As SqlConnection = New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        Try
            myConnection.Open()
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = myConnection
                .CommandText = "[Settings].[sp_UpdateModuleEnableState]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.AddWithValue("@ModuleID", 8)
                .Parameters.AddWithValue("@Enabled", chkModuleEnabled.Checked)
                .ExecuteNonQuery()

                If Not chkModuleEnabled.Checked Then
                    .CommandText = "[Settings].[sp_SetDefaultPaymentModule]"
                    .CommandType = CommandType.StoredProcedure
                    ' Clearing is needed here because the enable-state parameters are still
                    ' attached from the previous call.
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@PaymentModuleID", 8)
                    .ExecuteNonQuery()
                End If

                .CommandText = "[Settings].[sp_UpdateModuleSettings]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleID", 8)
                .Parameters.AddWithValue("@SettingName", "2checkout ID")
                .Parameters.AddWithValue("@SettingValue", txtID.Text)
                .ExecuteNonQuery()


                ' The command text still names the update procedure set above, so only the
                ' parameters change for the currency setting.
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleID", 8)
                .Parameters.AddWithValue("@SettingName", "Доллары США")
                .Parameters.AddWithValue("@SettingValue", cboCurrency.SelectedValue)
                .ExecuteNonQuery()

            End With
            myConnection.Close()
        Catch ex As Exception
            lblError.Text = ex.Message
            lblError.Visible = True
        Finally
            myConnection.Close()
        End Try
        ' This runs whether or not saving failed, since it sits after the Try block.
        Master.LoadPaymentMethods()
    End Sub
End Class
