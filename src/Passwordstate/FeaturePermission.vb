Namespace Passwordstate

    ''' <summary>
    ''' The grants of named features. A user grant has SecurityGroupID "", a group grant UserID "",
    ''' and the everyone grant "0" in both.
    ''' </summary>
    Public Class FeaturePermission

        ''' <summary>
        ''' One row for each grant of the feature: UserID, UserSecurityGroup (the group's name or the
        ''' user's "FirstName Surname"), SecurityGroupID, and ADSecurityGroup (1 for an Active
        ''' Directory group).
        ''' </summary>
        Public Shared Function QueryFeaturePermissions(feature As String) As DataTable
            Return Query("SELECT p.UserID, CASE WHEN p.UserID = '' THEN g.SecurityGroupName ELSE u.FirstName || ' ' || u.Surname END AS UserSecurityGroup, " &
                         "p.SecurityGroupID, CAST(g.ADSecurityGroup AS INTEGER) AS ADSecurityGroup FROM FeaturePermissions p " &
                         "LEFT JOIN SecurityGroups g ON p.UserID = '' AND g.SecurityGroupID = p.SecurityGroupID " &
                         "LEFT JOIN UserAccounts u ON u.UserID = p.UserID WHERE p.Feature = @p0", feature)
        End Function

        Public Shared Sub AddFeaturePermissions(feature As String, securityGroupID As String, userID As String)
            Execute("INSERT INTO FeaturePermissions (Feature, SecurityGroupID, UserID) VALUES (@p0, @p1, @p2)", feature, securityGroupID, userID)
        End Sub

        Public Shared Sub RemoveFeaturePermissions(feature As String, securityGroupID As String, userID As String)
            Execute("DELETE FROM FeaturePermissions WHERE Feature = @p0 AND SecurityGroupID = @p1 AND UserID = @p2", feature, securityGroupID, userID)
        End Sub

        ''' <summary>
        ''' True when the feature is granted to everyone, to the account, or to a security group
        ''' that the account is a member of.
        ''' </summary>
        Public Shared Function QueryFeaturesAccess(feature As String, userID As String) As Boolean
            Return Query("SELECT Feature FROM FeaturePermissions WHERE Feature = @p0 AND (UserID IN ('0', @p1) OR (UserID = '' AND " &
                         "SecurityGroupID IN (SELECT SecurityGroupID FROM SecurityGroupMembership WHERE UserID = @p1)))", feature, userID).Rows.Count > 0
        End Function

    End Class

End Namespace
