Imports Microsoft.VisualBasic
Imports System
Imports System.Web
Imports System.Data
Imports System.Security.Cryptography
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports System.Configuration


Public Class SendMail

    ''' <summary>
    ''' Sends strText to every address in the semicolon-separated strTo, one message per address,
    ''' logging in with login and password, and then tries to send a copy to a fixed debug mailbox.
    ''' It returns the string "True" on success, or the exception message plus " at SendMail" on
    ''' failure, so callers must compare text rather than a Boolean.
    ''' </summary>
    Public Shared Function SendMail(ByVal strTo As String, ByVal strSubject As String, ByVal strText As String, ByVal IsBodyHtml As Boolean, ByVal smtpServer As String, ByVal login As String, ByVal password As String, ByVal emailFrom As String) As String
        Dim strErrMessage As String = ""

        Try
            Using client As New SmtpClient(smtpServer)
            ' UseDefaultCredentials is assigned before Credentials because setting it resets the
            ' Credentials property; swapping these two lines would drop the login.
            client.UseDefaultCredentials = False
            client.Credentials = New System.Net.NetworkCredential(login, password)
            client.DeliveryMethod = SmtpDeliveryMethod.Network


            Dim sendTo As String = ""

            For Each s As String In strTo.Split(New Char() {";"c})
                If s IsNot Nothing AndAlso Not String.IsNullOrEmpty(s) Then

                    sendTo += s + "; "

                    ' Each recipient gets a separate message, so no address sees the others. If
                    ' Send throws here, the loop stops. Addresses already served keep their mail,
                    ' and the outer Catch turns the error into the return text.
                    Using mail As New MailMessage(emailFrom, s, strSubject, strText)
                    mail.IsBodyHtml = IsBodyHtml
                    client.Send(mail)
                    End Using
                End If
            Next

            sendTo = sendTo.TrimEnd(";"c, " "c)

            ' The debug copy sits in its own Try with an empty Catch. A missing MailDebug key, for
            ' which AppSettingsReader throws, or a failed debug send therefore never changes the
            ' "True" result.
            Try
                Dim appSettings As New System.Configuration.AppSettingsReader
                Dim deb As String = CStr(appSettings.GetValue("MailDebug", GetType(String)))
                ' A non-empty MailDebug value appears in the subject as "SiteDebug [value]:
                ' subject"; an empty value still sends the copy, with "SiteDebug: " instead. In
                ' both branches the body gets the list of real recipients appended.
                If deb <> "" Then
                    strText = strText + String.Format("   [Отправленно по: {0}]", sendTo)
                    Using mail As New MailMessage(emailFrom, "maildebug@debug-host.example", "SiteDebug [" + deb + "]: " + strSubject, strText)
                    mail.IsBodyHtml = IsBodyHtml
                    client.Send(mail)
                    End Using
                Else
                    strText = strText + String.Format("   [Отправленно по: {0}]", sendTo)
                    Using mail As New MailMessage(emailFrom, "maildebug@debug-host.example", "SiteDebug: " + strSubject, strText)
                    mail.IsBodyHtml = IsBodyHtml
                    client.Send(mail)
                    End Using
                End If
            Catch ex As Exception

            End Try
            End Using

            ' Reached only when the recipient loop finished without an exception; the debug step
            ' cannot prevent it.
            strErrMessage = "True"

        Catch exp As Exception
            strErrMessage = exp.Message & " at SendMail"
        End Try

        Return strErrMessage
    End Function


    ''' <summary>
    ''' Follows the same flow as SendMail, but no credentials or delivery method are assigned, so
    ''' the SmtpClient keeps its default settings for both.
    ''' </summary>
    Public Shared Function SendMail2(ByVal strTo As String, ByVal strSubject As String, ByVal strText As String, ByVal IsBodyHtml As Boolean, ByVal smtpServer As String, ByVal emailFrom As String) As String
        Dim strErrMessage As String = ""

        Try
            Using client As New SmtpClient(smtpServer)

            Dim sendTo As String = ""

            For Each s As String In strTo.Split(New Char() {";"c})
                If s IsNot Nothing AndAlso Not String.IsNullOrEmpty(s) Then

                    sendTo += s + "; "

                    Using mail As New MailMessage(emailFrom, s, strSubject, strText)
                    mail.IsBodyHtml = IsBodyHtml
                    client.Send(mail)
                    End Using
                End If
            Next

            sendTo = sendTo.TrimEnd(";"c, " "c)

            Try
                Dim appSettings As New System.Configuration.AppSettingsReader
                Dim deb As String = CStr(appSettings.GetValue("MailDebug", GetType(String)))
                ' Unlike SendMail, this subject never includes the MailDebug value itself.
                If deb <> "" Then
                    strText += String.Format("   [Отправленно по: {0}]", sendTo)
                    Using mail As New MailMessage(emailFrom, "maildebug@debug-host.example", "SiteDebug:" + strSubject, strText)
                    mail.IsBodyHtml = IsBodyHtml
                    client.Send(mail)
                    End Using
                Else
                    strText += String.Format("   [Отправленно по: {0}]", sendTo)
                    Using mail As New MailMessage(emailFrom, deb, "SiteDebug:" + strSubject, strText)
                    mail.IsBodyHtml = IsBodyHtml
                    client.Send(mail)
                    End Using
                End If
            Catch ex As Exception

            End Try
            End Using

            strErrMessage = "True"

        Catch exp As Exception
            strErrMessage = exp.Message & " at SendMail"
        End Try

        Return strErrMessage
    End Function
    Public Shared Function BuildMail(clsParam As clsMailParam_OnSendMessage, strMessageText As String) As String
        Dim strBodyMessage As String = strMessageText


        Try


            Using sqlConn As New SqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
            Dim sqlCmd As SqlCommand
            sqlConn.Open()

            sqlCmd = New SqlCommand
            With sqlCmd
                .Connection = sqlConn
                ' The stored procedure returns one template as a scalar, chosen by FormatType: 1
                ' registration, 2 password repair, 3 new order, 4 order status, 5 message, 6
                ' subscribe, 7 unsubscribe, 8 feedback, 9 product discussion, 10 product question.
                .CommandText = "[Settings].[sp_GetMailFormatByID]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@FormatType", 5)
                If .ExecuteScalar IsNot DBNull.Value Then
                    strBodyMessage = CStr(.ExecuteScalar())
                Else
                    strBodyMessage = ""
                End If


            End With
            sqlConn.Close()
            End Using

            strBodyMessage = strMessageText.Replace("#NAME#", HttpUtility.HtmlEncode(clsParam.Name))

        Catch exp As Exception

        End Try


        Return strBodyMessage
    End Function
    ''' <summary>
    ''' Fills the registration template (FormatType 1). First name, last name and login are
    ''' HTML-encoded, while RegDate, Password, Subsrcibe and ShopURL go in verbatim. Any exception
    ''' is swallowed and the body built so far is returned, or "" if the template was never read.
    ''' </summary>
    Public Shared Function BuildMail(clsParam As clsMailParam_OnRegistration) As String

        Dim strBodyMessage As String = ""


        Try


            Using sqlConn As New SqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
            Dim sqlCmd As SqlCommand
            sqlConn.Open()

            sqlCmd = New SqlCommand
            With sqlCmd
                .Connection = sqlConn
                .CommandText = "[Settings].[sp_GetMailFormatByID]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@FormatType", 1)
                ' A NULL column gives an empty body. If no row comes back, ExecuteScalar returns
                ' Nothing, which passes this test; CStr then gives Nothing, the first Replace
                ' below throws, and the function returns Nothing.
                If .ExecuteScalar IsNot DBNull.Value Then
                    strBodyMessage = CStr(.ExecuteScalar())
                Else
                    strBodyMessage = ""
                End If


            End With

            sqlConn.Close()
            End Using

            ' Replace substitutes every occurrence of its placeholder. A property left as Nothing
            ' makes the placeholder disappear from the text instead of being filled.
            strBodyMessage = strBodyMessage.Replace("#FIRSTNAME#", HttpUtility.HtmlEncode(clsParam.FirstName))
            strBodyMessage = strBodyMessage.Replace("#LASTNAME#", HttpUtility.HtmlEncode(clsParam.LastName))
            strBodyMessage = strBodyMessage.Replace("#REGDATE#", clsParam.RegDate)
            strBodyMessage = strBodyMessage.Replace("#PASSWORD#", clsParam.Password)
            strBodyMessage = strBodyMessage.Replace("#LOGIN#", HttpUtility.HtmlEncode(clsParam.Login))
            ' The placeholder is spelled #SUBSRCIBE#, so the stored template must use that exact
            ' spelling for the value to appear.
            strBodyMessage = strBodyMessage.Replace("#SUBSRCIBE#", clsParam.Subsrcibe)
            strBodyMessage = strBodyMessage.Replace("#SHOPURL#", clsParam.ShopURL)

        Catch exp As Exception
        End Try


        Return strBodyMessage
    End Function

    ''' <summary>
    ''' Password-repair template (FormatType 2). Only the login is HTML-encoded; the recovery code
    ''' and link are inserted exactly as given.
    ''' </summary>
    Public Shared Function BuildMail(clsParam As clsMailParam_OnPwdRepair) As String

        Dim strBodyMessage As String = ""


        Try


            Using sqlConn As New SqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
            Dim sqlCmd As SqlCommand
            sqlConn.Open()

            sqlCmd = New SqlCommand
            With sqlCmd
                .Connection = sqlConn
                .CommandText = "[Settings].[sp_GetMailFormatByID]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@FormatType", 2)
                If .ExecuteScalar IsNot DBNull.Value Then
                    strBodyMessage = CStr(.ExecuteScalar())
                Else
                    strBodyMessage = ""
                End If


            End With

            sqlConn.Close()
            End Using

            strBodyMessage = strBodyMessage.Replace("#LOGIN#", HttpUtility.HtmlEncode(clsParam.Login))
            strBodyMessage = strBodyMessage.Replace("#RECOVERYCODE#", clsParam.RecoveryCode)
            strBodyMessage = strBodyMessage.Replace("#LINK#", clsParam.Link)


        Catch exp As Exception

        End Try


        Return strBodyMessage
    End Function

    ''' <summary>
    ''' New-order template (FormatType 3). Comments and e-mail are HTML-encoded. Contacts, shipping,
    ''' payment, order table, currency, total and ID are inserted verbatim, so any markup they hold
    ''' reaches the body unchanged.
    ''' </summary>
    Public Shared Function BuildMail(clsParam As clsMailParam_OnNewOrder) As String

        Dim strBodyMessage As String = ""


        Try


            Using sqlConn As New SqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
            Dim sqlCmd As SqlCommand
            sqlConn.Open()

            sqlCmd = New SqlCommand
            With sqlCmd
                .Connection = sqlConn
                .CommandText = "[Settings].[sp_GetMailFormatByID]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@FormatType", 3)
                If .ExecuteScalar IsNot DBNull.Value Then
                    strBodyMessage = CStr(.ExecuteScalar())
                Else
                    strBodyMessage = ""
                End If


            End With

            sqlConn.Close()
            End Using

            strBodyMessage = strBodyMessage.Replace("#CUSTOMERCONTACTS#", clsParam.CustomerContacts)
            strBodyMessage = strBodyMessage.Replace("#SHIPPINGMETHOD#", clsParam.ShippingMethod)
            strBodyMessage = strBodyMessage.Replace("#PAYMENTTYPE#", clsParam.PaymentType)
            strBodyMessage = strBodyMessage.Replace("#ORDERTABLE#", clsParam.OrderTable)
            strBodyMessage = strBodyMessage.Replace("#CURRENTCURRENCYCODE#", clsParam.CurrentCurrencyCode)
            strBodyMessage = strBodyMessage.Replace("#TOTALPRICE#", clsParam.TotalPrice)
            strBodyMessage = strBodyMessage.Replace("#COMMENTS#", HttpUtility.HtmlEncode(clsParam.Comments))
            strBodyMessage = strBodyMessage.Replace("#EMAIL#", HttpUtility.HtmlEncode(clsParam.Email))
            ' This template uses #ORDER_ID#, while the order-status template uses #ORDERID#; each
            ' stored template must match its own spelling.
            strBodyMessage = strBodyMessage.Replace("#ORDER_ID#", clsParam.OrderID)

        Catch exp As Exception

        End Try


        Return strBodyMessage
    End Function

    ''' <summary>
    ''' Order-status template (FormatType 4); both values are inserted verbatim.
    ''' </summary>
    Public Shared Function BuildMail(clsParam As clsMailParam_OnChangeOrderStatus) As String

        Dim strBodyMessage As String = ""


        Try


            Using sqlConn As New SqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
            Dim sqlCmd As SqlCommand
            sqlConn.Open()

            sqlCmd = New SqlCommand
            With sqlCmd
                .Connection = sqlConn
                .CommandText = "[Settings].[sp_GetMailFormatByID]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@FormatType", 4)
                If .ExecuteScalar IsNot DBNull.Value Then
                    strBodyMessage = CStr(.ExecuteScalar())
                Else
                    strBodyMessage = ""
                End If


            End With

            sqlConn.Close()
            End Using

            strBodyMessage = strBodyMessage.Replace("#ORDERID#", clsParam.OrderID)
            strBodyMessage = strBodyMessage.Replace("#ORDERSTATUS#", clsParam.OrderStatus)


        Catch exp As Exception

        End Try


        Return strBodyMessage
    End Function


    ''' <summary>
    ''' Subscription-activation template (FormatType 6); the link is inserted verbatim.
    ''' </summary>
    Public Shared Function BuildMail(clsParam As clsMailParam_OnSubscribeActivate) As String

        Dim strBodyMessage As String = ""


        Try


            Using sqlConn As New SqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
            Dim sqlCmd As SqlCommand
            sqlConn.Open()

            sqlCmd = New SqlCommand
            With sqlCmd
                .Connection = sqlConn
                .CommandText = "[Settings].[sp_GetMailFormatByID]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@FormatType", 6)
                If .ExecuteScalar IsNot DBNull.Value Then
                    strBodyMessage = CStr(.ExecuteScalar())
                Else
                    strBodyMessage = ""
                End If


            End With

            sqlConn.Close()
            End Using

            strBodyMessage = strBodyMessage.Replace("#LINK#", clsParam.Link)

        Catch exp As Exception

        End Try


        Return strBodyMessage
    End Function

    ''' <summary>
    ''' Unsubscribe template (FormatType 7); it has the same shape as the activation overload and
    ''' differs only in the template number.
    ''' </summary>
    Public Shared Function BuildMail(clsParam As clsMailParam_OnSubscribeDeactivate) As String

        Dim strBodyMessage As String = ""


        Try


            Using sqlConn As New SqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
            Dim sqlCmd As SqlCommand
            sqlConn.Open()

            sqlCmd = New SqlCommand
            With sqlCmd
                .Connection = sqlConn
                .CommandText = "[Settings].[sp_GetMailFormatByID]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@FormatType", 7)
                If .ExecuteScalar IsNot DBNull.Value Then
                    strBodyMessage = CStr(.ExecuteScalar())
                Else
                    strBodyMessage = ""
                End If


            End With

            sqlConn.Close()
            End Using

            strBodyMessage = strBodyMessage.Replace("#LINK#", clsParam.Link)

        Catch exp As Exception

        End Try


        Return strBodyMessage
    End Function


    ''' <summary>
    ''' Feedback template (FormatType 8); only #SHOPURL# is filled.
    ''' </summary>
    Public Shared Function BuildMail(clsParam As clsMailParam_OnFeedback) As String

        Dim strBodyMessage As String = ""


        Try


            Using sqlConn As New SqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
            Dim sqlCmd As SqlCommand
            sqlConn.Open()

            sqlCmd = New SqlCommand
            With sqlCmd
                .Connection = sqlConn
                .CommandText = "[Settings].[sp_GetMailFormatByID]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@FormatType", 8)
                If .ExecuteScalar IsNot DBNull.Value Then
                    strBodyMessage = CStr(.ExecuteScalar())
                Else
                    strBodyMessage = ""
                End If


            End With

            sqlConn.Close()
            End Using

            strBodyMessage = strBodyMessage.Replace("#SHOPURL#", clsParam.ShopUrl)

        Catch exp As Exception

        End Try


        Return strBodyMessage
    End Function

    ''' <summary>
    ''' Product-discussion template (FormatType 9). Author and text are HTML-encoded; the date
    ''' string and delete link are inserted as given.
    ''' </summary>
    Public Shared Function BuildMail(clsParam As clsMailParam_OnProductDiscuss) As String

        Dim strBodyMessage As String = ""


        Try


            Using sqlConn As New SqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
            Dim sqlCmd As SqlCommand
            sqlConn.Open()

            sqlCmd = New SqlCommand
            With sqlCmd
                .Connection = sqlConn
                .CommandText = "[Settings].[sp_GetMailFormatByID]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@FormatType", 9)
                If .ExecuteScalar IsNot DBNull.Value Then
                    strBodyMessage = CStr(.ExecuteScalar())
                Else
                    strBodyMessage = ""
                End If


            End With

            sqlConn.Close()
            End Using

            strBodyMessage = strBodyMessage.Replace("#AUTHOR#", HttpUtility.HtmlEncode(clsParam.Author))
            strBodyMessage = strBodyMessage.Replace("#DATE#", clsParam.DateString)
            strBodyMessage = strBodyMessage.Replace("#DELETELINK#", clsParam.DeleteLink)
            strBodyMessage = strBodyMessage.Replace("#TEXT#", HttpUtility.HtmlEncode(clsParam.Text))

        Catch exp As Exception

        End Try


        Return strBodyMessage
    End Function

    ''' <summary>
    ''' Product-question template (FormatType 10). #USERMAIL# is filled from the UserMain property,
    ''' HTML-encoded like the author and text.
    ''' </summary>
    Public Shared Function BuildMail(clsParam As clsMailParam_OnQuestionAboutProduct) As String

        Dim strBodyMessage As String = ""


        Try


            Using sqlConn As New SqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
            Dim sqlCmd As SqlCommand
            sqlConn.Open()

            sqlCmd = New SqlCommand
            With sqlCmd
                .Connection = sqlConn
                .CommandText = "[Settings].[sp_GetMailFormatByID]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@FormatType", 10)
                If .ExecuteScalar IsNot DBNull.Value Then
                    strBodyMessage = CStr(.ExecuteScalar())
                Else
                    strBodyMessage = ""
                End If


            End With

            sqlConn.Close()
            End Using

            strBodyMessage = strBodyMessage.Replace("#AUTHOR#", HttpUtility.HtmlEncode(clsParam.Author))
            strBodyMessage = strBodyMessage.Replace("#DATE#", clsParam.DateString)
            strBodyMessage = strBodyMessage.Replace("#TEXT#", HttpUtility.HtmlEncode(clsParam.Text))
            strBodyMessage = strBodyMessage.Replace("#USERMAIL#", HttpUtility.HtmlEncode(clsParam.UserMain))

        Catch exp As Exception

        End Try


        Return strBodyMessage
    End Function
End Class
