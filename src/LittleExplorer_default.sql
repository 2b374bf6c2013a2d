-- The default database, copied on first run as the working copy. Text compares without regard
-- to case, as in Jet.
CREATE TABLE tblConfig (
    HomePage VARCHAR(255) COLLATE NOCASE,
    PrintPassword BOOLEAN NOT NULL DEFAULT 0,
    [Password] VARCHAR(20) COLLATE NOCASE,
    PasswordHint VARCHAR(200) COLLATE NOCASE,
    LockDown BOOLEAN NOT NULL DEFAULT 0,
    AllowAllSites BOOLEAN NOT NULL DEFAULT 0
);
INSERT INTO tblConfig VALUES ('http://www.funschool.com', 0, 'password', '', 0, 0);

CREATE TABLE tblFavorite (
    FavoriteID INTEGER PRIMARY KEY AUTOINCREMENT,
    [Name] VARCHAR(100) COLLATE NOCASE,
    URL VARCHAR(255) COLLATE NOCASE
);

CREATE TABLE tblAllowedSite (
    AllowedSiteID INTEGER PRIMARY KEY AUTOINCREMENT,
    [Site] VARCHAR(255) COLLATE NOCASE
);
INSERT INTO tblAllowedSite ([Site]) VALUES ('funschool.com');
