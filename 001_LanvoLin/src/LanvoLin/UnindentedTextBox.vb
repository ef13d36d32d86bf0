Imports System.Web.UI

Namespace LanvoLin

    ''' <summary>
    ''' The site's text box: web.config maps asp:TextBox to it. Mono's writer puts the indentation of the
    ''' enclosing tags inside a multi-line box, so every postback would add tabs to its text; the box is
    ''' written without indentation.
    ''' </summary>
    Public Class UnindentedTextBox
        Inherits System.Web.UI.WebControls.TextBox

        Protected Overrides Sub Render(ByVal writer As HtmlTextWriter)
            Dim indent As Integer = writer.Indent
            writer.Indent = 0
            MyBase.Render(writer)
            writer.Indent = indent
        End Sub
    End Class

End Namespace
