-- The northwind database that Employee.asmx reads, made in SQLite by the SQL Server stand-in
-- (stubs/SqlServer) at start: just the tables and columns the code names, with invented data.
CREATE TABLE Employees (EmployeeID int PRIMARY KEY, LastName nvarchar(20), FirstName nvarchar(10), Title nvarchar(30), HireDate datetime);
CREATE TABLE Orders (OrderID int PRIMARY KEY, EmployeeID int REFERENCES Employees, OrderDate datetime, ShippedDate datetime);
CREATE TABLE Products (ProductID int PRIMARY KEY, ProductName nvarchar(40));
CREATE TABLE [Order Details] (OrderID int REFERENCES Orders, ProductID int REFERENCES Products, PRIMARY KEY (OrderID, ProductID));

INSERT INTO Employees VALUES (1, 'Hallett', 'Maren', 'Sales Representative', '2001-04-02 00:00:00');
INSERT INTO Employees VALUES (2, 'Okonjo', 'Tobias', 'Sales Manager', '1999-09-13 00:00:00');
INSERT INTO Employees VALUES (3, 'Varga', 'Ilona', 'Inside Sales Coordinator', '2003-01-20 00:00:00');

INSERT INTO Products VALUES (1, 'Juniper Tea');
INSERT INTO Products VALUES (2, 'Smoked Trout');
INSERT INTO Products VALUES (3, 'Rye Crackers');

INSERT INTO Orders VALUES (101, 1, '2004-02-03 00:00:00', '2004-02-06 00:00:00');
INSERT INTO Orders VALUES (102, 2, '2004-02-10 00:00:00', '2004-02-12 00:00:00');
INSERT INTO Orders VALUES (103, 1, '2004-03-01 00:00:00', NULL);

INSERT INTO [Order Details] VALUES (101, 1);
INSERT INTO [Order Details] VALUES (101, 3);
INSERT INTO [Order Details] VALUES (102, 2);
INSERT INTO [Order Details] VALUES (103, 2);
