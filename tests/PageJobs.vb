Imports System.Net
Imports Xunit

''' <summary>
''' One test for each job of the page, used through the running site as a browser uses it.
''' </summary>
<Collection("Site")>
Public Class PageJobs

    ''' <summary>
    ''' The running site that xUnit hands in; tests add rows to its database through Execute and
    ''' read them back through Query and Grants.
    ''' </summary>
    Private ReadOnly site As Site

    Public Sub New(site As Site)
        Me.site = site
    End Sub

    <Fact>
    Public Sub OpenShowsTheFeatureItsGrantsAndTheSites()
        ' The third value marks an Active Directory group, so 101 is expected with the
        ' securitygroups icon and 102 with the securitygroupslocal one.
        site.Execute("INSERT INTO SecurityGroups VALUES (101, 'Open AD Group', 1, 0), (102, 'Open Local Group', 0, 0)")
        site.Execute("INSERT INTO UserAccounts VALUES ('openuser', 'Olive', 'Opener', 0)")
        site.Execute("INSERT INTO SiteLocations VALUES (7, 'Open Branch')")
        ' A group grant leaves UserID empty and a user grant leaves SecurityGroupID empty, as
        ' FeaturePermission's rule says.
        site.Execute("INSERT INTO FeaturePermissions VALUES ('Open Feature', '101', ''), ('Open Feature', '102', ''), ('Open Feature', '', 'openuser')")
        Dim browser As New Browser(site)

        Assert.Equal(HttpStatusCode.OK, browser.Open("Open Feature"))

        Assert.Contains("access to the feature <strong>'Open Feature'</strong>", browser.Html)
        ' This is the markup ReturnCSSStyling builds from a CSSStyling setting of
        ' /App_Themes/styling.css.
        Assert.Contains("<link href=""/App_Themes/styling.css"" rel=""stylesheet"" type=""text/css"" />", browser.Html)
        Dim applied = browser.Options("PermissionsListBox").ToDictionary(Function(o) o.Key, Function(o) o.Value)
        ' The applied list keeps the two group grants ahead of the user grant, and a user shows as
        ' FirstName Surname with the UserID in its tooltip.
        Assert.Equal({"Open AD Group", "Open Local Group", "Olive Opener"}, applied.Keys)
        Assert.Contains("securitygroups_12x12.png", applied("Open AD Group"))
        Assert.Contains("securitygroupslocal_12x12.png", applied("Open Local Group"))
        Assert.Contains("title=""Olive Opener (openuser)""", applied("Olive Opener"))
        ' Before any search runs, Everyone is the only search result.
        Assert.Equal({Everyone}, browser.Texts("SearchResultsListBox"))
        ' The Sites drop-down must be disabled and list site 0 as Internal before the added site
        ' 7, the name order QuerySiteLocations gives ("Internal" before "Open Branch").
        Assert.Matches("<select name=""Sites""[^>]*disabled=""disabled""[^>]*>\s*<option value=""0"">\s*Internal\s*</option><option value=""7"">\s*Open Branch", browser.Html)
    End Sub

    <Fact>
    Public Sub AccessNeedsTheMenuRoleOrForSelfDestructTheSystemSettingsRole()
        ' This browser signs in as clerk, which has no SecurityAdminRoles row yet, so the first
        ' open is sent to the non-security-admin page with 302 Found.
        Dim clerk As New Browser(site, "clerk")
        Const SelfDestruct As String = "Send Self Destruct Message Permissions"

        Assert.Equal(HttpStatusCode.Found, clerk.Open("API Permissions"))
        Assert.Equal("/error/nonsecurityadmin.aspx", clerk.Location)

        ' PS Menu Access opens an ordinary feature but not the self destruct one.
        site.Execute("INSERT INTO SecurityAdminRoles VALUES ('clerk', 'PS Menu Access')")
        Assert.Equal(HttpStatusCode.OK, clerk.Open("API Permissions"))
        Assert.Equal(HttpStatusCode.Found, clerk.Open(SelfDestruct))
        Assert.Equal("/error/nonsecurityadmin.aspx", clerk.Location)

        ' A postback is checked too: Save posted to the self destruct feature writes nothing.
        clerk.Open("API Permissions")
        clerk.Grant(Everyone)
        ' Points the form, still carrying the API Permissions page's posted state, at the self
        ' destruct feature, so the role check is tested on a postback and not only on a first
        ' open.
        clerk.Url = clerk.Url.Replace("API%20Permissions", Uri.EscapeDataString(SelfDestruct))
        Assert.Equal(HttpStatusCode.Found, clerk.Post("__EVENTTARGET=SaveButton"))
        Assert.Equal("/error/nonsecurityadmin.aspx", clerk.Location)
        ' Nothing was written: the Everyone grant added in the browser never reached
        ' FeaturePermissions.
        Assert.Empty(site.Grants(SelfDestruct))

        ' PS System Settings is the role the self destruct feature needs.
        site.Execute("INSERT INTO SecurityAdminRoles VALUES ('clerk', 'PS System Settings')")
        Assert.Equal(HttpStatusCode.OK, clerk.Open(SelfDestruct))
    End Sub

    <Fact>
    Public Sub PassiveNodeDisablesSave()
        ' A second site whose PassiveNode setting is True, which Session_Start copies into the
        ' session; it is disposed before the shared site is checked.
        Using passive As New Site(passiveNode:=True)
            Dim browser As New Browser(passive)
            Assert.Equal(HttpStatusCode.OK, browser.Open("API Permissions"))
            Assert.Contains("<a id=""SaveButton"" class=""aspNetDisabled stLink2_Disabled"">Save</a>", browser.Html)
        End Using
        Dim active As New Browser(site)
        active.Open("API Permissions")
        ' On the shared, active site the same link is enabled and posts back.
        Assert.Contains("<a id=""SaveButton"" class=""stLink2"" href=""javascript:__doPostBack(", active.Html)
    End Sub

    <Fact>
    Public Sub SearchUsersListsTheMatchingAccountsOfSiteZero()
        ' ufind2 belongs to site 3, and SearchForUsers without allSites keeps only site 0; ufind3
        ' fails the Findme match, so only Ursula is expected.
        site.Execute("INSERT INTO UserAccounts VALUES ('ufind1', 'Ursula', 'Findme', 0), ('ufind2', 'Uma', 'Findme', 3), ('ufind3', 'Ulrich', 'Other', 0)")
        Dim browser As New Browser(site)
        browser.Open("User Search Feature")

        browser.Search("Findme")

        Assert.Equal({Everyone, "Ursula Findme"}, browser.Texts("SearchResultsListBox"))
        Assert.Contains("title=""Ursula Findme (ufind1)""", browser.Options("SearchResultsListBox")(1).Value)
        ' A search that finds results leaves the status empty after its label.
        Assert.Equal("Status: ", browser.Status)
    End Sub

    <Fact>
    Public Sub SearchSecurityGroupsShowsTheirKindByIcon()
        ' Gfind Remote, at site 4, must be left out, although SearchForSecurityGroups itself
        ' filters by name only.
        site.Execute("INSERT INTO SecurityGroups VALUES (201, 'Gfind AD', 1, 0), (202, 'Gfind Local', 0, 0), (203, 'Gfind Remote', 0, 4)")
        Dim browser As New Browser(site)
        browser.Open("Group Search Feature")
        ' Switches the search to security groups by posting the radio value together with the
        ' radio button's event target.
        browser.Post("SearchForRadioButton=Security Group", "__EVENTTARGET=SearchForRadioButton_1")

        browser.Search("Gfind")

        Dim results = browser.Options("SearchResultsListBox")
        Assert.Equal({Everyone, "Gfind AD", "Gfind Local"}, results.Select(Function(o) o.Key))
        Assert.Contains("securitygroups_12x12.png", results(1).Value)
        Assert.Contains("securitygroupslocal_12x12.png", results(2).Value)
    End Sub

    <Fact>
    Public Sub SwitchingSearchForClearsResultsAndSetsViewDetails()
        Dim browser As New Browser(site)
        browser.Open("Switch Feature")
        browser.Search("*")
        ' The results must hold more than Everyone, which needs at least one site-0 account in the
        ' database.
        Assert.True(browser.Texts("SearchResultsListBox").Count > 1)

        browser.Post("SearchForRadioButton=Security Group", "__EVENTTARGET=SearchForRadioButton_1")
        ' Each switch clears the results back to Everyone alone.
        Assert.Equal({Everyone}, browser.Texts("SearchResultsListBox"))
        ' The details button is enabled with the black icon for groups, and disabled with the grey
        ' icon for users.
        Assert.Matches("<input type=""image"" name=""ViewDetailsButton"" id=""ViewDetailsButton"" src=""[^""]*black-view-members-16.png""", browser.Html)

        browser.Post("SearchForRadioButton=User", "__EVENTTARGET=SearchForRadioButton_0")
        Assert.Equal({Everyone}, browser.Texts("SearchResultsListBox"))
        Assert.Matches("name=""ViewDetailsButton"" id=""ViewDetailsButton"" class=""aspNetDisabled"" src=""[^""]*grey-view-members-16.png""", browser.Html)
    End Sub

    <Fact>
    Public Sub GrantMovesTheSelectedResultsIntoAppliedPermissionsSorted()
        site.Execute("INSERT INTO UserAccounts VALUES ('grant1', 'Zora', 'Granted', 0), ('grant2', 'Abel', 'Granted', 0), ('grant3', 'Mia', 'Granted', 0)")
        ' Mia is already granted, so she stays among the search results after the other two move
        ' across.
        site.Execute("INSERT INTO FeaturePermissions VALUES ('Grant Feature', '', 'grant3')")
        Dim browser As New Browser(site)
        browser.Open("Grant Feature")
        browser.Search("Granted")

        ' The names are given out of order, and the applied list is expected sorted by text: Abel,
        ' Mia, Zora.
        browser.Grant("Zora Granted", "Abel Granted")

        Assert.Equal({"Abel Granted", "Mia Granted", "Zora Granted"}, browser.Texts("PermissionsListBox"))
        Assert.Equal({Everyone, "Mia Granted"}, browser.Texts("SearchResultsListBox"))
        ' No option in either list stays selected after the move.
        Assert.DoesNotContain("selected=""selected""", browser.Html)
        ' Granting only changes the page; the database keeps its one grant until Save.
        Assert.Equal({"|grant3"}, site.Grants("Grant Feature"))
    End Sub

    <Fact>
    Public Sub RevokeMovesTheSelectedPermissionsBackToSearchResultsSorted()
        site.Execute("INSERT INTO UserAccounts VALUES ('revoke1', 'Bea', 'Revoked', 0), ('revoke2', 'Cy', 'Revoked', 0), ('revoke3', 'Al', 'Kept', 0)")
        site.Execute("INSERT INTO FeaturePermissions VALUES ('Revoke Feature', '', 'revoke1'), ('Revoke Feature', '', 'revoke2'), ('Revoke Feature', '', 'revoke3')")
        Dim browser As New Browser(site)
        browser.Open("Revoke Feature")

        ' Revoked in reverse order, the two names return to the results sorted after Everyone.
        browser.Revoke("Cy Revoked", "Bea Revoked")

        Assert.Equal({"Al Kept"}, browser.Texts("PermissionsListBox"))
        Assert.Equal({Everyone, "Bea Revoked", "Cy Revoked"}, browser.Texts("SearchResultsListBox"))
        ' All three rows remain, since revoking writes nothing before Save.
        Assert.Equal(3, site.Grants("Revoke Feature").Count)
    End Sub

    <Fact>
    Public Sub SaveDeletesRemovedGrantsStoresNewOnesAndLeavesTheRest()
        Const Feature As String = "Hosts Home Buttons"
        site.Execute("INSERT INTO UserAccounts VALUES ('save1', 'Sam', 'Removed', 0), ('save2', 'Sue', 'Kept', 0), ('save3', 'Sid', 'Added', 0)")
        site.Execute("INSERT INTO SecurityGroups VALUES (301, 'Save Group', 0, 0)")
        site.Execute("INSERT INTO FeaturePermissions VALUES (@p0, '', 'save1'), (@p0, '', 'save2'), (@p0, '301', '')", Feature)
        ' Rowids of the grants Save should keep, the save2 user grant and the 301 group grant,
        ' taken before the page is used.
        Dim keptRows = site.Query("SELECT rowid FROM FeaturePermissions WHERE Feature = @p0 AND UserID <> 'save1' ORDER BY rowid", Feature)
        Dim browser As New Browser(site)
        browser.Open(Feature)
        browser.Revoke("Sam Removed")
        browser.Search("Added")
        browser.Grant("Sid Added")

        ' Save answers 302 Found and redirects to the feature access tab named after the feature.
        Assert.Equal(HttpStatusCode.Found, browser.Post("__EVENTTARGET=SaveButton"))

        Assert.Equal("/admin/featureaccess/default.aspx?SelectedTab=Hosts Home Buttons", browser.Location)
        ' Grants joins SecurityGroupID and UserID with a bar: save1 is gone and save3 has been
        ' added.
        Assert.Equal({"301|", "|save2", "|save3"}, site.Grants(Feature))
        Dim rows = site.Query("SELECT rowid FROM FeaturePermissions WHERE Feature = @p0 AND UserID <> 'save3' ORDER BY rowid", Feature)
        ' The kept grants have the same rowids as before, so Save left them in place instead of
        ' deleting them and adding them again.
        Assert.Equal(keptRows.Rows.Cast(Of DataRow).Select(Function(r) r(0)), rows.Rows.Cast(Of DataRow).Select(Function(r) r(0)))
    End Sub

    <Fact>
    Public Sub CancelGoesToTheFeaturesTabWithoutWriting()
        site.Execute("INSERT INTO UserAccounts VALUES ('cancel1', 'Cal', 'Cancelled', 0)")
        site.Execute("INSERT INTO FeaturePermissions VALUES ('API Permissions', '', 'cancel1')")
        Dim browser As New Browser(site)
        browser.Open("API Permissions")
        browser.Revoke("Cal Cancelled")

        ' Cancel redirects without saving, so the revoked cancel1 grant stays stored.
        Assert.Equal(HttpStatusCode.Found, browser.Post("__EVENTTARGET=CancelButton"))

        ' The API Permissions feature returns to the tab named API.
        Assert.Equal("/admin/featureaccess/default.aspx?SelectedTab=API", browser.Location)
        Assert.Contains("|cancel1", site.Grants("API Permissions"))
    End Sub

End Class
