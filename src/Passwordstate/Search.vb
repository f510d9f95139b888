Namespace Passwordstate

    Public Class User

        ''' <summary>
        ''' The accounts (UserID, FirstName, Surname, SiteID) whose first name, surname or UserID
        ''' holds the name, or equals it with exactMatch; "" lists them all. Without allSites only
        ''' the accounts of site 0 are listed.
        ''' </summary>
        Public Shared Function SearchForUsers(name As String, exactMatch As Boolean, allSites As Boolean) As DataTable
            Return Query("SELECT UserID, FirstName, Surname, SiteID FROM UserAccounts WHERE (FirstName LIKE @p0 OR Surname LIKE @p0 OR UserID LIKE @p0) " &
                         "AND (@p1 OR SiteID = 0) ORDER BY FirstName, Surname", If(exactMatch, name, "%" & name & "%"), allSites)
        End Function

    End Class

    Public Class SecurityGroup

        ''' <summary>
        ''' The groups (SecurityGroupID, SecurityGroupName, ADSecurityGroup, SiteID) whose name holds
        ''' the name, or equals it with exactMatch; "" lists them all.
        ''' </summary>
        Public Shared Function SearchForSecurityGroups(name As String, exactMatch As Boolean) As DataTable
            Return Query("SELECT SecurityGroupID, SecurityGroupName, ADSecurityGroup, SiteID FROM SecurityGroups WHERE SecurityGroupName LIKE @p0 " &
                         "ORDER BY SecurityGroupName", If(exactMatch, name, "%" & name & "%"))
        End Function

    End Class

End Namespace
