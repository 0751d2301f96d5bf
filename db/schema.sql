-- The lab's database. The tables live in `obratec` (My.Settings.Client); the code also names the
-- same data as `labsoft`, which holds a view of each table. `sysmex` keeps the analyser's results.
SET sql_mode = '';
DROP DATABASE IF EXISTS obratec;
DROP DATABASE IF EXISTS labsoft;
DROP DATABASE IF EXISTS sysmex;
CREATE DATABASE obratec CHARACTER SET utf8mb4;
CREATE DATABASE labsoft CHARACTER SET utf8mb4;
CREATE DATABASE sysmex CHARACTER SET utf8mb4;
USE obratec;

CREATE TABLE customer (
  CID INT AUTO_INCREMENT PRIMARY KEY,
  `Date` DATETIME,
  Title VARCHAR(20) NOT NULL DEFAULT '',
  `NAME` VARCHAR(100) NOT NULL DEFAULT '',
  AGE VARCHAR(10) NOT NULL DEFAULT '',
  `Month` VARCHAR(10) NOT NULL DEFAULT '',
  Sex VARCHAR(20) NOT NULL DEFAULT '',
  Phone VARCHAR(30) NOT NULL DEFAULT '',
  Whatsapp VARCHAR(30) NOT NULL DEFAULT '',
  Email VARCHAR(100) NOT NULL DEFAULT '',
  Location VARCHAR(100) NOT NULL DEFAULT '',
  Referrer VARCHAR(100) NOT NULL DEFAULT '',
  `Password` VARCHAR(50) NOT NULL DEFAULT '',
  Photo MEDIUMBLOB
) AUTO_INCREMENT = 500001;

CREATE TABLE bill (
  BillNo INT PRIMARY KEY,
  CID INT NOT NULL,
  `Date` DATETIME NOT NULL,
  RepDate DATETIME NOT NULL,
  Doctor VARCHAR(100) NOT NULL DEFAULT '',
  Discount DECIMAL(12,2) NOT NULL DEFAULT 0,
  Amount DECIMAL(12,2) NOT NULL DEFAULT 0,
  `Status` INT NOT NULL DEFAULT 0,
  Notes VARCHAR(500) NOT NULL DEFAULT '',
  Agent VARCHAR(200) NOT NULL DEFAULT ''
);

-- One row a billed test or group ("G" id); a group's own tests follow it at rate 0.
CREATE TABLE tests (
  ID INT AUTO_INCREMENT PRIMARY KEY,
  BillNo INT NOT NULL,
  TestID VARCHAR(20) NOT NULL DEFAULT '',
  TestName VARCHAR(200) NOT NULL DEFAULT '',
  Rate DECIMAL(12,2) NOT NULL DEFAULT 0,
  `Value` VARCHAR(500) NOT NULL DEFAULT '',
  `Next` VARCHAR(50) NOT NULL DEFAULT '',
  Comments VARCHAR(1000) NOT NULL DEFAULT '',
  TOrder INT NOT NULL DEFAULT 0,
  KEY (BillNo)
);

CREATE TABLE billreceipt (
  ID INT AUTO_INCREMENT PRIMARY KEY,
  BillNo INT NOT NULL,
  CID INT NOT NULL DEFAULT 0,
  `Date` DATETIME NOT NULL,
  Amount DECIMAL(12,2) NOT NULL DEFAULT 0,
  Discount DECIMAL(12,2) NOT NULL DEFAULT 0,
  Recieved DECIMAL(12,2) NOT NULL DEFAULT 0,
  Balance DECIMAL(12,2) NOT NULL DEFAULT 0,
  KEY (BillNo)
);

CREATE TABLE payments (
  ID INT AUTO_INCREMENT PRIMARY KEY,
  PartyName VARCHAR(200) NOT NULL DEFAULT '',
  `Date` DATE NOT NULL,
  Amount DECIMAL(12,2) NOT NULL DEFAULT 0,
  `Type` VARCHAR(10) NOT NULL DEFAULT '0',
  Executive INT NOT NULL DEFAULT 0
);

CREATE TABLE coupons (
  ID INT AUTO_INCREMENT PRIMARY KEY,
  BillNo INT NOT NULL,
  Coupon VARCHAR(50) NOT NULL DEFAULT ''
);

