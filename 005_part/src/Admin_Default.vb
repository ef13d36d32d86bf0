''' <summary>
''' The dashboard's page class (admin/default.aspx) under a name of its own. The page compiler names the
''' base class by its bare name, and _Default is also the storefront home page's class (004_part), so a
''' page inheriting _Default itself does not compile while both parts are in bin.
''' </summary>
Public Class Admin_Default
    Inherits _Default
End Class
