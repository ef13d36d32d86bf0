''' <summary>
''' Licence check, password hashes and the login log.
''' </summary>
Public Class Secure

    ''' <summary>
    ''' True only when the VAcurrent setting holds a code that the licence database reports active.
    ''' Any failure counts as no licence, so the trial limits stay in force.
    ''' </summary>
    Public Shared Function GetLicense() As Boolean
        Dim code As String = SQLData.ReadSettings("VAcurrent")

        Dim con As New SqlClient.SqlConnection(ConfigurationManager.ConnectionStrings("AcConnectionString").ConnectionString)
        Try
            Dim cmd As New SqlClient.SqlCommand("[dbo].[sp_GetisActiveByActivateCode]", con)
            cmd.CommandType = CommandType.StoredProcedure
            cmd.Parameters.AddWithValue("@ActivateCode", If(code, ""))
            con.Open()
            Return CType(cmd.ExecuteScalar(), Boolean)
        Catch ex As Exception
            Return False
        Finally
            con.Close()
        End Try
    End Function

    ''' <summary>
    ''' SHA1 of the UTF-8 password, as 40 upper-case hex digits.
    ''' </summary>
    Public Shared Function GetPasswordHash(ByVal Password As String) As String
        Dim hash As Byte() = System.Security.Cryptography.SHA1.Create().ComputeHash(Encoding.UTF8.GetBytes(If(Password, "")))
        Return BitConverter.ToString(hash).Replace("-", "")
    End Function

    ''' <summary>
    ''' Stores the hash of NewPassword for the customer with this ID.
    ''' </summary>
    Public Shared Sub ChangePassword(ByVal CustomerID As String, ByVal NewPassword As String)
        Dim con As New SqlClient.SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        Try
            Dim cmd As New SqlClient.SqlCommand("UPDATE [Customers].[Customer] SET [Password] = @Password WHERE [ID] = @ID", con)
            cmd.Parameters.AddWithValue("@Password", GetPasswordHash(NewPassword))
            cmd.Parameters.AddWithValue("@ID", CustomerID)
            con.Open()
            cmd.ExecuteNonQuery()
        Finally
            con.Close()
        End Try
    End Sub

    ''' <summary>
    ''' The debug account is named by the DebugAccount setting as "login:password hash"; with no
    ''' such setting no account matches.
    ''' </summary>
    Public Shared Function isGebugAccount(ByVal Login As String, ByVal Password As String, ByVal isHash As Boolean) As Boolean
        Dim account As String = SQLData.ReadSettings("DebugAccount")
        If String.IsNullOrEmpty(account) Then Return False
        If Not isHash Then Password = GetPasswordHash(Password)
        Return account = Login & ":" & Password
    End Function

    ''' <summary>
    ''' Writes one line per login attempt to the RalleNia log; a log that cannot be written does
    ''' not stop the login.
    ''' </summary>
    Public Shared Sub AddUserLog(ByVal Login As String, ByVal isSuccess As Boolean, ByVal isAdmin As Boolean)
        Try
            RalleNia.Debug.AddStringToLog(String.Format("{0}" & vbTab & " - Login '{1}' success: {2} admin: {3}", Now.ToString, Login, isSuccess, isAdmin))
        Catch ex As Exception
        End Try
    End Sub

End Class