CREATE TABLE ordtrack (
  ID INT AUTO_INCREMENT PRIMARY KEY,
  BillNo INT NOT NULL,
  TCode VARCHAR(20) NOT NULL DEFAULT '',
  OrdCode VARCHAR(5) NOT NULL DEFAULT ''
);

-- Calls queued for the lab's server; the upload timer sends and deletes them.
CREATE TABLE commands (
  Id INT AUTO_INCREMENT PRIMARY KEY,
  `Date` DATETIME NOT NULL,
  Command TEXT NOT NULL,
  BillNo VARCHAR(20) NOT NULL DEFAULT ''
);

CREATE TABLE awscommands (
  Id INT AUTO_INCREMENT PRIMARY KEY,
  Command TEXT NOT NULL
);

CREATE TABLE settings (
  Item VARCHAR(50) PRIMARY KEY,
  `Value` VARCHAR(1000) NOT NULL DEFAULT ''
);

CREATE TABLE login (
  ID INT AUTO_INCREMENT PRIMARY KEY,
  `USER` VARCHAR(50) NOT NULL DEFAULT '',
  `PASSWORD` VARCHAR(100) DEFAULT '',
  `MODE` VARCHAR(2) DEFAULT 'U',
  UserName VARCHAR(100) DEFAULT '',
  Flag VARCHAR(10) DEFAULT ''
);

CREATE TABLE logs (
  ID INT AUTO_INCREMENT PRIMARY KEY,
  Item VARCHAR(100) NOT NULL DEFAULT '',
  `Date` DATETIME NOT NULL,
  TechId VARCHAR(20) NOT NULL DEFAULT '',
  Trans INT NOT NULL DEFAULT 0
);

CREATE TABLE opening (`Date` DATETIME NOT NULL);

CREATE TABLE closing (
  `Date` DATETIME NOT NULL,
  PCount INT NOT NULL DEFAULT 0,
  Sale DECIMAL(12,2) NOT NULL DEFAULT 0,
  Discount DECIMAL(12,2) NOT NULL DEFAULT 0,
  Receipt DECIMAL(12,2) NOT NULL DEFAULT 0,
  OldReceipt DECIMAL(12,2) NOT NULL DEFAULT 0
);

CREATE TABLE doctors (
  ID INT AUTO_INCREMENT PRIMARY KEY,
  `Name` VARCHAR(100) NOT NULL DEFAULT '',
  Email VARCHAR(100) NOT NULL DEFAULT ''
);

CREATE TABLE location (
  ID INT AUTO_INCREMENT PRIMARY KEY,
  Location VARCHAR(100) NOT NULL DEFAULT ''
);

CREATE TABLE locks (TestCode VARCHAR(20) PRIMARY KEY);

CREATE TABLE defaultvalues (
  ID INT PRIMARY KEY,
  Test VARCHAR(200) NOT NULL DEFAULT '',
  `Value` VARCHAR(500) NOT NULL DEFAULT '',
  Section VARCHAR(100) NOT NULL DEFAULT '',
  `Default` VARCHAR(5) NOT NULL DEFAULT ''
);

CREATE TABLE sign (
  ID INT AUTO_INCREMENT PRIMARY KEY,
  `Name` VARCHAR(100) NOT NULL DEFAULT '',
  Line1 VARCHAR(100) NOT NULL DEFAULT '',
  Line2 VARCHAR(100) NOT NULL DEFAULT '',
  Line3 VARCHAR(100) NOT NULL DEFAULT '',
  `Mode` VARCHAR(5) NOT NULL DEFAULT '0',
  Signature MEDIUMBLOB
);
-- The signatories that Signatures (download) fills: Mode 0, 1 and 2 as the report places them.
INSERT INTO sign (ID, `Mode`) VALUES (1, '0'), (2, '1'), (3, '2');

CREATE TABLE advtimages (
  ID INT PRIMARY KEY,
  `Mode` VARCHAR(20) NOT NULL DEFAULT '',
  Image MEDIUMBLOB
);
INSERT INTO advtimages (ID) VALUES (1), (2), (3), (4);

CREATE TABLE client (ID INT PRIMARY KEY, Expired VARCHAR(5) NOT NULL DEFAULT '0');
INSERT INTO client (ID) VALUES (1);

CREATE TABLE reminders (
  Id INT AUTO_INCREMENT PRIMARY KEY,
  DueDate DATETIME NOT NULL,
  Reminder VARCHAR(500) NOT NULL DEFAULT '',
  `Status` VARCHAR(10) NOT NULL DEFAULT 'Due'
);

