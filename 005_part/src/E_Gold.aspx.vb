' Admin page that edits one payment module, addressed as module ID 12 in every stored procedure it
' calls. On the first request it reads the module's enabled flag and its name/value settings into
' a checkbox, a currency list and an account box. On save it writes the flag and then each setting
' by name. Both handlers open their own connection and reuse one SqlCommand, clearing its
' parameters between procedures.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Configuration
Imports System.Web.Security
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.Profile

Partial Class Admin_PaymentMethods_E_Gold
    Inherits System.Web.UI.Page

    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Page.Title = Session("ShopName") & " - " & Resources.Resource.Admin_PaymentMethods_PaymentModule & " " & Resources.Resource.Admin_PaymentMethods_E_Gold_Header

        ' Settings load only on the first request, because on postbacks the controls keep the
        ' user's edits in view state and a reload would overwrite them.
        If Not Page.IsPostBack Then
            'selecting related data into titles
            cboCurrency.DataBind()

            'Selecting current settings
            Dim objConnection As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
            Try
                objConnection.Open()
                Dim objCommand As New SqlCommand

                With objCommand
                    .Connection = objConnection

                    'getting "enabled" flag value
                    .CommandText = "[Settings].[sp_GetModuleEnableState]"
                    .CommandType = CommandType.StoredProcedure
                    .Parameters.AddWithValue("@ModuleID", 12)
                    chkModuleEnabled.Checked = .ExecuteScalar
                    ' Cleared so the next procedure does not get a second @ModuleID parameter.
                    .Parameters.Clear()

                    'setting current values as selected
                    .CommandText = "[Settings].[sp_GetModuleSettings]"
                    .CommandType = CommandType.StoredProcedure
                    .Parameters.AddWithValue("@ModuleID", 12)
                    Dim drSettings As SqlDataReader = .ExecuteReader

                    Dim sName As String
                    While drSettings.Read
                        sName = drSettings("SettingName")
                        Select Case sName
                            Case "Валюта ""Доллары США"" в Вашем магазине"
                                Dim i As Integer
                                ' This matches on item Value, so the list must already be bound,
                                ' which is done at the top of this block; if no item matches, the
                                ' default selection stays, and if several match, the last one
                                ' wins.
                                For i = 0 To cboCurrency.Items.Count - 1
                                    If cboCurrency.Items(i).Value = CStr(drSettings("SettingValue")) Then cboCurrency.SelectedIndex = i
                                Next i
                            Case "E-Gold account ID"
                                txtID.Text = drSettings("SettingValue")
                        End Select
                    End While
                    drSettings.Close()
                End With

                objConnection.Close()
            Catch ex As Exception
                ' A load failure shows the message and disables Save, so a form that was not
                ' filled from the database cannot be written over the stored settings.
                lblError.Text = ex.Message
                lblError.Visible = True
                btnSave.Enabled = False
            Finally
                objConnection.Close()
            End Try

        End If

    End Sub

    Protected Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Saving is refused in demo mode unless debug is also set, and nothing is written then.
        If Session("isDemoMode") = True And Session("isDebug") = False Then
            lblError.Text = Resources.Resource.Admin_PaymentMethods_FuncNotAvailable
            lblError.Visible = True
            Return
        End If
        Dim objConnection As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        objConnection.Open()
        ' There is no Catch, so a database error propagates after Finally closes the connection,
        ' and Master.LoadPaymentMethods is skipped.
        Try

        Dim objCommand As New SqlCommand

        With objCommand
            .Connection = objConnection

            'enabling / disabling module
            .CommandText = "[Settings].[sp_UpdateModuleEnableState]"
            .CommandType = CommandType.StoredProcedure
            .Parameters.AddWithValue("@ModuleID", 12)
            .Parameters.AddWithValue("@Enabled", chkModuleEnabled.Checked)
            .ExecuteNonQuery()

            'модуль не включен по умолчанию.
            If Not chkModuleEnabled.Checked Then
                ' This runs only when the module is being disabled, and passes this module's own
                ' ID 12; the parameters are cleared first so @ModuleID and @Enabled are not sent
                ' too.
                .CommandText = "[Settings].[sp_SetDefaultPaymentModule]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@PaymentModuleID", 12)
                .ExecuteNonQuery()
            End If

            'updating settings
            .CommandText = "[Settings].[sp_UpdateModuleSettings]"
            .CommandType = CommandType.StoredProcedure

            ' This Clear is needed on both paths, because when the box is checked the command
            ' still holds @ModuleID and @Enabled.
            .Parameters.Clear()
            .Parameters.AddWithValue("@ModuleID", 12)
            ' This name must equal the Case string in Page_Load exactly, or the saved value will
            ' not show on the next load.
            .Parameters.AddWithValue("@SettingName", "Валюта ""Доллары США"" в Вашем магазине")
            .Parameters.AddWithValue("@SettingValue", cboCurrency.SelectedValue)
            .ExecuteNonQuery()

            .Parameters.Clear()
            .Parameters.AddWithValue("@ModuleID", 12)
            .Parameters.AddWithValue("@SettingName", "E-Gold account ID")
            .Parameters.AddWithValue("@SettingValue", txtID.Text)
            .ExecuteNonQuery()
        End With

        objConnection.Close()
        Finally
            objConnection.Close()
        End Try

        Master.LoadPaymentMethods()

    End Sub

End Class
