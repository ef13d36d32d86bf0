' Shows a content page selected by the numeric ID query parameter. Its text goes into the pageText
' field and its name, title and meta tags go into the page. ShowAuxPage2 first checks with a count
' procedure that the page exists, then reads it with [Settings].[sp_GetAuxPage]. Page_Load clears
' the error label, sets an old-page notice when show_aux_page is numeric, and then loads by ID,
' which can overwrite that notice. Failures appear in lblError.
Imports System.Web
Imports System.Data.SqlClient
Imports System.Configuration
Imports System.Web.UI.HtmlControls

Partial Public Class ViewAux
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' This holds the page's HTML: the not-found text, the stored page text, or the old-page
    ''' notice. It stays Nothing when no parameter applies.
    ''' </summary>
    Public pageText As String


    ' Пользовательские процедуры для работы с сообщениями
    Private Overloads Sub msgErr(ByVal Clean As Boolean)
        If Clean = True Then
            lblError.Visible = False
            lblError.Text = ""
        Else
            lblError.Visible = False
        End If
    End Sub

    Private Overloads Sub msgErr(ByVal messageText As String)
        lblError.Visible = True
        lblError.Text = "<br/>" & messageText
    End Sub

    Public Sub ShowAuxPage2(ByVal ID As Integer)
        Dim sqlConnection1 As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        Dim prodCom As New SqlCommand
        Dim Metha As String = ""
        Dim MethaKey As String = ""
        Try
            With prodCom
                .Connection = sqlConnection1
                .CommandText = "[Settings].[sp_GetAuxCountIDByID]"
                .CommandType = CommandType.StoredProcedure

                .Parameters.Clear()
                .Parameters.AddWithValue("@AuxPageID", ID)
                sqlConnection1.Open()

                ' A count of zero closes the connection and exits early, so a missing page gets
                ' the not-found text and no meta tags.
                If .ExecuteScalar = 0 Then
                    sqlConnection1.Close()
                    pageText = "<center>" + Resources.Resource.Client_AuxView_PageNotFound + "</center>"
                    Exit Sub
                End If

                .CommandText = "[Settings].[sp_GetAuxPage]"
                .CommandType = CommandType.StoredProcedure

                .Parameters.Clear()
                .Parameters.AddWithValue("@AuxPageID", ID)

                Dim reader As SqlClient.SqlDataReader
                reader = .ExecuteReader
                ' Each row overwrites the previous one, so if several rows are returned, the last
                ' one's fields win.
                While reader.Read
                    lblPageName.Text = reader("PageName")
                    If reader("PageTitle") Is DBNull.Value = False Then
                        Page.Title = String.Format("{0} - {1}", Session("ShopName"), reader("PageTitle").ToString)
                    Else
                        Page.Title = Session("ShopName")
                    End If
                    If reader("PageText") Is DBNull.Value = False Then
                        pageText = reader("PageText")
                        ' Every case-sensitive occurrence is rewritten: "userfiles/a.png" becomes
                        ' "FCKeditor/editor/userfiles/a.png".
                        pageText = pageText.Replace("userfiles", "FCKeditor/editor/userfiles")
                    Else
                        pageText = "<center>" + Resources.Resource.Client_AuxView_PageNotFound + "</center>"
                    End If
                    If reader("AuxMetaKeyWords") Is DBNull.Value = False Then
                        MethaKey = reader("AuxMetaKeyWords")
                    Else
                        MethaKey = ""
                    End If
                    If reader("AuxMetaKeyDescription") Is DBNull.Value = False Then
                        Metha = reader("AuxMetaKeyDescription")
                    Else
                        Metha = ""
                    End If
                End While

                reader.Close()

                sqlConnection1.Close()

                ' Both meta tags are added for every existing page, with empty content when the
                ' columns are null.
                Dim htmlmetaD As New HtmlMeta
                Dim htmlMetaK As New HtmlMeta
                Dim head As HtmlHead

                head = Page.Header

                htmlMetaK.Name = "keywords"
                htmlMetaK.Content = MethaKey
                head.Controls.Add(htmlMetaK)
                htmlmetaD.Name = "description"
                htmlmetaD.Content = Metha
                head.Controls.Add(htmlmetaD)

            End With

        Catch exc As Exception
            ' The connection is closed on failure as well, because this method does not use a
            ' Using block.
            sqlConnection1.Close()
            msgErr(exc.Message & " at AuxPage")
        End Try
    End Sub

    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        msgErr(True)

        ' The old-page notice is only a default, and a valid ID later replaces pageText through
        ' ShowAuxPage2.
        If Request("show_aux_page") <> Nothing Then
            If IsNumeric(Request("show_aux_page")) Then
                pageText = Resources.Resource.Client_AuxView_OldPage
            End If
        End If

        If Request("ID") <> Nothing Then
            If IsNumeric(Request("ID")) Then
                Dim auxID As Integer
                Try
                    ' IsNumeric accepts values outside the Integer range, so "99999999999"
                    ' overflows here and the page silently shows nothing.
                    auxID = CInt(Request("ID"))
                Catch exc As OverflowException
                    Exit Sub
                End Try
                Me.ShowAuxPage2(auxID)
            End If
        End If
    End Sub

End Class