CREATE TABLE comments (Comment VARCHAR(500) PRIMARY KEY);

CREATE TABLE labs (
  ID INT AUTO_INCREMENT PRIMARY KEY,
  `Name` VARCHAR(100) NOT NULL DEFAULT '',
  Contact VARCHAR(100) NOT NULL DEFAULT '',
  Address VARCHAR(300) NOT NULL DEFAULT '',
  Phone VARCHAR(30) NOT NULL DEFAULT '',
  Code VARCHAR(20) NOT NULL DEFAULT ''
);

CREATE TABLE otherlabtests (
  ID INT AUTO_INCREMENT PRIMARY KEY,
  LabCode VARCHAR(20) NOT NULL DEFAULT '',
  TestCode VARCHAR(20) NOT NULL DEFAULT '',
  BillNo INT NOT NULL,
  Patient VARCHAR(200) NOT NULL DEFAULT '',
  `Date` DATETIME NOT NULL,
  VNO INT NOT NULL
);

-- Column order as the server's downloads insert by position (mdiform.TestsAndLogin.vb, mdiform.Downloads.vb).
CREATE TABLE testdetails (
  TestID INT AUTO_INCREMENT PRIMARY KEY,
  `Name` VARCHAR(200) NOT NULL DEFAULT '',
  Description VARCHAR(500) NOT NULL DEFAULT '',
  Section VARCHAR(100) NOT NULL DEFAULT '',
  Rate DECIMAL(12,2) NOT NULL DEFAULT 0,
  TestCode VARCHAR(20) NOT NULL DEFAULT '',
  SubSection VARCHAR(100) NOT NULL DEFAULT '',
  Units VARCHAR(50) NOT NULL DEFAULT '',
  NormalRanges VARCHAR(500) NOT NULL DEFAULT '',
  NormalF VARCHAR(500) NOT NULL DEFAULT '',
  NormalC VARCHAR(500) NOT NULL DEFAULT '',
  Methord VARCHAR(200) NOT NULL DEFAULT '',
  LowValue VARCHAR(20) NOT NULL DEFAULT '',
  VeryLowValue VARCHAR(20) NOT NULL DEFAULT '',
  HighValue VARCHAR(20) NOT NULL DEFAULT '',
  VeryHighValue VARCHAR(20) NOT NULL DEFAULT '',
  Comments VARCHAR(1000) NOT NULL DEFAULT '',
  Specimen VARCHAR(100) NOT NULL DEFAULT '',
  ReagentUnits VARCHAR(50) NOT NULL DEFAULT '',
  `Order` INT NOT NULL DEFAULT 0,
  MRate DECIMAL(12,2) NOT NULL DEFAULT 0,
  Category INT NOT NULL DEFAULT 0,
  LCost DECIMAL(12,2) NOT NULL DEFAULT 0,
  LRate DECIMAL(12,2) NOT NULL DEFAULT 0,
  Notes VARCHAR(1000) NOT NULL DEFAULT '',
  Country VARCHAR(50) NOT NULL DEFAULT '',
  Rate1 DECIMAL(12,2) NOT NULL DEFAULT 0,
  Rate2 DECIMAL(12,2) NOT NULL DEFAULT 0,
  Field1 VARCHAR(100) NOT NULL DEFAULT '',
  Field2 VARCHAR(100) NOT NULL DEFAULT '',
  Field3 VARCHAR(100) NOT NULL DEFAULT '',
  UDate DATE NOT NULL DEFAULT (curdate())
);

CREATE TABLE testgroup (
  ID INT AUTO_INCREMENT PRIMARY KEY,
  GroupName VARCHAR(200) NOT NULL DEFAULT '',
  Tests VARCHAR(2000) NOT NULL DEFAULT '',
  Rate DECIMAL(12,2) NOT NULL DEFAULT 0,
  GroupCode VARCHAR(20) NOT NULL DEFAULT '',
  `Show` VARCHAR(10) NOT NULL DEFAULT '',
  Section VARCHAR(100) NOT NULL DEFAULT '',
  `Order` INT NOT NULL DEFAULT 0,
  MRate DECIMAL(12,2) NOT NULL DEFAULT 0,
  Comments VARCHAR(1000) NOT NULL DEFAULT '',
  SubSection VARCHAR(100) NOT NULL DEFAULT '',
  Category INT NOT NULL DEFAULT 0,
  LRate DECIMAL(12,2) NOT NULL DEFAULT 0,
  Notes VARCHAR(1000) NOT NULL DEFAULT '',
  Country VARCHAR(50) NOT NULL DEFAULT '',
  Rate1 DECIMAL(12,2) NOT NULL DEFAULT 0,
  Rate2 DECIMAL(12,2) NOT NULL DEFAULT 0,
  Field1 VARCHAR(100) NOT NULL DEFAULT '',
  Field2 VARCHAR(100) NOT NULL DEFAULT '',
  Field3 VARCHAR(100) NOT NULL DEFAULT '',
  UDate DATE
);

