' Lets an administrator view and change one payment module's enabled flag and its single stored ID
' setting. On first load, stored procedures read both values into the checkbox and text box. On
' save, both are written back under the same module ID, using one connection and one reused
' command. Errors from either path appear in the error label instead of propagating. After a save
' that passes the demo-mode check, the master page's payment method list is reloaded.
Imports System.Data.SqlClient
Imports System.Configuration

Public Partial Class Admin_PaymentMethods_WorldPay
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Culture has to be set here because this override runs before the page reads localized
    ''' resources for its title and controls.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub


    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Page.Title = Session("ShopName") & " - " & Resources.Resource.Admin_PaymentMethods_PaymentModule & " " & Resources.Resource.Admin_PaymentMethods_WorldPay_Header

        ' Values load only on the first request, so a postback keeps the user's edits instead of
        ' overwriting them with stored values.
        If (IsPostBack = False) Then
            Dim myConnection As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)

            Try
                Dim myCommand As SqlCommand
                Dim myReader As SqlDataReader
                myConnection.Open()
                myCommand = New SqlCommand
                With myCommand
                    .Connection = myConnection
                    .CommandText = "[Settings].[sp_GetModuleEnableState]"
                    .CommandType = CommandType.StoredProcedure
                    .Parameters.AddWithValue("@ModuleID", 14)
                    ' ExecuteScalar takes the first column of the first row, and CType turns it
                    ' into the checkbox state.
                    chkModuleEnabled.Checked = CType(.ExecuteScalar(), Boolean)

                    ' The command is reused, so clearing the parameters stops @ModuleID from being
                    ' added twice for the next procedure.
                    .Parameters.Clear()
                    .CommandText = "[Settings].[sp_GetModuleSettings]"
                    .CommandType = CommandType.StoredProcedure
                    .Parameters.AddWithValue("@ModuleID", 14)
                    myReader = .ExecuteReader()
                    While myReader.Read
                        Dim tName As String
                        tName = CStr(myReader.Item("SettingName"))
                        ' Rows are name/value pairs, and only the ID row is mapped. Other names
                        ' are ignored, and if a name repeats, the last row read wins.
                        Select Case tName
                            Case "WorldPay ID"
                                txtID.Text = CStr(myReader.Item("SettingValue"))

                        End Select
                    End While
                    myReader.Close()
                End With
                myConnection.Close()
            Catch exc As Exception
                lblError.Text = exc.Message
                lblError.Visible = True
            Finally
                ' Close runs here even after an exception, and calling it again on an already
                ' closed connection does nothing.
                myConnection.Close()
            End Try
        End If
    End Sub

    Protected Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click

        ' Demo sessions cannot save unless debug is also on. The early exit also skips the master
        ' page reload at the end.
        If Session("isDemoMode") = True And Session("isDebug") = False Then
            lblError.Text = Resources.Resource.Admin_PaymentMethods_FuncNotAvailable
            lblError.Visible = True
            Exit Sub
        End If
        Dim myConnection As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)

        Try
            Dim myCommand As SqlCommand

            myConnection.Open()
            myCommand = New SqlCommand
            With myCommand
                .Connection = myConnection
                .CommandText = "[Settings].[sp_UpdateModuleEnableState]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.AddWithValue("@ModuleID", 14)
                .Parameters.AddWithValue("@Enabled", chkModuleEnabled.Checked)
                .ExecuteNonQuery()

                ' When the module is unchecked, this procedure runs with the module ID. The clear
                ' first drops @Enabled, which the procedure does not take.
                If (chkModuleEnabled.Checked = False) Then
                    .CommandText = "[Settings].[sp_SetDefaultPaymentModule]"
                    .CommandType = CommandType.StoredProcedure
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@PaymentModuleID", 14)
                    .ExecuteNonQuery()
                End If 'module disabled

                .CommandText = "[Settings].[sp_UpdateModuleSettings]"
                .CommandType = CommandType.StoredProcedure

                ' The clear runs whichever branch came before, so the parameter list is always
                ' exactly these three.
                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleID", 14)
                .Parameters.AddWithValue("@SettingName", "WorldPay ID")
                .Parameters.AddWithValue("@SettingValue", txtID.Text)
                .ExecuteNonQuery()
            End With
            myConnection.Close()
        Catch exc As Exception
            lblError.Text = exc.Message
            lblError.Visible = True
        Finally
            myConnection.Close()
        End Try
        ' This call sits outside the Try block, so it runs even when a save step failed.
        Master.LoadPaymentMethods()
    End Sub
End Class
