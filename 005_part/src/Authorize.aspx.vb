' An admin page that reads and writes the settings of payment module 10: an enabled flag, an ID, a
' transaction key and a test-mode flag. On first load, one stored procedure returns the enable
' state and another returns name/value rows, each matched by its SettingName. On save, the same
' values go back through update procedures, one call per setting. Both handlers reuse a single
' SqlCommand, swapping CommandText and clearing Parameters between calls, and close the connection
' in Finally.
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Data.SqlClient
Imports System.Configuration

Partial Class Admin_PaymentMethods_Authorize
    Inherits Page
    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub
    Protected Sub Page_Load(sender As Object, e As EventArgs) Handles Me.Load
        Page.Title = Session("ShopName") & " - " & Resources.Resource.Admin_PaymentMethods_PaymentModule & " " & Resources.Resource.Admin_PaymentMethods_Authorize_Header

        ' Loading only on the first request matters because on postback the controls hold the
        ' user's edits, and reloading would overwrite them before btnSave_Click reads them.
        If Not IsPostBack Then
            Dim conn As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)

            Try
                conn.Open()

                Dim cmd As New SqlCommand
                With cmd

                    .Connection = conn

                    ' Module enable state    
                    .CommandText = "[Settings].[sp_GetModuleEnableState]"
                    .CommandType = CommandType.StoredProcedure

                    .Parameters.AddWithValue("@ModuleID", 10)

                    ' If the query returns no value, the module is shown as disabled and the
                    ' settings below are still loaded.
                    Dim enabledState As Object = .ExecuteScalar()
                    chkModuleEnabled.Checked = enabledState IsNot Nothing AndAlso Not IsDBNull(enabledState) AndAlso CType(enabledState, Boolean)
                    ' The command is reused, so clearing stops @ModuleID from being added a second
                    ' time to the next call.
                    .Parameters.Clear()


                    .CommandText = "[Settings].[sp_GetModuleSettings]"
                    .CommandType = CommandType.StoredProcedure

                    .Parameters.AddWithValue("@ModuleID", 10)

                    Dim reader As SqlDataReader = .ExecuteReader()
                    ' Rows whose name matches none of the three are ignored, and a repeated name
                    ' leaves the last row's value. A missing setting leaves its control at its
                    ' markup default.
                    Do While reader.Read()

                        Dim settingName As String = CType(reader("SettingName"), String)

                        If settingName = "Authorize.Net ID" Then
                            txtID.Text = CType(reader("SettingValue"), String)
                        ElseIf settingName = "Transaction Key" Then
                            txtTKey.Text = CType(reader("SettingValue"), String)
                        ElseIf settingName = "Тестовый режим" Then
                            ' The stored value must convert to Boolean. If it does not, the
                            ' exception is caught below and Save is disabled.
                            chkIsTest.Checked = CType(reader("SettingValue"), Boolean)
                        End If

                    Loop
                    reader.Close()

                End With
                conn.Close()

            Catch ex As Exception
                lblError.Text = ex.Message
                lblError.Visible = True
                ' Disabling Save keeps a partly loaded form from writing blank or default values
                ' over the stored settings.
                btnSave.Enabled = False
            Finally
                ' Close runs on both paths. Calling it again after the earlier Close has no
                ' further effect.
                conn.Close()
            End Try
        End If
    End Sub

    Protected Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        ' Saving is blocked in demo mode unless debug mode is also on.
        If (Session("isDemoMode") = True And Session("isDebug") = False) Then
            lblError.Text = Resources.Resource.Admin_PaymentMethods_FuncNotAvailable
            lblError.Visible = True
            Return
        End If

        Dim conn As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        Try
            conn.Open()

            Dim cmd As New SqlCommand
            With cmd
                .Connection = conn

                ' Module enable state    
                .CommandText = "[Settings].[sp_UpdateModuleEnableState]"
                .CommandType = CommandType.StoredProcedure

                .Parameters.AddWithValue("@ModuleID", 10)
                .Parameters.AddWithValue("@Enabled", chkModuleEnabled.Checked)

                .ExecuteNonQuery()

                If (chkModuleEnabled.Checked = False) Then
                    .CommandText = "[Settings].[sp_SetDefaultPaymentModule]"
                    .CommandType = CommandType.StoredProcedure

                    ' This drops @ModuleID and @Enabled, so only @PaymentModuleID is sent to this
                    ' procedure.
                    .Parameters.Clear()

                    .Parameters.AddWithValue("@PaymentModuleID", 10)

                    .ExecuteNonQuery()
                End If

                ' Update settings
                .CommandText = "[Settings].[sp_UpdateModuleSettings]"
                .CommandType = CommandType.StoredProcedure

                ' This clear is needed even when the branch above was skipped, because @ModuleID
                ' and @Enabled are still attached.
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleID", 10)
                ' These setting names must match the ones Page_Load compares against, or saved
                ' values will not be shown on the next load.
                .Parameters.AddWithValue("@SettingName", "Authorize.Net ID")
                .Parameters.AddWithValue("@SettingValue", txtID.Text)
                .ExecuteNonQuery()

                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleID", 10)
                .Parameters.AddWithValue("@SettingName", "Transaction Key")
                .Parameters.AddWithValue("@SettingValue", txtTKey.Text)
                .ExecuteNonQuery()

                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleID", 10)
                .Parameters.AddWithValue("@SettingName", "Тестовый режим")
                .Parameters.AddWithValue("@SettingValue", chkIsTest.Checked)
                .ExecuteNonQuery()

            End With
            conn.Close()

        Catch ex As Exception
            ' No transaction wraps these calls, so any that finished before the error stay
            ' applied.
            lblError.Text = ex.Message
            lblError.Visible = True
        Finally
            conn.Close()
        End Try

        ' This runs after the connection is closed, whether the save succeeded or failed.
        Master.LoadPaymentMethods()
    End Sub
End Class
