-- FenroDex database: tables, the views the server's queries read, and the starter rows.
-- Run once on a new SQLite database (DatabaseSetup.EnsureDatabase does this at start).
-- Starter log-on: employee 1 (administrator) and employee 2; their passwords are in StringHelper's stored form.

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
    Required BOOLEAN NOT NULL DEFAULT 0,
    IsAvailable BOOLEAN NOT NULL DEFAULT 0
);

CREATE TABLE Employees (
    EmployeeID INTEGER PRIMARY KEY AUTOINCREMENT,
    DepartmentID INTEGER NOT NULL REFERENCES Departments (DepartmentID),
    EmployeeStatusID INTEGER NOT NULL REFERENCES EmployeeStatuses (EmployeeStatusID),
    FirstName TEXT,
    LastName TEXT,
    FullName TEXT,
    Initials TEXT,
    SortOrder TEXT,
    Extension TEXT,
    EMailAddress TEXT,
    MobilePhone TEXT,
    HomePhone TEXT,
    LoginName TEXT,
    Password TEXT,
    Title TEXT,
    Notes TEXT,
    Location TEXT,
    EmployeeNumber TEXT,
    StatusComment TEXT,
    IsAdministrator BOOLEAN NOT NULL DEFAULT 0,
    IsGroupAccount BOOLEAN NOT NULL DEFAULT 0,
    AllowMultipleSessions BOOLEAN NOT NULL DEFAULT 0,
    ChatEnabled BOOLEAN NOT NULL DEFAULT 1,
    IsActive BOOLEAN NOT NULL DEFAULT 1
);

CREATE TABLE Messages (
    MessageID INTEGER PRIMARY KEY AUTOINCREMENT,
    RecipientID INTEGER NOT NULL,
    SenderID INTEGER NOT NULL,
    SenderName TEXT,
    Timestamp TEXT,
    DueDate TEXT,
    Subject TEXT,
    MessageText TEXT,
    SendEmail BOOLEAN NOT NULL DEFAULT 0,
    ReadReceiptRequested BOOLEAN NOT NULL DEFAULT 0,
    DateRead TEXT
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
    Extension TEXT,
    CallerCompany TEXT,
    MessageText TEXT,
    PhoneNumber TEXT,
    MobileNumber TEXT,
    FaxNumber TEXT,
    CallerEMail TEXT,
    PleaseCall BOOLEAN NOT NULL DEFAULT 0,
    TimeOfCall TEXT,
    DateRead TEXT
);

CREATE TABLE Reminders (
    ReminderID INTEGER PRIMARY KEY AUTOINCREMENT,
    AssignedTo INTEGER NOT NULL,
    ReminderDate TEXT,
    Subject TEXT,
    MessageText TEXT,
    ReminderTime TEXT,
    Recurrence INTEGER NOT NULL DEFAULT 0,
    Completed BOOLEAN NOT NULL DEFAULT 0,
    Notified BOOLEAN NOT NULL DEFAULT 0
);

CREATE TABLE Alerts (
    AlertID INTEGER PRIMARY KEY AUTOINCREMENT,
    EmployeeID INTEGER NOT NULL,
    EmployeeStatusID INTEGER NOT NULL,
    RecipientID INTEGER NOT NULL,
    CreatedByID INTEGER NOT NULL,
    AlertTime TEXT,
    Days INTEGER NOT NULL DEFAULT 0,
    SortOrder INTEGER NOT NULL DEFAULT 0,
    AlertText TEXT
);

-- Departments (Department.FillData)
CREATE VIEW EmployeeAlertCriteria AS
    SELECT DepartmentID, Description FROM Departments;

-- Employee statuses (EmployeeStatus.FillData)
CREATE VIEW SecurityObject AS
    SELECT EmployeeStatusID, Description, ForeColor, BackColor, Required, IsAvailable,
        IsAvailable AS UseAsDefault, Required AS InActive, IsAvailable AS CanLogIn, Required AS CanRestartClient
    FROM EmployeeStatuses;

-- All employees (Employee2.FillData)
CREATE VIEW EmployeeBasicInformationNullable AS
    SELECT *,
        DepartmentID AS c_company, EmployeeID AS c_ID, EmployeeStatusID AS c_workgroup, LoginName AS c_cUser,
        Password AS c_password, Title AS c_description, Notes AS c_notes, NULL AS c_Image, Location AS c_language,
        EmployeeNumber AS c_values, EMailAddress AS c_email, Initials AS c_unlockcode, ChatEnabled AS c_newsletter,
        IsAdministrator AS c_supervisor, AllowMultipleSessions AS c_candelete, IsActive AS c_isactive, IsGroupAccount AS c_creationdatetime
    FROM Employees;

-- Active employees
CREATE VIEW EmployeeBasicInformation AS
    SELECT * FROM EmployeeBasicInformationNullable WHERE IsActive;

CREATE VIEW MessageNullable AS
    SELECT *, MessageID AS PhoneMessageID FROM Messages;

CREATE VIEW FileAttachmentNullable AS
    SELECT *, AttachmentID AS EmployeeAttachmentID, MessageID AS EmployeeID, FileName AS Description FROM FileAttachments;

CREATE VIEW Phone AS
    SELECT * FROM PhoneMessages;

CREATE VIEW EmployeeSecurityObjectAssignment AS
    SELECT * FROM Reminders;

CREATE VIEW EmployeeAlertNullable AS
    SELECT * FROM Alerts;

-- Starter rows: status 1 "In" and status 2 "Out" (AppSettings.ColumnCount and LineSpacing), one department, two employees
INSERT INTO EmployeeStatuses (EmployeeStatusID, Description, ForeColor, BackColor, Required, IsAvailable) VALUES (1, 'In', -16744448, -1, 0, 1);
INSERT INTO EmployeeStatuses (EmployeeStatusID, Description, ForeColor, BackColor, Required, IsAvailable) VALUES (2, 'Out', -65536, -1, 0, 0);

INSERT INTO Departments (DepartmentID, Description) VALUES (1, 'General');

INSERT INTO Employees (EmployeeID, DepartmentID, EmployeeStatusID, FirstName, LastName, FullName, Initials, SortOrder, LoginName, Password, IsAdministrator)
    VALUES (1, 1, 2, 'System', 'Administrator', 'System Administrator', 'SA', 'Administrator', 'admin', 'FHFqC1w8BYWNPe91sY3JO9l9fG60bOdKaqI0ZoSRIXd3zCI7Gy4P9rffSuTDyIet', 1);
INSERT INTO Employees (EmployeeID, DepartmentID, EmployeeStatusID, FirstName, LastName, FullName, Initials, SortOrder, LoginName, Password, IsAdministrator)
    VALUES (2, 1, 2, 'First', 'Employee', 'First Employee', 'FE', 'Employee', 'staff', 'UPjwR/4dsmg3o8FhB3GiepZ7d4klqmuVha+s2NZvK0r7cgUQCxfOZLrq7+M0qf17', 0);

COMMIT;
