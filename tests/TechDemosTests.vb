Imports Xunit

Public Class TechDemosTests
    <Fact>
    Public Sub PriceCheckRefusesBadPriceAndFormatsGoodOne()
        Dim site As New Site()
        site.Get("TechDemos/Default2.aspx")
        ' A non-numeric price is refused with the validator message and the failure notice.
        site.Post(New Dictionary(Of String, String) From {{"txtPrice", "abc"}}, "Button1")
        Assert.Contains("* Введите цену", site.Html)
        Assert.Contains("Validation is faild", site.Html)
        ' A valid price comes back with a thousands separator and two decimals: 1234 shows as
        ' 1,234.00 and 1.5 as 1.50.
        site.Post(New Dictionary(Of String, String) From {{"txtPrice", "1234"}}, "Button1")
        Assert.Contains("1,234.00", site.Html)
        site.Post(New Dictionary(Of String, String) From {{"txtPrice", "1.5"}}, "Button1")
        Assert.Contains("1.50", site.Html)
        Assert.DoesNotContain("Validation is faild", site.Html)
    End Sub

    <Fact>
    Public Sub DateButtonShowsTheMonthsFirstDayInTheBrowser()
        Dim site As New Site()
        site.Get("TechDemos/Default2.aspx")
        site.Post(New Dictionary(Of String, String), "Button5")
        Assert.EndsWith("/TechDemos/Default2.aspx", site.Url.AbsolutePath)
        ' The page answers with a browser alert that holds the first day of the current month,
        ' formatted as yyyy-MM-01.
        Assert.Contains("alert(""" & Date.Now.ToString("yyyy-MM-01") & """);", site.Html)
    End Sub

    <Fact>
    Public Sub LicenceDisplayShowsTheLicenceServersRefusal()
        Dim site As New Site()
        site.Get("TechDemos/lic.aspx")
        site.Post(New Dictionary(Of String, String), "Button1")
        ' The label shows False, the answer the licence check gave.
        Assert.Matches("<span id=""Label1"">False</span>", site.Html)
    End Sub
End Class
