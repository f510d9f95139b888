Imports System.Configuration
Imports System.Web

Namespace Passwordstate

    Public Class Common

        ''' <summary>
        ''' Ends the request with 401 Unauthorized when the session holds no signed-in account.
        ''' </summary>
        Public Shared Sub QuerySessionStatus(path As String)
            Dim context As HttpContext = HttpContext.Current
            If String.IsNullOrEmpty(CStr(context.Session("UserID"))) Then
                context.Response.StatusCode = 401
                context.Response.Write("No signed-in account for " & HttpUtility.HtmlEncode(path))
                context.Response.End()
            End If
        End Sub

        ''' <summary>
        ''' The head markup for the site's styling: a link to the stylesheet that the CSSStyling
        ''' setting names, or an empty string without one.
        ''' </summary>
        Public Shared Function ReturnCSSStyling() As String
            Dim stylesheet As String = ConfigurationManager.AppSettings("CSSStyling")
            If String.IsNullOrEmpty(stylesheet) Then Return ""
            Return "<link href=""" & HttpUtility.HtmlAttributeEncode(stylesheet) & """ rel=""stylesheet"" type=""text/css"" />"
        End Function

    End Class

    Public Class SecurityAdmin

        ''' <summary>
        ''' True when the signed-in account holds the security administrator role.
        ''' </summary>
        Public Shared Function QueryIfSecurityAdminRole(role As String) As Boolean
            Return Query("SELECT Role FROM SecurityAdminRoles WHERE UserID = @p0 AND Role = @p1",
                         HttpContext.Current.Session("UserID"), role).Rows.Count > 0
        End Function

    End Class

    Public Class SiteLocation

        ''' <summary>
        ''' The stored sites (SiteID, SiteLocation) ordered by name: those named, or all of them
        ''' when one of the names is empty.
        ''' </summary>
        Public Shared Function QuerySiteLocations(siteLocationNames() As String) As DataTable
            Dim sites As DataTable = Query("SELECT SiteID, SiteLocation FROM SiteLocations ORDER BY SiteLocation")
            If Not siteLocationNames.Contains("") Then
                For Each site As DataRow In sites.Select()
                    If Not siteLocationNames.Contains(site("SiteLocation").ToString) Then sites.Rows.Remove(site)
                Next
            End If
            Return sites
        End Function

    End Class

End Namespace
