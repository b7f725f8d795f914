-- Sample database of the host stand-in (ControlCenter): only the tables and columns that the plug-in reads.
DROP DATABASE IF EXISTS LabTech;
CREATE DATABASE LabTech;
CREATE USER IF NOT EXISTS 'labtech'@'%' IDENTIFIED BY 'labtech';
GRANT SELECT ON LabTech.* TO 'labtech'@'%';
USE LabTech;
CREATE TABLE Clients (ClientID INT PRIMARY KEY, Company VARCHAR(100), Address1 VARCHAR(100), City VARCHAR(50), State VARCHAR(20), Zip VARCHAR(10), Phone VARCHAR(20));
CREATE TABLE Config (License VARCHAR(100), RedirHostName VARCHAR(100));
CREATE TABLE Computers (ComputerID INT PRIMARY KEY);
CREATE TABLE Locations (LocationID INT PRIMARY KEY);
INSERT INTO Clients VALUES (1, 'Acme Support', '1 Main Street', 'Springfield', 'IL', '62701', '2175550100'), (2, 'Globex', '2 Side Road', 'Shelbyville', 'IL', '62565', '2175550199');
INSERT INTO Config VALUES ('LT-0001-SAMPLE', 'rmm.acme.test');
INSERT INTO Locations VALUES (1), (2);
INSERT INTO Computers VALUES (1), (2), (3);
