' Stand-in for dotNetFreak.WebControls.FormShield, the form check (a package no registry serves).
' Written from 004 Details (product discussion and question forms): it shows a generated code as text,
' Text gives the code shown, and DrawNewText makes a new one; the page compares what was typed with Text.
Imports System
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls

Namespace dotNetFreak.WebControls

    Public Class FormShield
        Inherits WebControl

        Public ReadOnly Property Text() As String
            Get
                Return CStr(ViewState("Text"))
            End Get
        End Property

        Public Sub DrawNewText()
            ViewState("Text") = New Random().Next(10000, 100000).ToString()
        End Sub

        Protected Overrides Sub OnPreRender(ByVal e As EventArgs)
            MyBase.OnPreRender(e)
            If Text Is Nothing Then DrawNewText()
        End Sub

        Protected Overrides Sub RenderContents(ByVal writer As HtmlTextWriter)
            writer.Write(HttpUtility.HtmlEncode(Text))
        End Sub
    End Class

End Namespace
