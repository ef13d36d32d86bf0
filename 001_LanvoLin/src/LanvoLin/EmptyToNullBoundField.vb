Imports System.Collections.Specialized

Namespace LanvoLin

    ''' <summary>
    ''' The site's bound field: web.config maps asp:BoundField to it. Mono's field hands an empty box on as
    ''' "" even with ConvertEmptyStringToNull set, so the pages' "Is Nothing" checks for an empty field
    ''' never fired; it is handed on as Nothing, as the pages expect.
    ''' </summary>
    Public Class EmptyToNullBoundField
        Inherits System.Web.UI.WebControls.BoundField

        Public Overrides Sub ExtractValuesFromCell(ByVal dictionary As IOrderedDictionary, ByVal cell As System.Web.UI.WebControls.DataControlFieldCell, ByVal rowState As System.Web.UI.WebControls.DataControlRowState, ByVal includeReadOnly As Boolean)
            MyBase.ExtractValuesFromCell(dictionary, cell, rowState, includeReadOnly)
            If ConvertEmptyStringToNull AndAlso dictionary.Contains(DataField) AndAlso "".Equals(dictionary(DataField)) Then
                dictionary(DataField) = Nothing
            End If
        End Sub
    End Class

End Namespace
