' Lets an administrator choose which users and security groups may use one feature, named by the
' feature query-string value. On the first request the saved grants are loaded twice: once into
' the visible permissions list and once into a hidden snapshot list. The site combo is filled at
' the same time. Searches fill a results list, and the grant and revoke buttons move items between
' the results list and the permissions list; a special All Users entry is offered only while it is
' not already granted. Save compares the edited list with the snapshot by item Value, removes and
' adds grants to match, and then redirects to the tab that owns the feature.
Imports System.Web
Imports System.Web.UI
Imports Telerik.Web.UI
Imports Passwordstate

Partial Class admin_featureaccess_featurepermissions
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(sender As Object, e As System.EventArgs) Handles Me.Load

        ' The session and role checks run on every request, postbacks included, since Save writes
        ' for the feature in the query string. All loading runs only on the first request. Later
        ' postbacks rely on the list boxes keeping their items, including the hidden snapshot,
        ' until Save.
        Common.QuerySessionStatus(Page.Request.Url.AbsolutePath)

        ' The self destruct message feature is guarded by the system settings role and every other
        ' feature by the menu access role. Query-string keys are looked up without regard to case,
        ' so "feature" here and "Feature" elsewhere read the same value.
        If Request.QueryString("feature") = "Send Self Destruct Message Permissions" Then
            If SecurityAdmin.QueryIfSecurityAdminRole("PS System Settings") = False Then
                ' Passing True ends the response, so nothing below runs for a caller who lacks the
                ' role.
                Response.Redirect("/error/nonsecurityadmin.aspx", True)
            End If
        Else
            If SecurityAdmin.QueryIfSecurityAdminRole("PS Menu Access") = False Then
                Response.Redirect("/error/nonsecurityadmin.aspx", True)
            End If
        End If

        If Page.IsPostBack = False Then

            litHead.Text = System.Environment.NewLine & Common.ReturnCSSStyling()

            ' Fills the permissions list and its hidden snapshot, and may put the All Users entry
            ' into the search results, before the site combo is built.
            QueryFeaturePermissions()
            QuerySites()

            ' The site combo shows the sites but cannot be changed; the user and group searches
            ' keep only rows whose SiteID is "0", which is the value given to the Internal entry.
            Sites.Enabled = False

            ' When the session flags a passive node, saving is switched off: the server-side
            ' button is disabled, its client click script is removed, and it gets the disabled
            ' style.
            If Session("PassiveNode") = True Then
                SaveButton.Enabled = False
                SaveButton.OnClientClick = Nothing
                SaveButton.CssClass = "stLink2_Disabled"
            End If

        End If

    End Sub

    ''' <summary>
    ''' Fills the Sites combo from the site locations query, using each row's SiteLocation as text
    ''' and SiteID as value. An extra Internal entry with value "0" is then placed first.
    ''' </summary>
    Public Sub QuerySites()

        Dim arrFolderName(0) As String
        arrFolderName(0) = ""

        Dim dt As DataTable = SiteLocation.QuerySiteLocations(arrFolderName)
        Dim rowCounter As Integer = 0

        For Each dr As DataRow In dt.Rows
            Dim rcbItem2 As New RadComboBoxItem()

            rcbItem2.Text = dr("SiteLocation").ToString
            rcbItem2.Value = dr("SiteID")

            ' Inserting at a counter that starts at 0 and rises by one keeps the rows in query
            ' order, for example sites A and B land at indexes 0 and 1.
            Sites.Items.Insert(rowCounter, rcbItem2)
            rowCounter = rowCounter + 1
        Next
        dt.Dispose()

        Dim rcbItem As New RadComboBoxItem()

        rcbItem.Text = "Internal"
        rcbItem.Value = "0"
        ' Inserting at index 0 after the loop puts Internal ahead of every site, so A and B shift
        ' to indexes 1 and 2.
        Sites.Items.Insert(0, rcbItem)

        Sites.DataBind()

    End Sub

    ''' <summary>
    ''' Each search replaces the previous results rather than adding to them; the radio button
    ''' decides whether users or security groups are searched.
    ''' </summary>
    Protected Sub SearchButton_Click(sender As Object, e As ImageClickEventArgs) Handles SearchButton.Click

        SearchResultsListBox.Items.Clear()

        If SearchForRadioButton.SelectedValue = "User" Then
            QueryUserAccounts("SearchResultsListBox")
        Else
            QuerySecurityGroups()
        End If

    End Sub

    ''' <summary>
    ''' Reads the saved grants for the feature and turns each row into a matching pair of items, one
    ''' for the permissions list and one for the hidden snapshot. The kind of each row is chosen by
    ''' its UserID: empty means a security group, "0" means All Users, and any other value means a
    ''' single user. Each item's Value is the group ID, "0" or the user ID, which is the key that
    ''' Save compares on.
    ''' </summary>
    Public Sub QueryFeaturePermissions()

        Dim dt As New DataTable
        Dim rowsExist As Boolean = False

        dt = FeaturePermission.QueryFeaturePermissions(Request.QueryString("Feature"))

        If dt.Rows.Count = 0 Then
            '
        Else
            For Each dr As DataRow In dt.Rows

                rowsExist = True

                ' A group row has no UserID, so the item takes its Value from SecurityGroupID and
                ' sets its UserID attribute to empty. Save passes both attributes to the remove
                ' and add calls.
                If dr("UserID").ToString = "" Then

                    ' Two separate items are built from the same row so the visible list and the
                    ' snapshot never share one object. The snapshot copy gets the attributes Save
                    ' reads but no icon or tooltip.
                    Dim rcbItem As New RadListBoxItem(dr("UserSecurityGroup").ToString, dr("SecurityGroupID").ToString)
                    Dim rcbItem2 As New RadListBoxItem(dr("UserSecurityGroup").ToString, dr("SecurityGroupID").ToString)

                    ' Saved permission rows mark Active Directory groups with the text "1";
                    ' anything else is shown as a local group.
                    If dr("ADSecurityGroup").ToString = "1" Then
                        rcbItem.ImageUrl = "~/images/securitygroups_12x12.png"
                        rcbItem.ToolTip = "Active Directory Security Group"
                        rcbItem.Attributes.Add("UserID", "")
                        rcbItem.Attributes.Add("SecurityGroupID", dr("SecurityGroupID"))
                        rcbItem.Attributes.Add("MemberType", "Active Directory Security Group")

                        rcbItem2.Attributes.Add("UserID", "")
                        rcbItem2.Attributes.Add("SecurityGroupID", dr("SecurityGroupID"))
                        rcbItem2.Attributes.Add("MemberType", "Active Directory Security Group")
                    Else
                        rcbItem.ImageUrl = "~/images/securitygroupslocal_12x12.png"
                        rcbItem.ToolTip = "Local Security Group"
                        rcbItem.Attributes.Add("UserID", "")
                        rcbItem.Attributes.Add("SecurityGroupID", dr("SecurityGroupID"))
                        rcbItem.Attributes.Add("MemberType", "Local Security Group")

                        rcbItem2.Attributes.Add("UserID", "")
                        rcbItem2.Attributes.Add("SecurityGroupID", dr("SecurityGroupID"))
                        rcbItem2.Attributes.Add("MemberType", "Local Security Group")
                    End If

                    PermissionsListBox.Items.Add(rcbItem)
                    Hidden_PermissionsListBox.Items.Add(rcbItem2)

                ElseIf dr("UserID").ToString = "0" Then

                    ' The All Users grant is stored as a row whose UserID is "0". Both attributes
                    ' are set to "0", and that pair is what Save sends when it removes or adds
                    ' this grant.
                    Dim rcbItem As New RadListBoxItem("* All Users and Security Groups", "0")
                    Dim rcbItem2 As New RadListBoxItem("* All Users and Security Groups", "0")

                    rcbItem.ImageUrl = "~/images/allusers_12x12.png"
                    rcbItem.ToolTip = "All Users and Security Groups"
                    rcbItem.Attributes.Add("UserID", "0")
                    rcbItem.Attributes.Add("SecurityGroupID", "0")

                    rcbItem2.Attributes.Add("UserID", "0")
                    rcbItem2.Attributes.Add("SecurityGroupID", "0")

                    PermissionsListBox.Items.Add(rcbItem)
                    Hidden_PermissionsListBox.Items.Add(rcbItem2)

                Else

                    ' For a user row, the item's Value and UserID attribute are the user ID and
                    ' SecurityGroupID is empty. For example, user 42 gives Value "42" and the
                    ' tooltip "Name (42)".
                    Dim rcbItem As New RadListBoxItem(dr("UserSecurityGroup").ToString, dr("UserID").ToString)
                    Dim rcbItem2 As New RadListBoxItem(dr("UserSecurityGroup").ToString, dr("UserID").ToString)

                    rcbItem.ImageUrl = "~/images/useraccount_12x12.png"
                    rcbItem.ToolTip = dr("UserSecurityGroup").ToString & " (" & dr("UserID").ToString & ")"
                    rcbItem.Attributes.Add("UserID", dr("UserID").ToString)
                    rcbItem.Attributes.Add("SecurityGroupID", "")

                    rcbItem2.Attributes.Add("UserID", dr("UserID").ToString)
                    rcbItem2.Attributes.Add("SecurityGroupID", "")

                    PermissionsListBox.Items.Add(rcbItem)
                    Hidden_PermissionsListBox.Items.Add(rcbItem2)

                End If
            Next
            ' This check must come after the loop, because AllUsersHavePermissions reads the
            ' permissions list that the loop has just filled. All Users is offered in the results
            ' only if none of the saved rows granted it.
            Dim rcbItem1 As New RadListBoxItem("* All Users and Security Groups", "0")

            If AllUsersHavePermissions() = False Then
                rcbItem1.ImageUrl = "~/images/allusers_12x12.png"
                rcbItem1.ToolTip = "All Users and Security Groups"
                rcbItem1.Attributes.Add("UserID", "0")
                rcbItem1.Attributes.Add("SecurityGroupID", "0")
                SearchResultsListBox.Items.Add(rcbItem1)
            End If
        End If

        dt.Dispose()

        ' With no saved rows the loop above never runs, so All Users is offered here instead.
        ' Exactly one of the two places adds it on the first load.
        If rowsExist = False Then
            Dim rcbItem As New RadListBoxItem("* All Users and Security Groups", "0")
            rcbItem.ImageUrl = "~/images/allusers_12x12.png"
            rcbItem.ToolTip = "All Users and Security Groups"
            rcbItem.Attributes.Add("UserID", "0")
            rcbItem.Attributes.Add("SecurityGroupID", "0")

            SearchResultsListBox.Items.Add(rcbItem)
        End If

    End Sub

    ''' <summary>
    ''' Searches user accounts by the text in SearchTextBox and appends the internal ones to the
    ''' search results; an empty search box leaves the results untouched. The list box name argument
    ''' is not read, and items are always added to SearchResultsListBox.
    ''' </summary>
    Public Sub QueryUserAccounts(ByVal strSearchResultsListBox As String)

        Dim dt As New DataTable
        Dim rowsExist As Boolean = False
        Dim strName As String = ""

        If Not SearchTextBox.Text = "" Then

            ' All Users is put at the top of the results before the matching accounts, but only
            ' while it is not already in the permissions list.
            If AllUsersHavePermissions() = False Then
                Dim rcbItem1 As New RadListBoxItem("* All Users and Security Groups", "0")
                rcbItem1.ImageUrl = "~/images/allusers_12x12.png"
                rcbItem1.ToolTip = "All Users and Security Groups"
                rcbItem1.Attributes.Add("UserID", "0")
                rcbItem1.Attributes.Add("SecurityGroupID", "0")
                SearchResultsListBox.Items.Add(rcbItem1)
            End If

            ' A lone "*" is turned into an empty name before the query; any other text is passed
            ' as typed.
            If SearchTextBox.Text = "*" Then
                strName = ""
            Else
                strName = SearchTextBox.Text
            End If

            dt = Passwordstate.User.SearchForUsers(strName, False, True)
            If dt.Rows.Count = 0 Then
                '
            Else
                For Each dr As DataRow In dt.Rows
                    ' Only accounts whose SiteID is "0", the value of the Internal site entry, are
                    ' listed. Only these rows set rowsExist, so a search that matches only
                    ' accounts at other sites still reports that no user was found.
                    If dr("SiteID") = "0" Then
                        rowsExist = True
                        Dim rcbItem As New RadListBoxItem(dr("FirstName").ToString & " " & dr("Surname").ToString, dr("UserID").ToString)

                        rcbItem.ImageUrl = "~/images/useraccount_12x12.png"
                        rcbItem.ToolTip = dr("FirstName").ToString & " " & dr("Surname").ToString & " (" & dr("UserID").ToString & ")"
                        rcbItem.Attributes.Add("UserID", dr("UserID").ToString)
                        rcbItem.Attributes.Add("SecurityGroupID", "")

                        SearchResultsListBox.Items.Add(rcbItem)
                    End If
                Next
            End If
            dt.Dispose()

            ' The status message is set only when nothing was listed; it is not cleared here when
            ' a later search succeeds.
            If rowsExist = False Then
                StatusLabel.Text = "Status: No user details found"
            End If

        End If

    End Sub

    ''' <summary>
    ''' Works like the user search but over security groups. The empty-box, "*" and SiteID "0" rules
    ''' are the same, and group items take their Value from SecurityGroupID.
    ''' </summary>
    Public Sub QuerySecurityGroups()

        Dim rowsExist As Boolean = False
        Dim strSecurityGroupName As String = ""

        If Not SearchTextBox.Text = "" Then

            Dim dt As New DataTable

            If SearchTextBox.Text = "*" Then
                strSecurityGroupName = ""
            Else
                strSecurityGroupName = SearchTextBox.Text
            End If

            ' The All Users item is created in every case but only filled in and added while All
            ' Users is not already granted.
            Dim rcbItem1 As New RadListBoxItem("* All Users and Security Groups", "0")

            If AllUsersHavePermissions() = False Then
                rcbItem1.ImageUrl = "~/images/allusers_12x12.png"
                rcbItem1.ToolTip = "All Users and Security Groups"
                rcbItem1.Attributes.Add("UserID", "0")
                rcbItem1.Attributes.Add("SecurityGroupID", "0")
                SearchResultsListBox.Items.Add(rcbItem1)
            End If

            dt = SecurityGroup.SearchForSecurityGroups(strSecurityGroupName, False)
            If dt.Rows.Count = 0 Then
                '
            Else
                For Each dr As DataRow In dt.Rows
                    If dr("SiteID") = "0" Then
                        rowsExist = True
                        Dim rcbItem As New RadListBoxItem(dr("SecurityGroupName").ToString, dr("SecurityGroupID").ToString)
                        ' Here the Active Directory flag is compared with the text "True", unlike
                        ' the "1" used when loading saved permissions, so the two checks cannot be
                        ' swapped.
                        If dr("ADSecurityGroup").ToString = "True" Then
                            rcbItem.ImageUrl = "~/images/securitygroups_12x12.png"
                            rcbItem.ToolTip = "Active Directory Security Group"
                            rcbItem.Attributes.Add("UserID", "")
                            rcbItem.Attributes.Add("SecurityGroupID", dr("SecurityGroupID"))
                            rcbItem.Attributes.Add("MemberType", "Active Directory Security Group")
                        Else
                            rcbItem.ImageUrl = "~/images/securitygroupslocal_12x12.png"
                            rcbItem.ToolTip = "Local Security Group"
                            rcbItem.Attributes.Add("UserID", "")
                            rcbItem.Attributes.Add("SecurityGroupID", dr("SecurityGroupID"))
                            rcbItem.Attributes.Add("MemberType", "Local Security Group")
                        End If
                        SearchResultsListBox.Items.Add(rcbItem)
                    End If
                Next
            End If
            dt.Dispose()

            If rowsExist = False Then
                StatusLabel.Text = "Status: No Security Group found"
            End If

        End If

    End Sub

    ''' <summary>
    ''' Switching between users and groups empties the results and enables the view-members button
    ''' only for groups. All Users is offered again straight away, so it is available before any
    ''' search is run.
    ''' </summary>
    Protected Sub SearchForRadioButton_SelectedIndexChanged(sender As Object, e As EventArgs) Handles SearchForRadioButton.SelectedIndexChanged

        SearchResultsListBox.Items.Clear()

        If SearchForRadioButton.SelectedValue = "User" Then
            ViewDetailsButton.Enabled = False
            ViewDetailsButton.ImageUrl = "~/images/grey-view-members-16.png"
        Else
            ViewDetailsButton.Enabled = True
            ViewDetailsButton.ImageUrl = "~/images/black-view-members-16.png"
        End If

        If AllUsersHavePermissions() = False Then
            Dim rcbItem1 As New RadListBoxItem("* All Users and Security Groups", "0")
            rcbItem1.ImageUrl = "~/images/allusers_12x12.png"
            rcbItem1.ToolTip = "All Users and Security Groups"
            rcbItem1.Attributes.Add("UserID", "0")
            rcbItem1.Attributes.Add("SecurityGroupID", "0")

            SearchResultsListBox.Items.Add(rcbItem1)
        End If

    End Sub

    ''' <summary>
    ''' Walks the results from the last index down to 0 and, for each selected entry, adds the
    ''' list's SelectedItem to the permissions list. After the adds, the permissions list is sorted
    ''' and its selection cleared.
    ''' </summary>
    Protected Sub GrantButton_Click(sender As Object, e As EventArgs) Handles GrantButton.Click

        For intCounter As Integer = SearchResultsListBox.Items.Count - 1 To 0 Step -1

            If SearchResultsListBox.Items(intCounter).Selected = True Then
                ' Granting All Users first empties the permissions list so that this entry stands
                ' alone. Because the removed entries no longer appear there, the next Save revokes
                ' every grant the snapshot holds apart from All Users.
                If SearchResultsListBox.SelectedItem.Text = "* All Users and Security Groups" Then
                    PermissionsListBox.Items.Clear()
                    PermissionsListBox.Items.Add(SearchResultsListBox.SelectedItem)
                Else
                    PermissionsListBox.Items.Add(SearchResultsListBox.SelectedItem)
                End If
            End If

        Next

        PermissionsListBox.SortItems()
        PermissionsListBox.ClearSelection()

    End Sub

    ''' <summary>
    ''' The mirror of Grant: selected entries go from the permissions list back to the results,
    ''' which are then sorted and deselected. Nothing is written until Save.
    ''' </summary>
    Protected Sub RevokeButton_Click(sender As Object, e As EventArgs) Handles RevokeButton.Click

        For intCounter As Integer = PermissionsListBox.Items.Count - 1 To 0 Step -1

            If PermissionsListBox.Items(intCounter).Selected = True Then
                SearchResultsListBox.Items.Add(PermissionsListBox.SelectedItem)
            End If

        Next

        SearchResultsListBox.SortItems()
        SearchResultsListBox.ClearSelection()

    End Sub

    ''' <summary>
    ''' Reports whether the permissions list holds the All Users entry. It matches on the display
    ''' text "* All Users and Security Groups", not on the Value "0", and returns False for an empty
    ''' list.
    ''' </summary>
    Public Function AllUsersHavePermissions() As Boolean

        Dim userExists As Boolean = False

        For intCounter As Integer = PermissionsListBox.Items.Count - 1 To 0 Step -1
            If PermissionsListBox.Items(intCounter).Text = "* All Users and Security Groups" Then userExists = True
        Next

        Return userExists

    End Function

    ''' <summary>
    ''' Returns to the page and tab that list the feature without saving anything. Each
    ''' Response.Redirect here ends the response, so the first matching feature wins and the last
    ''' line is reached only for features not named above.
    ''' </summary>
    Protected Sub CancelButton_Click(sender As Object, e As EventArgs) Handles CancelButton.Click

        If Request.QueryString("feature") = "Enable Password Reset Option" Then
            Response.Redirect("default.aspx?SelectedTab=Password Reset Options")
        End If

        If Request.QueryString("feature") = "Use Add Password List Wizard" Then
            Response.Redirect("default.aspx?SelectedTab=Password List Options")
        End If

        If Request.QueryString("feature") = "Additional Approvers" Then
            Response.Redirect("default.aspx?SelectedTab=Password List Options")
        End If

        If Request.QueryString("feature") = "Drag and Drop Password Lists in Navigation Tree" Then
            Response.Redirect("default.aspx?SelectedTab=Drag and Drop Password Lists in Navigation Tree")
        End If

        If Request.QueryString("feature") = "API Permissions" Then
            Response.Redirect("default.aspx?SelectedTab=API")
        End If

        If Request.QueryString("feature") = "WinAPI Permissions" Then
            Response.Redirect("default.aspx?SelectedTab=API")
        End If

        If Request.QueryString("feature") = "Change API Keys" Then
            Response.Redirect("default.aspx?SelectedTab=API")
        End If

        If Request.QueryString("feature") = "Change API Settings" Then
            Response.Redirect("default.aspx?SelectedTab=API")
        End If

        If Request.QueryString("feature") = "Change API Allowed IP Ranges" Then
            Response.Redirect("default.aspx?SelectedTab=API")
        End If

        If Request.QueryString("feature") = "Create Shared Password Lists in Passwords Home" Then
            Response.Redirect("default.aspx?SelectedTab=Create Shared Password Lists in Passwords Home")
        End If

        If Request.QueryString("feature") = "Create Private Password Lists in Passwords Home" Then
            Response.Redirect("default.aspx?SelectedTab=Create Private Password Lists in Passwords Home")
        End If

        If Request.QueryString("feature") = "Create Folders in Passwords Home" Then
            Response.Redirect("default.aspx?SelectedTab=Create Folders in Passwords Home")
        End If

        If Request.QueryString("feature") = "Hosts Tab Permissions" Then
            Response.Redirect("default.aspx?SelectedTab=Hosts Tab Permissions")
        End If

        If Request.QueryString("feature") = "Hosts Home Buttons" Then
            Response.Redirect("default.aspx?SelectedTab=Hosts Home Buttons")
        End If

        If Request.QueryString("feature") = "Hosts Folder Permissions" Then
            Response.Redirect("default.aspx?SelectedTab=Hosts Folder Permissions")
        End If

        If Request.QueryString("feature") = "Host Document and External Link Permissions" Then
            Response.Redirect("default.aspx?SelectedTab=Host Document and External Link Permissions")
        End If

        If Request.QueryString("feature") = "Host Permissions" Then
            Response.Redirect("default.aspx?SelectedTab=Host Permissions")
        End If

        If Request.QueryString("feature") = "Remote Session Credential Permissions" Then
            Response.Redirect("default.aspx?SelectedTab=Remote Session Credential Permissions")
        End If

        If Request.QueryString("feature") = "Manage Remote Session Credential Permissions" Then
            Response.Redirect("default.aspx?SelectedTab=Manage Remote Session Credential Permissions")
        End If

        If Request.QueryString("feature") = "Browser Based Remote Session Launcher" Then
            Response.Redirect("default.aspx?SelectedTab=Browser Based Remote Session Launcher")
        End If

        If Request.QueryString("feature") = "Client Based Remote Session Launcher" Then
            Response.Redirect("default.aspx?SelectedTab=Client Based Remote Session Launcher")
        End If

        If Request.QueryString("feature") = "Manual Launch Buttons" Then
            Response.Redirect("default.aspx?SelectedTab=Manual Launch Buttons")
        End If

        If Request.QueryString("feature") = "Record Remote Sessions" Then
            Response.Redirect("default.aspx?SelectedTab=Record Remote Sessions")
        End If

        ' This feature goes back to the Record Remote Sessions tab, not a tab of its own name.
        If Request.QueryString("feature") = "Matching Password Record Permissions" Then
            Response.Redirect("default.aspx?SelectedTab=Record Remote Sessions")
        End If

        If Request.QueryString("feature") = "Manage Global Contacts" Then
            Response.Redirect("default.aspx?SelectedTab=Miscellaneous")
        End If

        ' Only this feature goes to the system settings pages, which fits the system settings role
        ' that Page_Load requires for it.
        If Request.QueryString("feature") = "Send Self Destruct Message Permissions" Then
            Response.Redirect("/admin/systemsettings/default.aspx?SelectedTab=SelfDestruct")
        End If

        ' Any feature not matched above lands on the Menu Access tab.
        Response.Redirect("default.aspx?SelectedTab=Menu Access")

    End Sub

    ''' <summary>
    ''' Writes the differences between the snapshot taken on first load and the edited permissions
    ''' list, refreshes one session flag, and redirects. Items are matched by Value alone, and the
    ''' feature name comes from the query string. The redirect chain below repeats the one in
    ''' CancelButton_Click, so a new feature must be added to both.
    ''' </summary>
    Protected Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click

        ' Revocations come first: each snapshot item whose Value is no longer in the permissions
        ' list is removed. For example, with a snapshot of {"12","5"} and a list of {"5","0"},
        ' this loop removes "12".
        For intCounter As Integer = Hidden_PermissionsListBox.Items.Count - 1 To 0 Step -1

            If Not ListBoxContains(PermissionsListBox, Hidden_PermissionsListBox.Items(intCounter).Value) Then
                FeaturePermission.RemoveFeaturePermissions(Request.QueryString("Feature"), Hidden_PermissionsListBox.Items(intCounter).Attributes("SecurityGroupID").ToString, Hidden_PermissionsListBox.Items(intCounter).Attributes("UserID").ToString)
            End If

        Next

        ' Then each listed item whose Value is not in the snapshot is added. With the same
        ' example, this loop adds "0" with both attributes "0", which is the All Users grant,
        ' while "5" is left untouched.
        For intCounter As Integer = PermissionsListBox.Items.Count - 1 To 0 Step -1

            If Not ListBoxContains(Hidden_PermissionsListBox, PermissionsListBox.Items(intCounter).Value) Then
                FeaturePermission.AddFeaturePermissions(Request.QueryString("Feature"), PermissionsListBox.Items(intCounter).Attributes("SecurityGroupID").ToString, PermissionsListBox.Items(intCounter).Attributes("UserID").ToString)
            End If

        Next

        ' The current user's access to the Matching Password Record Permissions feature is read
        ' again into the session after every save, whichever feature was edited.
        HttpContext.Current.Session("RSLMatchingPasswords") = FeaturePermission.QueryFeaturesAccess("Matching Password Record Permissions", Session("UserID"))

        ' As in Cancel, each Redirect ends the response, so only the first matching feature's tab
        ' is used.
        If Request.QueryString("feature") = "Enable Password Reset Option" Then
            Response.Redirect("default.aspx?SelectedTab=Password Reset Options")
        End If

        If Request.QueryString("feature") = "Use Add Password List Wizard" Then
            Response.Redirect("default.aspx?SelectedTab=Password List Options")
        End If

        If Request.QueryString("feature") = "Additional Approvers" Then
            Response.Redirect("default.aspx?SelectedTab=Password List Options")
        End If

        If Request.QueryString("feature") = "Drag and Drop Password Lists in Navigation Tree" Then
            Response.Redirect("default.aspx?SelectedTab=Drag and Drop Password Lists in Navigation Tree")
        End If

        If Request.QueryString("feature") = "API Permissions" Then
            Response.Redirect("default.aspx?SelectedTab=API")
        End If

        If Request.QueryString("feature") = "WinAPI Permissions" Then
            Response.Redirect("default.aspx?SelectedTab=API")
        End If

        If Request.QueryString("feature") = "Change API Keys" Then
            Response.Redirect("default.aspx?SelectedTab=API")
        End If

        If Request.QueryString("feature") = "Change API Settings" Then
            Response.Redirect("default.aspx?SelectedTab=API")
        End If

        If Request.QueryString("feature") = "Change API Allowed IP Ranges" Then
            Response.Redirect("default.aspx?SelectedTab=API")
        End If

        If Request.QueryString("feature") = "Create Shared Password Lists in Passwords Home" Then
            Response.Redirect("default.aspx?SelectedTab=Create Shared Password Lists in Passwords Home")
        End If

        If Request.QueryString("feature") = "Create Private Password Lists in Passwords Home" Then
            Response.Redirect("default.aspx?SelectedTab=Create Private Password Lists in Passwords Home")
        End If

        If Request.QueryString("feature") = "Create Folders in Passwords Home" Then
            Response.Redirect("default.aspx?SelectedTab=Create Folders in Passwords Home")
        End If

        If Request.QueryString("feature") = "Hosts Tab Permissions" Then
            Response.Redirect("default.aspx?SelectedTab=Hosts Tab Permissions")
        End If

        If Request.QueryString("feature") = "Hosts Home Buttons" Then
            Response.Redirect("default.aspx?SelectedTab=Hosts Home Buttons")
        End If

        If Request.QueryString("feature") = "Hosts Folder Permissions" Then
            Response.Redirect("default.aspx?SelectedTab=Hosts Folder Permissions")
        End If

        If Request.QueryString("feature") = "Host Document and External Link Permissions" Then
            Response.Redirect("default.aspx?SelectedTab=Host Document and External Link Permissions")
        End If

        If Request.QueryString("feature") = "Host Permissions" Then
            Response.Redirect("default.aspx?SelectedTab=Host Permissions")
        End If

        If Request.QueryString("feature") = "Remote Session Credential Permissions" Then
            Response.Redirect("default.aspx?SelectedTab=Remote Session Credential Permissions")
        End If

        If Request.QueryString("feature") = "Manage Remote Session Credential Permissions" Then
            Response.Redirect("default.aspx?SelectedTab=Manage Remote Session Credential Permissions")
        End If

        If Request.QueryString("feature") = "Browser Based Remote Session Launcher" Then
            Response.Redirect("default.aspx?SelectedTab=Browser Based Remote Session Launcher")
        End If

        If Request.QueryString("feature") = "Client Based Remote Session Launcher" Then
            Response.Redirect("default.aspx?SelectedTab=Client Based Remote Session Launcher")
        End If

        If Request.QueryString("feature") = "Manual Launch Buttons" Then
            Response.Redirect("default.aspx?SelectedTab=Manual Launch Buttons")
        End If

        If Request.QueryString("feature") = "Record Remote Sessions" Then
            Response.Redirect("default.aspx?SelectedTab=Record Remote Sessions")
        End If

        If Request.QueryString("feature") = "Matching Password Record Permissions" Then
            Response.Redirect("default.aspx?SelectedTab=Record Remote Sessions")
        End If

        If Request.QueryString("feature") = "Manage Global Contacts" Then
            Response.Redirect("default.aspx?SelectedTab=Miscellaneous")
        End If

        If Request.QueryString("feature") = "Send Self Destruct Message Permissions" Then
            Response.Redirect("/admin/systemsettings/default.aspx?SelectedTab=SelfDestruct")
        End If

        Response.Redirect("default.aspx?SelectedTab=Menu Access")

    End Sub

    ''' <summary>
    ''' Returns True when any item in the list box has exactly the given Value, and False for an
    ''' empty list. It checks only Value, not the UserID or SecurityGroupID attributes or the item
    ''' text.
    ''' </summary>
    Protected Function ListBoxContains(ByVal myRadListBox As Telerik.Web.UI.RadListBox, ByVal strValue As String) As Boolean

        Dim boolContains As Boolean = False
        Dim intCounter As Integer = 0

        ' The scan always runs to the end of the list even after a match, so each call costs one
        ' pass over the items; Save calls it once per item in each list.
        For intCounter = 0 To myRadListBox.Items.Count - 1
            If myRadListBox.Items(intCounter).Value = strValue Then
                boolContains = True
            End If
        Next

        Return boolContains

    End Function

End Class
