' Stand-in for Visual Basic's MsgBox (Microsoft.VisualBasic.Interaction.MsgBox), which opens a window on the
' server's display and fails under a web server. A module in the global namespace, so the parts' unqualified
' MsgBox calls find it before the imported Microsoft.VisualBasic one: it shows the text to the person at the
' browser, as an alert on the page being answered, and returns OK.
Imports System.Web
Imports System.Web.UI
Imports Microsoft.VisualBasic

Public Module WebMsgBox

    Public Function MsgBox(ByVal Prompt As Object, Optional ByVal Buttons As MsgBoxStyle = MsgBoxStyle.OkOnly, Optional ByVal Title As Object = Nothing) As MsgBoxResult
        Dim page = TryCast(HttpContext.Current?.Handler, Page)
        If page IsNot Nothing Then
            page.ClientScript.RegisterStartupScript(GetType(WebMsgBox), Guid.NewGuid().ToString(), "alert(" & HttpUtility.JavaScriptStringEncode(CStr(Prompt), True) & ");", True)
        End If
        Return MsgBoxResult.Ok
    End Function

End Module
