Partial Public Class MasterPageAdmin

    '''<summary>
    '''ScriptManager1 элемент управления.
    '''</summary>
    Protected WithEvents ScriptManager1 As Global.System.Web.UI.ScriptManager

    '''<summary>
    '''Image1 элемент управления.
    '''</summary>
    Protected WithEvents Image1 As Global.System.Web.UI.WebControls.Image

    '''<summary>
    '''SiteMapPath1 элемент управления.
    '''</summary>
    Protected WithEvents SiteMapPath1 As Global.System.Web.UI.WebControls.SiteMapPath

    '''<summary>
    '''lblIsDebug элемент управления.
    '''</summary>
    Protected WithEvents lblIsDebug As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lnkBackToMainPart элемент управления.
    '''</summary>
    Protected WithEvents lnkBackToMainPart As Global.System.Web.UI.WebControls.LinkButton

    '''<summary>
    '''lnkExit элемент управления.
    '''</summary>
    Protected WithEvents lnkExit As Global.System.Web.UI.WebControls.LinkButton

    '''<summary>
    '''Menu1 элемент управления.
    '''</summary>
    Protected WithEvents Menu1 As Global.System.Web.UI.WebControls.Menu

    '''<summary>
    '''ContentPlaceHolder1 элемент управления.
    '''</summary>
    Protected WithEvents ContentPlaceHolder1 As Global.System.Web.UI.WebControls.ContentPlaceHolder

    '''<summary>
    '''Message элемент управления.
    '''</summary>
    Protected WithEvents Message As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''form1 элемент управления.
    '''</summary>
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm

End Class
