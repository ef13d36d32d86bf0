' Reads typed values from the application's appSettings through AppSettingsReader, one shared
' function per key, and returns a fixed version string. Each reader call is wrapped so that a
' missing or unconvertible key yields a default instead of an exception.
Imports System.Configuration
Public Class clsSettings
    Public Shared Function GetPageSize() As Integer
        Try
            Dim appReader As New AppSettingsReader()
            Dim myValue As Integer
            myValue = CInt(appReader.GetValue("PageSize", GetType(Integer)))
            Return myValue
        Catch ex As Exception
            Return 0
        End Try
    End Function

    Public Shared Function GetPageSize_OrderView() As Integer
        Try
            Dim appReader As New AppSettingsReader()
            Dim myValue As Integer
            myValue = CInt(appReader.GetValue("OrderView_pageSize", GetType(Integer)))
            Return myValue
        Catch ex As Exception
            Return 0
        End Try
    End Function

    Public Shared Function GetCookieCollectionName() As String
        Try
            Dim appReader As New AppSettingsReader()
            Dim myValue As String
            myValue = CStr(appReader.GetValue("CookieCollectionName", GetType(String)))
            Return myValue
        Catch ex As Exception
            Return ""
        End Try
    End Function

    Public Shared Function GetSiteVersion() As String
        Dim myValue As String = "2.1.0.0 EN Build 190509 // Trial Edition"

        Return myValue

    End Function


End Class
