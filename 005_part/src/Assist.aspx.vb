' Admin page for a payment module that reads and writes the module's enabled flag and two settings
' through stored procedures, always with module ID 9. On first load, Page_Load fills the
' checkboxes and text box from the database. On save, btnSave_Click writes the enabled state,
' calls sp_SetDefaultPaymentModule if the module was switched off, writes both settings, and then
' asks the master page to reload its payment method list. Each handler opens its own connection
' and shows any exception message in lblError.
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Data.SqlClient
Imports System.Configuration

Partial Class Admin_PaymentMethods_Assist
    Inherits Page

    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Page.Title = Session("ShopName") & " - " & Resources.Resource.Admin_PaymentMethods_PaymentModule & " " & Resources.Resource.Admin_PaymentMethods_Assist_Header
        ' Runs only on the first request, so on a postback the controls keep what the user typed,
        ' and btnSave_Click reads those values.
        If (Not IsPostBack) Then
            Dim myCon As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
            Try

                myCon.Open()
                Dim com As New SqlClient.SqlCommand

                With com
                    .Connection = myCon
                    .CommandText = "[Settings].[sp_GetModuleEnableState]"
                    .CommandType = CommandType.StoredProcedure

                    .Parameters.Clear()
                    .Parameters.AddWithValue("@ModuleID", 9)
                    ' ExecuteScalar returns the first column of the first row, which is converted
                    ' to Boolean for the checkbox.
                    chkModuleEnabled.Checked = CType(.ExecuteScalar, Boolean)

                    ' Clearing the parameters lets the same command object run the second
                    ' procedure without the earlier @ModuleID.
                    .Parameters.Clear()
                    .CommandText = "[Settings].[sp_GetModuleSettings]"
                    .CommandType = CommandType.StoredProcedure
                    .Parameters.AddWithValue("@ModuleID", 9)

                    Dim reader As SqlDataReader = .ExecuteReader()
                    While reader.Read
                        ' Rows are matched on the exact setting name, which must equal the names
                        ' written in btnSave_Click. Other names are ignored, and a setting with no
                        ' row leaves its control at its markup default.
                        Select Case CType(reader.Item("SettingName"), String)
                            Case "Shop_IDP"
                                txtID.Text = CType(reader.Item("SettingValue"), String)
                            Case "Режим предварительной авторизации"
                                chkPreAuth.Checked = CType(reader.Item("SettingValue"), Boolean)
                        End Select
                    End While
                    reader.Close()

                End With

                myCon.Close()
            Catch ex As Exception
                lblError.Text = ex.Message
                lblError.Visible = True
            Finally
                ' This also runs after an error; closing an SqlConnection that is already closed
                ' raises no error, so the double close is harmless.
                myCon.Close()

            End Try
        End If
    End Sub

    Protected Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        ' Saving is refused in demo mode unless the debug flag is also set. For example,
        ' isDemoMode True with isDebug False shows the message and writes nothing.
        If Session("isDemoMode") = True And Session("isDebug") = False Then
            lblError.Text = Resources.Resource.Admin_PaymentMethods_FuncNotAvailable
            lblError.Visible = True
            Return
        End If

        Dim myCon As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        Try

            myCon.Open()
            Dim com As New SqlClient.SqlCommand()

            With com
                .Connection = myCon
                .CommandText = "[Settings].[sp_UpdateModuleEnableState]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.AddWithValue("@ModuleID", 9)
                .Parameters.AddWithValue("@Enabled", chkModuleEnabled.Checked)

                .ExecuteNonQuery()

                ' Parameters are cleared first because @Enabled from the previous call is still
                ' attached and this procedure takes only @PaymentModuleID.
                If chkModuleEnabled.Checked = False Then
                    .CommandText = "[Settings].[sp_SetDefaultPaymentModule]"
                    .CommandType = CommandType.StoredProcedure
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@PaymentModuleID", 9)
                    .ExecuteNonQuery()
                End If

                ' Each setting is written in its own call with its name and value, using the same
                ' names that Page_Load matches.
                .CommandText = "[Settings].[sp_UpdateModuleSettings]"
                .CommandType = CommandType.StoredProcedure

                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleID", 9)
                .Parameters.AddWithValue("@SettingName", "Shop_IDP")
                .Parameters.AddWithValue("@SettingValue", txtID.Text)
                .ExecuteNonQuery()

                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleID", 9)
                .Parameters.AddWithValue("@SettingName", "Режим предварительной авторизации")
                .Parameters.AddWithValue("@SettingValue", chkPreAuth.Checked)
                .ExecuteNonQuery()

            End With

            myCon.Close()

        Catch ex As Exception
            lblError.Text = ex.Message
            lblError.Visible = True

        Finally

            myCon.Close()

        End Try

        ' This sits outside the Try, so the master page reloads its payment method list even when
        ' a save step failed and the error label is showing.
        Master.LoadPaymentMethods()

    End Sub

End Class
