' Stand-in for FredCK.FCKeditorV2.FCKeditor, the rich-text editor (a package no registry serves).
' Written from the pages that use it (004 Details, 005 SendMessage and AuxCategory, 006 m_AddNewProduct):
' a multi-line text box whose Value (the HTML text) round-trips through postback. Pages that post HTML
' back need ValidateRequest="false".
Imports System.Web.UI.WebControls

Namespace FredCK.FCKeditorV2

    Public Class FCKeditor
        Inherits TextBox

        Public Sub New()
            TextMode = TextBoxMode.MultiLine
        End Sub

        Public Property Value() As String
            Get
                Return Text
            End Get
            Set(ByVal value As String)
                Text = value
            End Set
        End Property

        ' Written without indentation: Mono's writer would put tabs into the text of the box.
        Protected Overrides Sub Render(ByVal writer As System.Web.UI.HtmlTextWriter)
            Dim indent As Integer = writer.Indent
            writer.Indent = 0
            MyBase.Render(writer)
            writer.Indent = indent
        End Sub
    End Class

End Namespace
