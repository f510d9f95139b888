Imports System.Net
Imports Passwordstate
Imports Xunit

''' <summary>
''' The rules that the page's jobs rest on.
''' </summary>
<Collection("Site")>
Public Class Rules

    Private ReadOnly site As Site

    Public Sub New(site As Site)
        Me.site = site
    End Sub

    <Fact>
    Public Sub GrantingEveryoneClearsTheOtherGrants()
        site.Execute("INSERT INTO UserAccounts VALUES ('all1', 'Ann', 'Replaced', 0)")
        site.Execute("INSERT INTO FeaturePermissions VALUES ('Everyone Feature', '', 'all1')")
        Dim browser As New Browser(site)
        browser.Open("Everyone Feature")

        browser.Grant(Everyone)
        Assert.Equal({Everyone}, browser.Texts("PermissionsListBox"))

        browser.Post("__EVENTTARGET=SaveButton")
        Assert.Equal({"0|0"}, site.Grants("Everyone Feature"))
    End Sub

    <Fact>
    Public Sub EveryoneIsOfferedOnlyWhileNotGranted()
        ' A stored everyone grant shows in the applied list and keeps Everyone out of the search
        ' results, both before and after a search.
        site.Execute("INSERT INTO FeaturePermissions VALUES ('Granted Everyone Feature', '0', '0')")
        Dim browser As New Browser(site)
        browser.Open("Granted Everyone Feature")
        Assert.Equal({Everyone}, browser.Texts("PermissionsListBox"))
        Assert.Empty(browser.Texts("SearchResultsListBox"))

        browser.Search("*")
        Assert.DoesNotContain(Everyone, browser.Texts("SearchResultsListBox"))

        browser.Revoke(Everyone)
        browser.Search("*")
        ' Once revoked, Everyone is offered again as the first result.
        Assert.Equal(Everyone, browser.Texts("SearchResultsListBox")(0))
    End Sub

    <Theory>
    <InlineData("User", "Status: No user details found")>
    <InlineData("Security Group", "Status: No Security Group found")>
    Public Sub SearchSkipsOtherSitesAndSaysWhenNothingIsLeft(searchFor As String, status As String)
        ' INSERT OR IGNORE keeps the second InlineData case from failing on rows the first case
        ' may already have inserted; both rows sit at site 5, outside site 0.
        site.Execute("INSERT OR IGNORE INTO UserAccounts VALUES ('far1', 'Faraway', 'User', 5)")
        site.Execute("INSERT OR IGNORE INTO SecurityGroups VALUES (601, 'Faraway Group', 0, 5)")
        Dim browser As New Browser(site)
        browser.Open("Faraway Feature")
        ' Both cases post the same event target, and the expected status differs by the posted
        ' SearchForRadioButton value.
        browser.Post("SearchForRadioButton=" & searchFor, "__EVENTTARGET=SearchForRadioButton_1")

        browser.Search("Faraway")

        Assert.Equal({Everyone}, browser.Texts("SearchResultsListBox"))
        ' When every match is left out, the status names the kind that was searched for.
        Assert.Equal(status, browser.Status)
    End Sub

    <Fact>
    Public Sub EmptySearchLooksNothingUpAndStarListsEveryAccount()
        site.Execute("INSERT INTO UserAccounts VALUES ('star1', 'Stella', 'Starlisted', 0)")
        Dim browser As New Browser(site)
        browser.Open("Star Feature")

        ' An empty search is expected to list nothing, not even Everyone, and to leave the status
        ' empty, though SearchForUsers given "" would match every account.
        browser.Search("")
        Assert.Empty(browser.Texts("SearchResultsListBox"))
        Assert.Equal("Status: ", browser.Status)

        browser.Search("*")
        Assert.Contains("Stella Starlisted", browser.Texts("SearchResultsListBox"))
        ' The expected count is every site-0 account plus one entry for Everyone.
        Assert.Equal(site.Query("SELECT UserID FROM UserAccounts WHERE SiteID = 0").Rows.Count + 1, browser.Texts("SearchResultsListBox").Count)
    End Sub

    <Fact>
    Public Sub SaveMatchesGrantsByValue()
        site.Execute("INSERT INTO UserAccounts VALUES ('value1', 'Val', 'Revalued', 0)")
        site.Execute("INSERT INTO SecurityGroups VALUES (701, 'Value Group', 1, 0)")
        site.Execute("INSERT INTO FeaturePermissions VALUES ('Value Feature', '701', ''), ('Value Feature', '', 'value1')")
        ' Rowids taken before the edits; Save must leave exactly these rows, deleting none and
        ' adding none.
        Dim rows = site.Query("SELECT rowid FROM FeaturePermissions WHERE Feature = 'Value Feature' ORDER BY rowid")
        Dim browser As New Browser(site)
        browser.Open("Value Feature")
        ' Revoking Val and granting him again puts the stored value back in the list.
        browser.Revoke("Val Revalued")
        browser.Grant("Val Revalued")
        browser.Post("SearchForRadioButton=Security Group", "__EVENTTARGET=SearchForRadioButton_1")
        browser.Search("Value Group")
        ' Value Group is already applied, so granting it again gives a second entry with the same
        ' value; options are posted by index, so both entries stay apart and the count is 3.
        browser.Grant("Value Group")
        Assert.Equal(3, browser.Texts("PermissionsListBox").Count)

        browser.Post("__EVENTTARGET=SaveButton")

        ' Because grants are matched by value, Val and the twice-listed group need no new row and
        ' no deletion, so the rowids are unchanged.
        Assert.Equal(rows.Rows.Cast(Of DataRow).Select(Function(r) r(0)),
                     site.Query("SELECT rowid FROM FeaturePermissions WHERE Feature = 'Value Feature' ORDER BY rowid").Rows.Cast(Of DataRow).Select(Function(r) r(0)))
    End Sub

    <Fact>
    Public Sub FeatureAccessComesFromEveryoneTheAccountOrItsGroups()
        site.Execute("INSERT INTO SecurityGroups VALUES (801, 'Access Group', 0, 0)")
        site.Execute("INSERT INTO SecurityGroupMembership VALUES (801, 'member1')")
        site.Execute("INSERT INTO FeaturePermissions VALUES ('Group Access', '801', ''), ('User Access', '', 'member2'), ('Open Access', '0', '0')")

        ' member1 gets Group Access only through its membership of group 801.
        Assert.True(FeaturePermission.QueryFeaturesAccess("Group Access", "member1"))
        Assert.False(FeaturePermission.QueryFeaturesAccess("Group Access", "member2"))
        ' A user grant opens the feature to that account alone.
        Assert.True(FeaturePermission.QueryFeaturesAccess("User Access", "member2"))
        Assert.False(FeaturePermission.QueryFeaturesAccess("User Access", "member1"))
        ' The '0','0' grant opens the feature to any UserID, even one with no account.
        Assert.True(FeaturePermission.QueryFeaturesAccess("Open Access", "anyone"))
    End Sub

    <Theory>
    <InlineData("Enable Password Reset Option", "/admin/featureaccess/default.aspx?SelectedTab=Password Reset Options")>
    <InlineData("Matching Password Record Permissions", "/admin/featureaccess/default.aspx?SelectedTab=Record Remote Sessions")>
    <InlineData("Send Self Destruct Message Permissions", "/admin/systemsettings/default.aspx?SelectedTab=SelfDestruct")>
    <InlineData("Unlisted Feature", "/admin/featureaccess/default.aspx?SelectedTab=Menu Access")>
    Public Sub EachFeatureReturnsToItsTab(feature As String, tab As String)
        Dim browser As New Browser(site)
        browser.Open(feature)

        ' Cancel on each feature redirects with 302 to the tab of its settings page: an unlisted
        ' feature goes to Menu Access, and the self destruct one goes to system settings.
        Assert.Equal(HttpStatusCode.Found, browser.Post("__EVENTTARGET=CancelButton"))
        Assert.Equal(tab, browser.Location)
    End Sub

End Class
