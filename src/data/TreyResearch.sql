-- The client tracking database for MariaDB, standing where data\TreyResearch.mdb would be; the ADODB
-- stand-in names the database after that file. Load it with: mysql < TreyResearch.sql
CREATE DATABASE IF NOT EXISTS TreyResearch;
USE TreyResearch;

CREATE TABLE IF NOT EXISTS tblClients (
  ClientID INT AUTO_INCREMENT PRIMARY KEY,
  CompanyName VARCHAR(100) NOT NULL,
  Address VARCHAR(100),
  City VARCHAR(50),
  State VARCHAR(20),
  ZipCode VARCHAR(20),
  ContactName VARCHAR(100),
  Phone VARCHAR(30),
  Fax VARCHAR(30),
  ContactEmail VARCHAR(100),
  Active BOOLEAN NOT NULL DEFAULT TRUE
);

CREATE TABLE IF NOT EXISTS tblContracts (
  ContractID INT AUTO_INCREMENT PRIMARY KEY,
  ClientID INT NOT NULL,
  AgreementDate VARCHAR(30) NOT NULL,
  NetworkPath VARCHAR(255) NOT NULL,
  FOREIGN KEY (ClientID) REFERENCES tblClients (ClientID)
);

CREATE OR REPLACE VIEW qryActiveClientList AS
  SELECT ClientID, CompanyName FROM tblClients WHERE Active ORDER BY CompanyName;

CREATE OR REPLACE PROCEDURE qryLookupClientRecord (IN CustID INT)
  SELECT * FROM tblClients WHERE ClientID = CustID;
