' Admin page for one shipping module, addressed as module ID 2, whose only setting is a fixed
' shipping price. Page_Load fills the enabled checkbox and the price box on the first request.
' btnSave_Click writes the enabled flag and, if the module was turned off, makes module ID 1 the
' default. It then stores the price by setting name and calls Master.LoadShippingMethods. Errors
' in either handler are rethrown once Finally has closed the connection.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Configuration
Imports System.Web.Security
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.Profile

Partial Class Admin_ShippingMethod_FixedPrice
    Inherits System.Web.UI.Page

    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Page.Title = Session("ShopName") & " - " & Resources.Resource.Admin_ShippingMethod_FixedPrice_SubHeader

        If Not Page.IsPostBack Then

            'Selecting current settings
            Dim objConnection As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
            Try
                objConnection.Open()
                Dim objCommand As New SqlCommand

                With objCommand
                    .Connection = objConnection

                    'getting visible state
                    .CommandText = "[Settings].[sp_GetShippingModuleEnableState]"
                    .CommandType = CommandType.StoredProcedure
                    .Parameters.AddWithValue("@ModuleID", 2)
                    ' A DBNull result is read as not enabled.
                    Dim oEnabled As Object = .ExecuteScalar
                    ' Nothing also leaves the box unchecked, and any other value goes through
                    ' CBool, so 1 checks it and 0 clears it.
                    chkModuleEnabled.Checked = (oEnabled IsNot Nothing AndAlso Not IsDBNull(oEnabled) AndAlso CBool(oEnabled))
                    ' Cleared so the settings procedure gets only its own @ModuleID.
                    .Parameters.Clear()

                    'setting current values as selected
                    .CommandText = "[Settings].[sp_GetShippingModuleSettings]"
                    .CommandType = CommandType.StoredProcedure
                    .Parameters.AddWithValue("@ModuleID", 2)
                    Dim drSettings As SqlDataReader = .ExecuteReader

                    Dim sName As String
                    While drSettings.Read
                        sName = drSettings("SettingName")
                        ' Only the row named exactly as in btnSave_Click is used, and other names
                        ' are ignored; if there is no such row, the box stays empty.
                        Select Case sName
                            Case "Стоимость доставки"
                                txtFixedShippingPrice.Text = drSettings("SettingValue")
                        End Select
                    End While
                    drSettings.Close()
                End With
                objConnection.Close()
            Catch ex As Exception
                ' The bare Throw keeps the original stack trace, and Finally still closes the
                ' connection.
                Throw
            Finally
                objConnection.Close()
            End Try

        End If
    End Sub

    Protected Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim objConnection As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)

        ' Open is inside Try here, so a failed open also reaches Finally.
        Try
            objConnection.Open()
            Dim objCommand As New SqlCommand

            With objCommand
                .Connection = objConnection

                'enabling / disabling module
                .CommandText = "[Settings].[sp_UpdateShippingModuleEnableState]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.AddWithValue("@ModuleID", 2)
                .Parameters.AddWithValue("@Enabled", chkModuleEnabled.Checked)
                .ExecuteNonQuery()

                'модуль не включен по умолчанию.
                If Not chkModuleEnabled.Checked Then
                    ' When this module is disabled, ID 1 becomes the default shipping module; the
                    ' parameters are cleared so @ModuleID and @Enabled are not sent with it.
                    .CommandText = "[Settings].[sp_SetDefaultShippingModule]"
                    .CommandType = CommandType.StoredProcedure
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@ShippingModuleID", 1)
                    .ExecuteNonQuery()
                End If

                'updating settings
                .CommandText = "[Settings].[sp_UpdateShippingModuleSettings]"
                .CommandType = CommandType.StoredProcedure

                ' This Clear is needed on both paths, because the enable-state parameters remain
                ' when the module stays enabled.
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleID", 2)
                .Parameters.AddWithValue("@SettingName", "Стоимость доставки")
                ' The price is stored as typed, with no parsing or format check.
                .Parameters.AddWithValue("@SettingValue", txtFixedShippingPrice.Text)
                .ExecuteNonQuery()
            End With

            objConnection.Close()
        Catch ex As Exception
            Throw
        Finally
            objConnection.Close()
        End Try

        ' Runs only when the save succeeded, because the Catch above passes any exception on.
        Master.LoadShippingMethods()

    End Sub

End Class
