' Stand-in for the AjaxControlToolkit extenders the pages declare: FilteredTextBoxExtender (004 Details),
' PasswordStrength (004 MyAccount), ConfirmButtonExtender (011 ShoppingCart). Each names its control by
' TargetControlID. FilteredTextBoxExtender and PasswordStrength do nothing (the pages check the values
' themselves); ConfirmButtonExtender asks ConfirmText before the button posts.
Imports System
Imports System.Web.UI
Imports System.Web.UI.WebControls

Namespace AjaxControlToolkit

    Public MustInherit Class ExtenderBase
        Inherits Control

        Public Property TargetControlID() As String
            Get
                Return CStr(ViewState("TargetControlID"))
            End Get
            Set(ByVal value As String)
                ViewState("TargetControlID") = value
            End Set
        End Property
    End Class

    Public Class FilteredTextBoxExtender
        Inherits ExtenderBase
    End Class

    Public Class PasswordStrength
        Inherits ExtenderBase
    End Class

    Public Class ConfirmButtonExtender
        Inherits ExtenderBase

        Public Property ConfirmText() As String
            Get
                Return CStr(ViewState("ConfirmText"))
            End Get
            Set(ByVal value As String)
                ViewState("ConfirmText") = value
            End Set
        End Property

        Protected Overrides Sub OnPreRender(ByVal e As EventArgs)
            MyBase.OnPreRender(e)
            Dim target As WebControl = CType(NamingContainer.FindControl(TargetControlID), WebControl)
            target.Attributes("onclick") = "if(!confirm('" & (ConfirmText & "").Replace("\", "\\").Replace("'", "\'") & "'))return false;"
        End Sub
    End Class

End Namespace
