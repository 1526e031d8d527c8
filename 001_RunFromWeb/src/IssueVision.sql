-- The IssueVision database that IssueVisionService reads (here and in 008_CodeDownloadWeb), made
-- in SQLite by the SQL Server stand-in (stubs/SqlServer) at start, with invented data. Its stored
-- procedure is kept as SQL in Procedures, run with the call's parameters.
CREATE TABLE Staffers (StafferID int PRIMARY KEY, UserName nvarchar(50), DisplayName nvarchar(50));
CREATE TABLE IssueTypes (IssueTypeID int PRIMARY KEY, IssueType nvarchar(50));
CREATE TABLE Issues (IssueID int PRIMARY KEY, StafferID int REFERENCES Staffers, IssueTypeID int REFERENCES IssueTypes,
    Title nvarchar(50), Description nvarchar(200), DateOpened datetime, DateClosed datetime, IsOpen bit, DateModified datetime);
CREATE TABLE Procedures (Name nvarchar(128) PRIMARY KEY, Definition ntext);

INSERT INTO Staffers VALUES (1, 'jdorsey', 'June Dorsey');
INSERT INTO Staffers VALUES (2, 'pkamau', 'Peter Kamau');

INSERT INTO IssueTypes VALUES (1, 'Bug');
INSERT INTO IssueTypes VALUES (2, 'Feature Request');

INSERT INTO Issues VALUES (1, 1, 1, 'Login page times out', 'The sign-in form times out after ten seconds.', '2003-11-04 09:00:00', NULL, 1, '2004-01-12 10:30:00');
INSERT INTO Issues VALUES (2, 1, 2, 'Export to spreadsheet', 'Users want the issue list as a spreadsheet.', '2003-12-01 14:00:00', NULL, 1, '2004-02-02 08:15:00');
INSERT INTO Issues VALUES (3, 2, 1, 'Wrong totals in report', 'Monthly report adds closed issues twice.', '2004-01-05 11:20:00', '2004-01-19 16:00:00', 0, '2004-01-19 16:00:00');
INSERT INTO Issues VALUES (4, 1, 1, 'Crash on empty search', 'Searching with no words closes the program.', '2004-02-10 13:45:00', NULL, 1, '2004-02-11 09:00:00');
INSERT INTO Issues VALUES (5, 2, 2, 'Year 2000 date check', 'Check the date fields for the year 2000.', '1999-06-01 10:00:00', '1999-12-20 17:00:00', 0, '1999-12-20 17:00:00');

INSERT INTO Procedures VALUES ('GetIssueList',
'SELECT i.IssueID, i.StafferID, i.IssueTypeID, i.Title, i.Description, i.DateOpened, i.DateClosed, i.IsOpen, i.DateModified,
    s.UserName, s.DisplayName, t.IssueType
FROM Issues i
    INNER JOIN Staffers s ON s.StafferID = i.StafferID
    INNER JOIN IssueTypes t ON t.IssueTypeID = i.IssueTypeID
WHERE i.DateModified > @lastAccessed');
