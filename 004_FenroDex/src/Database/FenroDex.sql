-- FenroDex database (SQLite): the tables, the views the server's queries read, and the starter rows.
-- DatabaseSetup.EnsureDatabase runs this once, on a new database.
-- Each view gives the columns its record's FillData reads; FillData columns the program does not use are constants.

BEGIN TRANSACTION;

CREATE TABLE Departments (
    DepartmentID INTEGER PRIMARY KEY AUTOINCREMENT,
    Description TEXT NOT NULL
);

CREATE TABLE EmployeeStatuses (
    EmployeeStatusID INTEGER PRIMARY KEY AUTOINCREMENT,
    Description TEXT NOT NULL,
    ForeColor INTEGER NOT NULL DEFAULT 0,
    BackColor INTEGER NOT NULL DEFAULT 0,
    IsAvailable BOOLEAN NOT NULL DEFAULT 0,
    RequiresDueBack BOOLEAN NOT NULL DEFAULT 0,
    Required BOOLEAN NOT NULL DEFAULT 0,
    IsCurrent BOOLEAN NOT NULL DEFAULT 0
);

CREATE TABLE Employees (
    EmployeeID INTEGER PRIMARY KEY AUTOINCREMENT,
    DepartmentID INTEGER NOT NULL,
    EmployeeStatusID INTEGER NOT NULL,
    LoginName TEXT,
    Password TEXT,
    FirstName TEXT,
    LastName TEXT,
    Initials TEXT,
    Title TEXT,
    Notes TEXT,
    EMailAddress TEXT,
    Phone TEXT,
    Extension TEXT,
    MobilePhone TEXT,
    HomePhone TEXT,
    Location TEXT,
    EmployeeNumber TEXT,
    DueBack TEXT,
    StatusComment TEXT,
    StatusMessage TEXT,
    SortOrder INTEGER NOT NULL DEFAULT 0,
    IsActive BOOLEAN NOT NULL DEFAULT 1,
    IsAdministrator BOOLEAN NOT NULL DEFAULT 0,
    ChatEnabled BOOLEAN NOT NULL DEFAULT 1,
    CanSendFiles BOOLEAN NOT NULL DEFAULT 1,
    CanAttachFiles BOOLEAN NOT NULL DEFAULT 1,
    IsGroupAccount BOOLEAN NOT NULL DEFAULT 0,
    AllowMultipleSessions BOOLEAN NOT NULL DEFAULT 0
);

CREATE TABLE Messages (
    MessageID INTEGER PRIMARY KEY AUTOINCREMENT,
    DueDate TEXT
);

CREATE TABLE FileAttachments (
    AttachmentID INTEGER PRIMARY KEY AUTOINCREMENT,
    MessageID INTEGER NOT NULL,
    FileName TEXT
);

CREATE TABLE PhoneMessages (
    PhoneMessageID INTEGER PRIMARY KEY AUTOINCREMENT,
    RecipientID INTEGER NOT NULL,
    SenderID INTEGER NOT NULL,
    SenderName TEXT,
    Timestamp TEXT,
    DueDate TEXT,
    CallerName TEXT,
    Company TEXT,
    Phone TEXT,
    MobileNumber TEXT,
    FaxNumber TEXT,
    CallerEMail TEXT,
    Extension TEXT,
    Message TEXT,
    DateRead TEXT,
    CallBack BOOLEAN NOT NULL DEFAULT 0,
    Telephoned BOOLEAN NOT NULL DEFAULT 0,
    ReturnedCall BOOLEAN NOT NULL DEFAULT 0,
    Urgent BOOLEAN NOT NULL DEFAULT 0,
    WantsToSeeYou BOOLEAN NOT NULL DEFAULT 0,
    WillCallBack BOOLEAN NOT NULL DEFAULT 0
);

CREATE TABLE Reminders (
    ReminderID INTEGER PRIMARY KEY AUTOINCREMENT,
    ReminderDate TEXT,
    ReminderTime TEXT
);

CREATE TABLE Alerts (
    AlertID INTEGER PRIMARY KEY AUTOINCREMENT,
    EmployeeID INTEGER NOT NULL,
    EmployeeStatusID INTEGER NOT NULL,
    DepartmentID INTEGER NOT NULL DEFAULT 0,
    AlertText TEXT
);

-- Departments (Department)
CREATE VIEW EmployeeAlertCriteria AS
    SELECT * FROM Departments;

