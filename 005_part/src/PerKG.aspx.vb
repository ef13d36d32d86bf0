' Manages the admin settings for shipping module 3, whose only stored setting is a price per
' kilogram. On the first request, Page_Load reads the module's enabled flag and that price through
' stored procedures into the checkbox and textbox. btnSave_Click writes them back in a fixed
' order. Each handler opens its own connection and reuses one SqlCommand, clearing parameters
' between calls. Errors are shown through msgErr instead of being thrown to the caller.
Imports Microsoft.VisualBasic
Imports System.Data
Imports System.Data.SqlClient
Imports System.Configuration

Partial Class Admin_ShippingMethod_PerKG
    Inherits System.Web.UI.Page


    ''' <summary>
    ''' Sets the culture for the request before controls are created, by delegating to the shared
    ''' culture helper.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    ''' <summary>
    ''' With Clean set to True the label is hidden and its text emptied; with False it is only
    ''' hidden and keeps its text.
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
    ''' Shows the label and puts a line break before the text, so the message starts below the
    ''' content before it.
    ''' </summary>
    Private Sub msgErr(ByVal messageText As String)
        Message.Visible = True
        Message.Text = "<br/>" & messageText
    End Sub

    ''' <summary>
    ''' The title is rebuilt on every request. Database reads run only on the first request, so on a
    ''' postback the controls keep what the user typed and the save sends those values.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Page.Title = Session("ShopName") & " - " & Resources.Resource.Admin_ShippingMethod_PerKG_SubHeader

        If Not IsPostBack Then
            Dim sqlConnection As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
            Try
                sqlConnection.Open()

                Dim sqlCommand As New SqlCommand
                With sqlCommand
                    .Connection = sqlConnection

                    'Getting module state
                    .CommandText = "[Settings].[sp_GetShippingModuleEnableState]"
                    .CommandType = CommandType.StoredProcedure

                    .Parameters.AddWithValue("@ModuleID", 3)
                    ' A database null makes CBool throw. The Catch then shows the message and
                    ' disables Save, so the page cannot write back settings that were only partly
                    ' loaded.
                    chkModuleEnabled.Checked = CBool(.ExecuteScalar())
                    ' The command is reused, so clearing here keeps @ModuleID from being added
                    ' twice to the next call.
                    .Parameters.Clear()

                    'Getting module configurations
                    .CommandText = "[Settings].[sp_GetShippingModuleSettings]"
                    .CommandType = CommandType.StoredProcedure

                    .Parameters.AddWithValue("@ModuleID", 3)
                    Dim reader As SqlDataReader = .ExecuteReader()

                    Dim name As String

                    'getting properties
                    While reader.Read()
                        ' Only the row with exactly this setting name is used and all other rows
                        ' are ignored. If several rows match, the last one wins; if none match,
                        ' the textbox keeps its markup value.
                        name = CStr(reader.Item("SettingName"))

                        Select Case name

                            Case "Стоимость доставки 1 кг."
                                txt1kgPrice.Text = CStr(reader.Item("SettingValue"))
                        End Select
                    End While

                    reader.Close()
                End With

                sqlConnection.Close()
            Catch ex As Exception
                msgErr(ex.Message & " atPage_Load")
                btnSave.Enabled = False
                Return
            Finally
                ' Calling Close on a connection that is already closed does nothing. This Finally
                ' also runs after the early Return in Catch.
                sqlConnection.Close()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Writes in order: the enabled flag, then (only when unchecked) the default shipping module
    ''' reset to ID 1, then the price text exactly as typed with no numeric check. The master's list
    ''' is reloaded only if every call succeeds, because an exception jumps past it.
    ''' </summary>
    Protected Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        Dim sqlConnection As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        Try
            sqlConnection.Open()
            Dim sqlCommand As New SqlCommand
            With sqlCommand

                'Setting enable state
                .Connection = sqlConnection
                .CommandText = "[Settings].[sp_UpdateShippingModuleEnableState]"
                .CommandType = CommandType.StoredProcedure

                .Parameters.AddWithValue("@ModuleID", 3)
                .Parameters.AddWithValue("@Enabled", chkModuleEnabled.Checked)
                .ExecuteNonQuery()

                'delete default shippingmethodID
                If chkModuleEnabled.Checked = False Then
                    .CommandText = "[Settings].[sp_SetDefaultShippingModule]"
                    .CommandType = CommandType.StoredProcedure

                    .Parameters.Clear()
                    .Parameters.AddWithValue("@ShippingModuleID", 1)
                    .ExecuteNonQuery()
                End If


                'Setting module configurations

                .CommandText = "[Settings].[sp_UpdateShippingModuleSettings]"
                .CommandType = CommandType.StoredProcedure

                .Parameters.Clear()
                .Parameters.AddWithValue("@ModuleID", 3)
                ' This name must match the literal in Page_Load, or the saved value will not be
                ' found on the next load.
                .Parameters.AddWithValue("@SettingName", "Стоимость доставки 1 кг.")
                .Parameters.AddWithValue("@SettingValue", txt1kgPrice.Text)
                .ExecuteNonQuery()
                
            End With

            sqlConnection.Close()
            Master.LoadShippingMethods()
        Catch ex As Exception
            sqlConnection.Close()
            msgErr(ex.Message & " atbtnSave_Click")

        Finally
            sqlConnection.Close()
        End Try
    End Sub
End Class
