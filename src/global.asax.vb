Imports System.Configuration
Imports System.Web

Namespace ASP

    ''' <summary>
    ''' The site's application class (global.asax), taken from App.dll through bin/global.asax.compiled.
    ''' </summary>
    Public Class global_asax
        Inherits HttpApplication

        Protected Sub Application_Start(sender As Object, e As EventArgs)
            Passwordstate.Database.CreateIfEmpty(HttpRuntime.AppDomainAppPath & "App_Data/schema.sql")
        End Sub

        ''' <summary>
        ''' The signed-in account is the one the host passes as REMOTE_USER.
        ''' </summary>
        Protected Sub Session_Start(sender As Object, e As EventArgs)
            Session("UserID") = Request.ServerVariables("REMOTE_USER")
            Session("PassiveNode") = String.Equals(ConfigurationManager.AppSettings("PassiveNode"), "True", StringComparison.OrdinalIgnoreCase)
        End Sub

    End Class

End Namespace