-- Employee statuses (EmployeeStatus)
CREATE VIEW SecurityObject AS
    SELECT *, 0 AS UseAsDefault, 0 AS InActive, 0 AS CanLogIn, 0 AS CanRestartClient
    FROM EmployeeStatuses;

-- All employees (Employee2)
CREATE VIEW EmployeeBasicInformationNullable AS
    SELECT *,
        DepartmentID AS c_company, EmployeeID AS c_ID, EmployeeStatusID AS c_workgroup, LoginName AS c_cUser,
        Password AS c_password, Notes AS c_description, EMailAddress AS c_email, IsActive AS c_newsletter,
        IsAdministrator AS c_supervisor, FirstName AS c_firstname, LastName AS c_lastname, Initials AS c_initials,
        Phone AS c_phone, Extension AS c_extension, MobilePhone AS c_mobilephone, HomePhone AS c_homephone,
        Location AS c_location, EmployeeNumber AS c_employeenumber, DueBack AS c_dueback, StatusComment AS c_statuscomment,
        StatusMessage AS c_statusmessage, SortOrder AS c_sortorder,
        ChatEnabled AS c_canchat, CanSendFiles AS c_cansendfiles, CanAttachFiles AS c_canattachfiles,
        IsGroupAccount AS c_isgroupaccount, AllowMultipleSessions AS c_allowmultiplesessions,
        NULL AS c_notes, NULL AS c_Image, NULL AS c_language, NULL AS c_values, NULL AS c_unlockcode,
        0 AS c_candelete, 0 AS c_isactive, 0 AS c_creationdatetime
    FROM Employees;

-- Active employees (Employee2)
CREATE VIEW EmployeeBasicInformation AS
    SELECT * FROM EmployeeBasicInformationNullable WHERE IsActive;

-- Messages (Message2)
CREATE VIEW MessageNullable AS
    SELECT *, MessageID AS PhoneMessageID FROM Messages;

-- Message attachments (Attachment2)
CREATE VIEW FileAttachmentNullable AS
    SELECT *, AttachmentID AS EmployeeAttachmentID, MessageID AS EmployeeID, FileName AS Description
    FROM FileAttachments;

-- Phone messages (PhoneMessage2)
CREATE VIEW Phone AS
    SELECT *, PhoneMessageID AS PrimaryKey, DueDate AS [Date],
        NULL AS Code, 0 AS Active, NULL AS Description, NULL AS Title, NULL AS Reference, 0 AS Quantity,
        NULL AS Comment, 0 AS Enabled, 0 AS Locked, 0 AS SortOrder, 0 AS Deleted, 0 AS Hidden, 0 AS Published, '' AS Notes
    FROM PhoneMessages;

-- Reminders (Reminder)
CREATE VIEW EmployeeSecurityObjectAssignment AS
    SELECT * FROM Reminders;

-- Alerts (Alert)
CREATE VIEW EmployeeAlertNullable AS
    SELECT * FROM Alerts;

-- Starter rows: the "in" and "out" statuses (AppSettings.EmployeeStatusInID = 1, EmployeeStatusOutID = 2), one department,
-- an administrator (employee 1) and an employee (employee 2); passwords in StringHelper's stored form.
INSERT INTO EmployeeStatuses (EmployeeStatusID, Description, ForeColor, BackColor, IsAvailable) VALUES (1, 'In', -16744448, -1, 1);
INSERT INTO EmployeeStatuses (EmployeeStatusID, Description, ForeColor, BackColor, IsAvailable) VALUES (2, 'Out', -65536, -1, 0);

INSERT INTO Departments (DepartmentID, Description) VALUES (1, 'General');

INSERT INTO Employees (EmployeeID, DepartmentID, EmployeeStatusID, LoginName, Password, FirstName, LastName, Initials, SortOrder, IsAdministrator)
    VALUES (1, 1, 2, 'admin', 'FHFqC1w8BYWNPe91sY3JO9l9fG60bOdKaqI0ZoSRIXd3zCI7Gy4P9rffSuTDyIet', 'System', 'Administrator', 'SA', 1, 1);
INSERT INTO Employees (EmployeeID, DepartmentID, EmployeeStatusID, LoginName, Password, FirstName, LastName, Initials, SortOrder, IsAdministrator)
    VALUES (2, 1, 2, 'staff', 'UPjwR/4dsmg3o8FhB3GiepZ7d4klqmuVha+s2NZvK0r7cgUQCxfOZLrq7+M0qf17', 'First', 'Employee', 'FE', 2, 0);

COMMIT;