-- A bill with its customer, as the day list and the accounts read it.
CREATE VIEW dayview AS
  SELECT b.BillNo, b.`Date`, b.`Status`, b.CID, b.Doctor, c.`NAME` AS `Name`, c.AGE AS Age, c.Email AS EMAIL, c.Phone
  FROM bill b LEFT JOIN customer c ON c.CID = b.CID;

-- Tests and groups in one list for the billing search.
CREATE VIEW testsngroups AS
  SELECT TestID AS ID, TestCode AS Code, `Name`, Rate, MRate, 'Test' AS `Type` FROM testdetails
  UNION ALL
  SELECT ID, GroupCode, GroupName, Rate, MRate, 'Group' FROM testgroup;

CREATE TABLE sysmex.sample (id INT AUTO_INCREMENT PRIMARY KEY, sid VARCHAR(20) NOT NULL);
CREATE TABLE sysmex.tests (Sid INT NOT NULL, TestCode VARCHAR(20) NOT NULL, `Value` VARCHAR(50) NOT NULL DEFAULT '', KEY (Sid));

-- The same tables under the name `labsoft`.
CREATE VIEW labsoft.customer AS SELECT * FROM obratec.customer;
CREATE VIEW labsoft.bill AS SELECT * FROM obratec.bill;
CREATE VIEW labsoft.tests AS SELECT * FROM obratec.tests;
CREATE VIEW labsoft.billreceipt AS SELECT * FROM obratec.billreceipt;
CREATE VIEW labsoft.payments AS SELECT * FROM obratec.payments;
CREATE VIEW labsoft.coupons AS SELECT * FROM obratec.coupons;
CREATE VIEW labsoft.ordtrack AS SELECT * FROM obratec.ordtrack;
CREATE VIEW labsoft.commands AS SELECT * FROM obratec.commands;
CREATE VIEW labsoft.awscommands AS SELECT * FROM obratec.awscommands;
CREATE VIEW labsoft.settings AS SELECT * FROM obratec.settings;
CREATE VIEW labsoft.login AS SELECT * FROM obratec.login;
CREATE VIEW labsoft.logs AS SELECT * FROM obratec.logs;
CREATE VIEW labsoft.opening AS SELECT * FROM obratec.opening;
CREATE VIEW labsoft.closing AS SELECT * FROM obratec.closing;
CREATE VIEW labsoft.doctors AS SELECT * FROM obratec.doctors;
CREATE VIEW labsoft.location AS SELECT * FROM obratec.location;
CREATE VIEW labsoft.locks AS SELECT * FROM obratec.locks;
CREATE VIEW labsoft.defaultvalues AS SELECT * FROM obratec.defaultvalues;
CREATE VIEW labsoft.sign AS SELECT * FROM obratec.sign;
CREATE VIEW labsoft.advtimages AS SELECT * FROM obratec.advtimages;
CREATE VIEW labsoft.client AS SELECT * FROM obratec.client;
CREATE VIEW labsoft.reminders AS SELECT * FROM obratec.reminders;
CREATE VIEW labsoft.comments AS SELECT * FROM obratec.comments;
CREATE VIEW labsoft.labs AS SELECT * FROM obratec.labs;
CREATE VIEW labsoft.otherlabtests AS SELECT * FROM obratec.otherlabtests;
CREATE VIEW labsoft.testdetails AS SELECT * FROM obratec.testdetails;
CREATE VIEW labsoft.testgroup AS SELECT * FROM obratec.testgroup;
CREATE VIEW labsoft.dayview AS SELECT * FROM obratec.dayview;
CREATE VIEW labsoft.testsngroups AS SELECT * FROM obratec.testsngroups;
