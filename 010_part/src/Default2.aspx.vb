' Code-behind that stores a language code in session, applies it as the thread culture on each
' request, and then validates and formats a price under that culture. The language buttons write
' the session and redirect to this page, so the new request's InitializeCulture picks up the
' choice.
Partial Public Class TechDemos_Default2
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Runs before the controls load, so posted text is parsed in the chosen culture; the specific
    ''' culture, such as ru-RU for "ru", sets number formats.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        Dim lang As String = Session("Language")
        If Not lang Is Nothing AndAlso lang <> "" Then
            Dim lang_info As New System.Globalization.CultureInfo(lang)
            System.Threading.Thread.CurrentThread.CurrentUICulture = lang_info
            System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(lang)
        End If
    End Sub


    Protected Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            lblError.Visible = False
            Label1.Text = ""
            ' A dot becomes the culture's decimal separator, so the input reads as a decimal
            ' in any culture.
            txtPrice.Text = txtPrice.Text.Replace(".", System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)
            ' Empty text fails IsNumeric, so OrElse skips CInt, which rounds only for the sign
            ' test; the Double later keeps full precision.
            If txtPrice.Text = "" Or (Not IsNumeric(txtPrice.Text) OrElse CInt(txtPrice.Text) < 0) Then
                lblError.Visible = True
                lblError.Text = "* Введите цену " & "<br/>"
            End If

            ' The label's visibility doubles as the failure flag that stops the main code.
            If lblError.Visible Then
                Label1.Text += "Validation is faild"
                Return
            End If
            Label1.Text += "--- Execute main code --- " & "<br/>"
            Dim dblPrice As Double = CDbl(txtPrice.Text)
            Label1.Text += "--- Gogog format --- " & "<br/>"
            ' For example, 1234.5 becomes "1,234.50" under en-US, with a space and a comma under
            ' ru-RU.
            Label1.Text += Format(dblPrice, "##,##0.00")
        Catch ex As Exception
            ' Any conversion or formatting exception is shown here instead of escaping the
            ' handler.
            lblError.Visible = True
            lblError.Text = ex.Message + " at Main"
        End Try
    End Sub

    Protected Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        Session("Language") = "en"
        Page.Response.Redirect("Default2.aspx")
    End Sub

    Protected Sub Button3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.Click
        Session("Language") = "ru"
        Page.Response.Redirect("Default2.aspx")
    End Sub

    Protected Sub Button4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' An empty code makes InitializeCulture skip, leaving the default culture.
        Session("Language") = ""
        Page.Response.Redirect("Default2.aspx")
    End Sub

    Protected Sub Button6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button6.Click
        Session("Language") = "fr"
        Page.Response.Redirect("Default2.aspx")
    End Sub

    Protected Sub Button5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' The literal "01" pins the day, giving the current month's first day.
        MsgBox(Now.ToString("yyyy-MM-01"))
    End Sub
End Class
