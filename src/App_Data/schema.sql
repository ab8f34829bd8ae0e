-- The site's tables. Applied once, when the start command creates the database.

-- Each row grants one user one security-admin role.
CREATE TABLE SecurityAdminRoles (
    UserID varchar(50) NOT NULL,
    Role varchar(100) NOT NULL,
    PRIMARY KEY (UserID, Role)
);

CREATE TABLE HostTypes (
    HostTypeID serial PRIMARY KEY,
    HostType varchar(50) NOT NULL
);
