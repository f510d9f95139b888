-- The site's storage (SQLite). The database file is made from this schema when the site starts without one.
CREATE TABLE SiteLocations (SiteID INTEGER PRIMARY KEY, SiteLocation TEXT NOT NULL);
CREATE TABLE UserAccounts (UserID TEXT PRIMARY KEY, FirstName TEXT NOT NULL DEFAULT '', Surname TEXT NOT NULL DEFAULT '', SiteID INTEGER NOT NULL DEFAULT 0);
CREATE TABLE SecurityGroups (SecurityGroupID INTEGER PRIMARY KEY, SecurityGroupName TEXT NOT NULL, ADSecurityGroup BIT NOT NULL DEFAULT 0, SiteID INTEGER NOT NULL DEFAULT 0);
CREATE TABLE SecurityGroupMembership (SecurityGroupID INTEGER NOT NULL, UserID TEXT NOT NULL);
CREATE TABLE SecurityAdminRoles (UserID TEXT NOT NULL, Role TEXT NOT NULL);
-- A group grant has UserID '', a user grant SecurityGroupID '', and the everyone grant '0' in both.
CREATE TABLE FeaturePermissions (Feature TEXT NOT NULL, SecurityGroupID TEXT NOT NULL, UserID TEXT NOT NULL);
