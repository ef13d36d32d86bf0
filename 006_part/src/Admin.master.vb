Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports System.Collections.Generic
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.WebControls.WebControl
Imports System.Web
Imports System.Configuration
Imports System.Web.Security


Partial Public Class MasterPageAdmin
    Inherits System.Web.UI.MasterPage

    'Очистка меседжа
    Private Sub msgErr(ByVal Clean As Boolean)
        ' Passing True hides the label and wipes its text; passing False only hides it and keeps
        ' the old text.
        If Clean Then
            Me.Message.Visible = False
            Me.Message.Text = ""
        Else
            Me.Message.Visible = False
        End If
    End Sub
    'Добавление меседжа в Лейбл
    Private Sub msgErr(ByVal messageText As String)
        Me.Message.Visible = True
        ' The label text is written out as markup, so the leading break puts each message on its
        ' own line, and each call replaces any earlier message.
        Me.Message.Text = "<br/>" & messageText
    End Sub
    'Проверка на наличие сообщений об ошибках
    Private Function msgErr() As Boolean
        ' Visibility doubles as the error flag: any msgErr(text) call since the last msgErr(True)
        ' makes this return True.
        Return Me.Message.Visible
    End Function

    Protected Sub Menu1_MenuItemClick(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.MenuEventArgs) Handles Menu1.MenuItemClick
        Try
            ' Payment submenu items carry the method name as their value (see LoadPaymentMethods),
            ' so these cases match names such as "PayPal".
            Select Case Menu1.SelectedItem.Value
                Case "Bill"
                    Response.Redirect("PaymentMethods_Bill.aspx")
                Case "PayPal"
                    Response.Redirect("PaymentMethods_PayPal.aspx")
                Case "Authorize.Net"
                    Response.Redirect("PaymentMethods_Authorize.aspx")
                Case "2checkout"
                    Response.Redirect("PaymentMethods_2checkout.aspx")
                Case "VeriSign"
                    Response.Redirect("PaymentMethods_VeriSign.aspx")
                Case "E-Gold"
                    Response.Redirect("PaymentMethods_E_Gold.aspx")
                Case "WorldPay"
                    Response.Redirect("PaymentMethods_WorldPay.aspx")
            End Select

            ' Shipping submenu items carry the ModuleID as their value, so "2" opens the
            ' fixed-price page while "3" and "4" share the per-KG page.
            Select Case Menu1.SelectedItem.Value
                Case "2"
                    Response.Redirect("ShippingMethod_FixedPrice.aspx")
                Case "4"
                    Response.Redirect("ShippingMethod_PerKG.aspx")
                Case "3"
                    Response.Redirect("ShippingMethod_PerKG.aspx")
            End Select


        Catch ex As Exception
            msgErr("Page not found. ex: " & ex.Message)
        End Try
    End Sub

    Protected Sub lnkBackToMainPart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkBackToMainPart.Click
        ' The target is built by plain concatenation, so ClientFolder must be empty or end with a
        ' slash; for example "shop/" gives "../shop/Default.aspx".
        Page.Response.Redirect("../" & Session("ClientFolder") & "Default.aspx")
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Try
            ' Clearing first means msgErr() later reflects only errors raised during this request.
            msgErr(True)
            If Me.Request.Cookies(clsSettings.GetCookieCollectionName) IsNot Nothing Then
                Dim cok As HttpCookie
                cok = Me.Request.Cookies(clsSettings.GetCookieCollectionName)
                ' Admin rights survive only when the cookie flag is "1" and the session already
                ' says "True", so a cookie alone cannot grant them.
                If cok("cUserAdmin") = "1" AndAlso CStr(Session("IsAdmin")) = "True" Then
                    Session("IsAdmin") = "True"
                Else
                    Session("IsAdmin") = "False"
                End If

            Else
                Session("IsAdmin") = "False"
            End If

            If Session("errOnAsax") = True Then
                Page.Response.Redirect("../" & Session("ClientFolder") & "err.aspx")
            End If

            ' Debug mode skips both the access-denied redirect and the removal of the "testSuper"
            ' item.
            If Session("isDebug") = True Then
                Me.lblIsDebug.Text = "&nbsp;&nbsp;&nbsp; (Режим отладки)"
                Me.lblIsDebug.Visible = True

                Me.Image1.ImageUrl = "images/logo_red.gif"

            Else
                Me.lblIsDebug.Visible = False

                If Session("IsAdmin") = "False" Then Response.Redirect("../" & Session("ClientFolder") & "AccessDenied.aspx")

                If Session("License") = False Then
                    Me.Image1.ImageUrl = "images/logo_grey.gif"

                Else
                    Me.Image1.ImageUrl = "images/logo.gif"

                End If

                Dim mMenuItm As New MenuItem
                Dim i As Integer = -1
                ' The loop must stop right after Remove, because changing a collection while For
                ' Each walks it throws on the next step.
                For Each mMenuItm In Menu1.Items
                    i += 1

                    Select Case mMenuItm.Value
                        Case "testSuper"
                            Menu1.Items.Remove(mMenuItm)
                            Exit For
                    End Select
                Next

            End If


            ' Both submenus are rebuilt on every load, in debug mode as well, after the access
            ' check.
            LoadPaymentMethods()
            LoadShippingMethods()


        Catch Ex As Exception
            msgErr(Ex.Message & " atLoad")
        End Try
    End Sub

    '''''''''''''''''''''''''''''''''''''''
    '' Function Name   : LoadPaymentMethods
    '' Description     : Load Payment Methods

    Public Sub LoadPaymentMethods()

        Dim conn As SqlConnection = New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        Dim command As SqlCommand
        Dim reader As SqlDataReader

        Try

            ' Items(4).ChildItems(1) is the payment submenu; it is emptied first so repeated loads
            ' on postback do not duplicate entries.
            Menu1.Items(4).ChildItems(1).ChildItems.Clear()

            '' list payment methods
            command = New SqlCommand
            With command
                .Connection = conn
                .CommandText = "SELECT * FROM Catalog.view_GetPaymentMethods ORDER BY OrderIndex"
                conn.Open()

                reader = .ExecuteReader()


                While reader.Read()
                    ' Rows named "-" are skipped and add no menu entry.
                    Select Case reader("Name").ToString
                        Case "-"
                        Case Else

                            If CBool(reader("Enabled")) Then

                                ' Only the display text gets the " (Enabled)" suffix; the value
                                ' stays the bare name, which Menu1_MenuItemClick compares against.
                                Menu1.Items(4).ChildItems(1).ChildItems.Add(New MenuItem(CStr(reader("Name")) + " (Enabled)", CStr(reader("Name"))))
                            Else

                                Menu1.Items(4).ChildItems(1).ChildItems.Add(New MenuItem(CStr(reader("Name")), CStr(reader("Name"))))
                            End If
                    End Select
                End While

                reader.Close()
                conn.Close()
            End With

        Catch Ex As Exception
            ' On failure the connection is closed here, and any items added before the error stay
            ' in the menu.
            conn.Close()
            msgErr(Ex.Message & " atLoadPaymentMethods")
        End Try
    End Sub

    '''''''''''''''''''''''''''''''''''''''
    '' Function Name   : LoadShippingMethods
    '' Description     : Load Shipping Methods

    Public Sub LoadShippingMethods()

        Dim conn As SqlConnection = New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        Dim command As SqlCommand
        Dim reader As SqlDataReader

        Try

            ' Items(4).ChildItems(2) is the shipping submenu, emptied for the same reason as the
            ' payment one.
            Menu1.Items(4).ChildItems(2).ChildItems.Clear()
            '' list Shipping methods
            command = New SqlCommand
            With command
                .Connection = conn
                .CommandText = "SELECT * FROM Catalog.view_GetShippingMethods ORDER BY OrderIndex"
                conn.Open()

                reader = .ExecuteReader()


                While reader.Read()

                    ' Rows with ModuleID 1 or 4 are left out, so only the other modules appear as
                    ' menu items.
                    Select Case reader("ModuleID").ToString
                        Case "1", "4"

                        Case Else
                            If CBool(reader("Enabled")) Then

                                ' The value is the ModuleID, not the name, which is what the
                                ' second Select in Menu1_MenuItemClick switches on.
                                Menu1.Items(4).ChildItems(2).ChildItems.Add(New MenuItem(CStr(reader("Name")) + " (Enabled)", CStr(reader("ModuleID"))))
                            Else

                                Menu1.Items(4).ChildItems(2).ChildItems.Add(New MenuItem(CStr(reader("Name")), CStr(reader("ModuleID"))))
                            End If

                    End Select

                End While

                reader.Close()
                conn.Close()
            End With

        Catch Ex As Exception
            conn.Close()
            msgErr(Ex.Message & " atLoadShippingMethods")
        End Try
    End Sub


    Protected Sub lnkExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkExit.Click
        Try
            ' Logging out clears the customer and empties the basket, then drops admin and debug
            ' flags.
            Session("Customer") = Nothing
            ' If the session holds no basket, the cast yields Nothing and Rows raises an error;
            ' the Catch reports it, and the later check then blocks the redirect.
            CType(Session("Basket"), Basket.BasketDataTable).Rows.Clear()
            Session("IsAdmin") = "False"
            ' Offer list and group discount go back to their session defaults, so prices no longer
            ' use the logged-out customer's settings.
            Session("OfferListID") = Session("DefaultOfferListID")
            Session("GroupDiscount") = Session("DefaultCustomerGroupDiscount")
            Session("isDebug") = False

            'Удаление кук 
            If (Me.Request.Cookies(clsSettings.GetCookieCollectionName) IsNot Nothing) Then
                Dim cok As HttpCookie
                ' A cookie cannot be deleted directly, so a same-named cookie dated one day back
                ' is sent and the browser discards it.
                cok = New HttpCookie(clsSettings.GetCookieCollectionName)
                cok.Expires = DateTime.Now.AddDays(-1)
                Me.Response.Cookies.Add(cok)
            End If

        Catch Ex As Exception
            msgErr(Ex.Message & " at lnkExit")
        End Try

        ' Page_Load has already run and may have set an error, so any error from this request
        ' keeps the user on the page where the message can be seen.
        If Not msgErr() Then
            Me.Response.Redirect("../" & Session("ClientFolder") & "default.aspx")
        End If
    End Sub

End Class
