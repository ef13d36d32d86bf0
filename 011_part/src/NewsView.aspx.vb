' Displays one news item selected by the numeric ID query parameter. On the first request, the
' item's date, title and body are loaded through a stored procedure into the public fields
' strTitleText and strMainText, and the page title is set. Invalid input and exceptions are
' reported in lblError through the two msgErr overloads.
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Data
Imports System.Web

Partial Public Class NewsView
    Inherits System.Web.UI.Page

    Public strMainText As String = ""
    Public strTitleText As String = ""

    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    ''' <summary>
    ''' With Clean true the label is hidden and emptied; with false it is only hidden and keeps its
    ''' text.
    ''' </summary>
    Private Sub msgErr(ByVal Clean As Boolean)
        If Clean Then
            lblError.Visible = False
            lblError.Text = ""
        Else
            lblError.Visible = False
        End If
    End Sub

    Private Sub msgErr(ByVal messageText As String)
        lblError.Visible = True
        ' The leading line break separates the message from the content above it.
        lblError.Text = "<br/>" & messageText
    End Sub

    Protected Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            If Not IsPostBack Then
                ' A missing ID and a non-numeric ID show the same wrong-parameters message;
                ' IsNumeric screens the value before it is converted to Integer for LoadContent.
                If Page.Request("ID") <> Nothing Then
                    If IsNumeric(Page.Request("ID")) Then
                        LoadContent(Page.Request("ID"))
                    Else
                        msgErr(Resources.Resource.Client_NewsView_WrongParameters)
                    End If
                Else
                    msgErr(Resources.Resource.Client_NewsView_WrongParameters)
                End If
            End If

        Catch ex As Exception
            msgErr(ex.Message & " at Load")
        End Try
    End Sub


    '******************************************************
    'Выводим страницу определенной новости
    '******************************************************
    Protected Sub LoadContent(ByVal ID As Integer)
        Dim myconn As SqlConnection = Nothing
        Dim mycomm As SqlCommand

        Dim drpricesNews As SqlDataReader
        Try
            myconn = New SqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("AdvantConnectionString").ConnectionString)
            mycomm = New SqlCommand

            With mycomm
                .Connection = myconn
                .CommandType = CommandType.Text
                .CommandType = CommandType.StoredProcedure
                .CommandText = "[Settings].[sp_GetNewsByID]"
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewsID", ID)

                myconn.Open()

                drpricesNews = .ExecuteReader

                ' If several rows come back, each one overwrites the fields, so the last row wins;
                ' with no rows the fields keep their empty initial values and the title is
                ' unchanged.
                While drpricesNews.Read
                    Me.Page.Title = Session("ShopName") & " - " & drpricesNews("Title")
                    ' The date part is the text of AddDate before its first space, which drops the
                    ' time when the string holds both; if there is no space, IndexOf gives -1,
                    ' Substring throws, and the catch shows the error.
                    strTitleText = CType(drpricesNews("AddDate"), String).Substring(0, CType(drpricesNews("AddDate"), String).IndexOf(" "c)) & " :: " & CType(drpricesNews("Title"), String)

                    If Not (drpricesNews("TextToPublication") Is System.DBNull.Value) Then
                        ' Every occurrence of "userfiles" in the stored HTML is rewritten under
                        ' the session's ClientIMGpath plus FCKeditor/editor/userfiles, so embedded
                        ' files resolve from this page.
                        strMainText = CType(drpricesNews("TextToPublication"), String).Replace("userfiles", Session("ClientIMGpath") & "FCKeditor/editor/userfiles")
                    Else
                        strMainText = ""
                    End If
                End While
            End With

            myconn.Close()
        Catch ex As Exception
            myconn.Close()
            ' The method name is appended so the displayed message shows where the exception
            ' arose.
            msgErr(ex.Message & " at LoadContent")
        End Try
    End Sub
End Class
