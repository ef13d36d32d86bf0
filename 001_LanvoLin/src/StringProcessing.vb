''' <summary>
''' Text helpers for the pages.
''' </summary>
Public Class StringProcessing

    ''' <summary>
    ''' A contact's address as HTML lines (country, region, city, zip / address / phone, fax /
    ''' e-mail / ICQ); blank parts and "-" are left out, every value is HTML-encoded.
    ''' </summary>
    Public Shared Function ConvertToLinedAddress(ByVal contact As CustomerContact.CustomerContactRow) As String
        With contact
            Return Line(.Country, .Zone, .City, .Zip) & Line(.Address) & Line(.Phone, .Fax) & Line(.Email) & Line(.ICQ)
        End With
    End Function

    Private Shared Function Line(ByVal ParamArray parts() As String) As String
        Dim shown = parts.Where(Function(p) p IsNot Nothing AndAlso p.Trim() <> "" AndAlso p.Trim() <> "-").Select(Function(p) HttpUtility.HtmlEncode(p.Trim())).ToArray()
        If shown.Length = 0 Then Return ""
        Return String.Join(", ", shown) & "<br />"
    End Function

End Class
