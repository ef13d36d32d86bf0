''' <summary>
''' The home page's class (Design1/Default.aspx) under a name of its own. The page compiler names the
''' base class by its bare name, and _Default is also the admin dashboard's class (005_part), so a
''' page inheriting _Default itself does not compile while both parts are in bin.
''' </summary>
Public Class Design1_Default
    Inherits _Default
End Class
