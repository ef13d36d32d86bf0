Imports System.Data.SqlClient
Imports System.Configuration

''' <summary>
''' The settings of payment module 1, the bill (Bill.aspx prints them): the admin menu's "Bill" item opens it.
''' Each setting is stored under the name Bill.aspx reads it by.
''' </summary>
Public Partial Class Admin_PaymentMethods_Bill
    Inherits System.Web.UI.Page

    Protected WithEvents chkModuleEnabled As CheckBox
    Protected WithEvents txtCompanyName As TextBox
    Protected WithEvents txtAccount As TextBox
    Protected WithEvents txtINN As TextBox
    Protected WithEvents txtKPP As TextBox
    Protected WithEvents txtBankName As TextBox
    Protected WithEvents txtCorrAccount As TextBox
    Protected WithEvents txtBIK As TextBox
    Protected WithEvents txtCurrency As TextBox
    Protected WithEvents lblError As Label
    Protected WithEvents btnSave As Button

    ''' <summary>
    ''' Typed access to the admin master page, used after saving to call LoadPaymentMethods.
    ''' </summary>
    Public Shadows ReadOnly Property Master() As Global.MasterPageAdmin
        Get
            Return CType(MyBase.Master, Global.MasterPageAdmin)
        End Get
    End Property

    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    ''' <summary>The setting names of module 1, as Bill.aspx reads them, with the boxes that show them.</summary>
    Private Function Settings() As Dictionary(Of String, TextBox)
        ' A fresh dictionary is built on each call and used by both load and save, so the names
        ' read and the names written are the same eight. The keys are resource text, and two
        ' entries with equal text would make the initializer throw.
        Return New Dictionary(Of String, TextBox) From {
            {Resources.Resource.Client_Bill_CompanyName, txtCompanyName}, {Resources.Resource.Client_Bill_CalcAccount, txtAccount},
            {Resources.Resource.Client_Bill_INN, txtINN}, {Resources.Resource.Client_Bill_KPP, txtKPP},
            {Resources.Resource.Client_Bill_BankName, txtBankName}, {Resources.Resource.Client_Bill_CorrAccount, txtCorrAccount},
            {Resources.Resource.Client_Bill_BIK, txtBIK}, {Resources.Resource.Client_Bill_CurrencyLuggage, txtCurrency}}
    End Function

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Page.Title = Session("ShopName") & " - " & Resources.Resource.Admin_PaymentMethods_PaymentModule & " " & Resources.Resource.Admin_PaymentMethods_Bill_Header

        ' Boxes are filled only on the first request. On a postback they keep what the admin
        ' typed, which is what btnSave_Click writes.
        If (IsPostBack = False) Then
            Dim myConnection As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
            Try
                myConnection.Open()
                Dim myCommand As New SqlCommand
                With myCommand
                    .Connection = myConnection
                    .CommandText = "[Settings].[sp_GetModuleEnableState]"
                    .CommandType = CommandType.StoredProcedure
                    .Parameters.AddWithValue("@ModuleID", 1)
                    ' A procedure returning no row gives Nothing, which CType turns into False, so
                    ' the box then shows the module as disabled.
                    chkModuleEnabled.Checked = CType(.ExecuteScalar(), Boolean)

                    ' The command is reused, so the old parameters must go before the settings
                    ' query adds @ModuleID again.
                    .Parameters.Clear()
                    .CommandText = "[Settings].[sp_GetModuleSettings]"
                    .Parameters.AddWithValue("@ModuleID", 1)
                    Dim boxes = Settings()
                    Dim myReader As SqlDataReader = .ExecuteReader()
                    While myReader.Read
                        ' Rows whose SettingName is not a key of the dictionary are ignored, and a
                        ' NULL SettingValue makes CStr throw and ends in the Catch below.
                        If boxes.ContainsKey(CStr(myReader("SettingName"))) Then boxes(CStr(myReader("SettingName"))).Text = CStr(myReader("SettingValue"))
                    End While
                    myReader.Close()
                End With
            Catch exc As Exception
                ' Any load failure shows its message and disables Save, so boxes left blank cannot
                ' be written over the stored settings.
                lblError.Text = exc.Message
                lblError.Visible = True
                btnSave.Enabled = False
            Finally
                myConnection.Close()
            End Try
        End If
    End Sub

    Protected Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click

        ' In demo mode saving is blocked unless debug is also on.
        If Session("isDemoMode") = True And Session("isDebug") = False Then
            lblError.Text = Resources.Resource.Admin_PaymentMethods_FuncNotAvailable
            lblError.Visible = True
            Exit Sub
        End If
        Dim myConnection As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)

        Try
            myConnection.Open()
            Dim myCommand As New SqlCommand
            With myCommand
                .Connection = myConnection
                ' The enabled state is stored before the settings. No transaction joins these
                ' writes, so an error partway keeps what was already written.
                .CommandText = "[Settings].[sp_UpdateModuleEnableState]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.AddWithValue("@ModuleID", 1)
                .Parameters.AddWithValue("@Enabled", chkModuleEnabled.Checked)
                .ExecuteNonQuery()

                If (chkModuleEnabled.Checked = False) Then
                    ' Runs only when the box is unchecked, passing this module's ID 1.
                    .CommandText = "[Settings].[sp_SetDefaultPaymentModule]"
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@PaymentModuleID", 1)
                    .ExecuteNonQuery()
                End If 'module disabled

                ' CommandText is set once. Each pass clears the parameters and adds all three
                ' again, writing one call per dictionary entry, eight in all.
                .CommandText = "[Settings].[sp_UpdateModuleSettings]"
                For Each setting In Settings()
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@ModuleID", 1)
                    .Parameters.AddWithValue("@SettingName", setting.Key)
                    .Parameters.AddWithValue("@SettingValue", setting.Value.Text)
                    .ExecuteNonQuery()
                Next
            End With
        Catch exc As Exception
            ' The error is shown and the page stays as it is; the Finally closes the connection
            ' either way.
            lblError.Text = exc.Message
            lblError.Visible = True
        Finally
            myConnection.Close()
        End Try
        ' Called after the Finally, so the master's payment list is reloaded whether or not the
        ' save succeeded.
        Master.LoadPaymentMethods()
    End Sub
End Class
