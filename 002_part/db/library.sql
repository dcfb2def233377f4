-- The library system's database for SQL Server: tables, stored procedures and first data.
-- Password: a salted PBKDF2 hash, "salt:hash" in Base64 (Module1.HashPassword), never the password itself.
CREATE TABLE Administrator (
    Name nvarchar(20) NOT NULL PRIMARY KEY,
    Password nvarchar(100) NOT NULL
)
GO
-- Flag: 1 = on the shelf, 0 = lent out.
CREATE TABLE Book (
    ID int NOT NULL PRIMARY KEY,
    Name nvarchar(50) NOT NULL,
    Anchor nvarchar(50) NOT NULL,
    Publisher nvarchar(50) NOT NULL,
    Price float NOT NULL,
    PublishDate datetime NOT NULL,
    Flag int NOT NULL
)
GO
-- RemainNumber: how many more books the reader may borrow.
CREATE TABLE Students (
    SID int IDENTITY(1,1) PRIMARY KEY,
    Sno nvarchar(20) NOT NULL UNIQUE,
    Name nvarchar(20) NOT NULL,
    RemainNumber int NOT NULL
)
GO
-- The loans a reader has now.
CREATE TABLE Loans (
    ID int NOT NULL,
    Name nvarchar(50) NOT NULL,
    BeginDate datetime NOT NULL,
    Sno nvarchar(20) NOT NULL
)
GO
-- Each loan with the days left of its 30-day loan period.
CREATE VIEW S_BS_Book AS
SELECT ID, Name, BeginDate, 30 - DATEDIFF(day, BeginDate, GETDATE()) AS RemainDays, Sno FROM Loans
GO
-- One row a loan; ReturnDate stays NULL until the book comes back.
CREATE TABLE Book_HisTory (
    HID int IDENTITY(1,1) PRIMARY KEY,
    BookID int NOT NULL,
    BookName nvarchar(50) NOT NULL,
    SID int NOT NULL,
    LendDate datetime NOT NULL,
    ReturnDate datetime NULL
)
GO
CREATE PROCEDURE Lend @SID int, @ID int AS
INSERT INTO Loans (ID, Name, BeginDate, Sno)
    SELECT ID, Name, GETDATE(), (SELECT Sno FROM Students WHERE SID = @SID) FROM Book WHERE ID = @ID;
UPDATE Book SET Flag = 0 WHERE ID = @ID;
UPDATE Students SET RemainNumber = RemainNumber - 1 WHERE SID = @SID;
GO
CREATE PROCEDURE guihuan @SID int, @ID int AS
DELETE FROM Loans WHERE ID = @ID AND Sno = (SELECT Sno FROM Students WHERE SID = @SID);
UPDATE Book SET Flag = 1 WHERE ID = @ID;
UPDATE Students SET RemainNumber = RemainNumber + 1 WHERE SID = @SID;
GO
CREATE PROCEDURE Book_HisTory_Insert @SID int, @ID int AS
INSERT INTO Book_HisTory (BookID, BookName, SID, LendDate) SELECT ID, Name, @SID, GETDATE() FROM Book WHERE ID = @ID;
GO
CREATE PROCEDURE Book_HisTory_Update @SID int, @ID int AS
UPDATE Book_HisTory SET ReturnDate = GETDATE() WHERE BookID = @ID AND SID = @SID AND ReturnDate IS NULL;
GO
-- The first administrator: admin, password admin.
INSERT INTO Administrator VALUES ('admin', 'mWHSo/+/QIw9JUa9zpCq+Q==:xuMuPrTLC0Rr4G396Y2hfKXkOcHVncZuDM4FykbsA1U=')
GO
