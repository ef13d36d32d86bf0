' Stand-in for AjaxControlToolkit.Rating and AjaxControlToolkit.RatingEventArgs (the control package
' no registry serves). Written from the pages that use it (004 Default, Catalog, Details, AdvancedSearch;
' 011 AdvancedSearch): the stars show CurrentRating of MaxRating; unless ReadOnly, each star is a link
' that posts back, sets CurrentRating and raises Changed with the star's number.
Imports System
Imports System.Web.UI
Imports System.Web.UI.WebControls

Namespace AjaxControlToolkit

    Public Class RatingEventArgs
        Inherits EventArgs

        Private _value As Integer

        Public Sub New(ByVal value As Integer)
            _value = value
        End Sub

        ''' <summary>The star the visitor clicked (1 to MaxRating).</summary>
        Public ReadOnly Property Value() As Integer
            Get
                Return _value
            End Get
        End Property
    End Class

    Public Class Rating
        Inherits WebControl
        Implements IPostBackEventHandler

        Public Event Changed As EventHandler(Of RatingEventArgs)

        Public Property CurrentRating() As Integer
            Get
                Dim v As Object = ViewState("CurrentRating")
                If v Is Nothing Then Return 0
                Return CInt(v)
            End Get
            Set(ByVal value As Integer)
                ViewState("CurrentRating") = value
            End Set
        End Property

        Public Property MaxRating() As Integer
            Get
                Dim v As Object = ViewState("MaxRating")
                If v Is Nothing Then Return 5
                Return CInt(v)
            End Get
            Set(ByVal value As Integer)
                ViewState("MaxRating") = value
            End Set
        End Property

        Public Property [ReadOnly]() As Boolean
            Get
                Dim v As Object = ViewState("ReadOnly")
                If v Is Nothing Then Return False
                Return CBool(v)
            End Get
            Set(ByVal value As Boolean)
                ViewState("ReadOnly") = value
            End Set
        End Property

        ''' <summary>Free text the page binds to the control (for example the product it rates).</summary>
        Public Property Tag() As String
            Get
                Return CStr(ViewState("Tag"))
            End Get
            Set(ByVal value As String)
                ViewState("Tag") = value
            End Set
        End Property

        Protected Overrides Sub RenderContents(ByVal writer As HtmlTextWriter)
            For i As Integer = 1 To MaxRating
                Dim star As String = If(i <= CurrentRating, "&#9733;", "&#9734;")
                If [ReadOnly] Then
                    writer.Write(star)
                Else
                    writer.AddAttribute(HtmlTextWriterAttribute.Href, Page.ClientScript.GetPostBackClientHyperlink(Me, i.ToString(), True))
                    writer.AddAttribute(HtmlTextWriterAttribute.Title, i.ToString())
                    writer.RenderBeginTag(HtmlTextWriterTag.A)
                    writer.Write(star)
                    writer.RenderEndTag()
                End If
            Next
        End Sub

        Public Sub RaisePostBackEvent(ByVal eventArgument As String) Implements IPostBackEventHandler.RaisePostBackEvent
            Page.ClientScript.ValidateEvent(UniqueID, eventArgument)
            CurrentRating = CInt(eventArgument)
            RaiseEvent Changed(Me, New RatingEventArgs(CurrentRating))
        End Sub
    End Class

End Namespace
