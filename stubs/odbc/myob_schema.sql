-- Stand-in for a MYOB AccountRight company file as its ODBC driver shows it: the tables and
-- columns garroTia reads and writes (src/MyobODBC.vb, src/frmCustomer.vb, GetADONETError in
-- src/globals.vb). Served by the SQLite ODBC driver registered in odbcinst.ini.
-- The Import_* tables take the rows the program posts; the triggers below turn new card and
-- item rows into Customers / Suppliers + Address and Items rows, as the driver's import does.

CREATE TABLE Accounts (AccountID INTEGER PRIMARY KEY, AccountNumber TEXT UNIQUE, AccountName TEXT,
  AccountClassificationID TEXT, SubAccountClassificationID TEXT, AccountTypeID TEXT);
CREATE TABLE Customers (CustomerID INTEGER PRIMARY KEY, CardRecordID INTEGER UNIQUE, Name TEXT,
  LastName TEXT, FirstName TEXT, IsIndividual TEXT DEFAULT 'N', CardIdentification TEXT DEFAULT '*None');
CREATE TABLE Suppliers (SupplierID INTEGER PRIMARY KEY, CardRecordID INTEGER UNIQUE, Name TEXT,
  LastName TEXT, FirstName TEXT, IsIndividual TEXT DEFAULT 'N', CardIdentification TEXT DEFAULT '*None');
CREATE TABLE Address (AddressID INTEGER PRIMARY KEY, CardRecordID INTEGER, Location INTEGER DEFAULT 1,
  StreetLine1 TEXT, StreetLine2 TEXT, StreetLine3 TEXT, StreetLine4 TEXT, City TEXT, State TEXT,
  PostCode TEXT, Country TEXT, Phone1 TEXT, Email TEXT);
CREATE TABLE Items (ItemID INTEGER PRIMARY KEY, ItemNumber TEXT UNIQUE, ItemName TEXT, ItemDescription TEXT,
  IncomeAccountID INTEGER, ExpenseAccountID INTEGER, ItemIsSold TEXT, ItemIsBought TEXT,
  TaxCodeWhenSold TEXT, TaxCodeWhenBought TEXT);
CREATE TABLE Activities (ActivityID INTEGER PRIMARY KEY, ActivityNumber TEXT UNIQUE, ActivityName TEXT,
  Description TEXT, Rate REAL);
CREATE TABLE Comments (CommentID INTEGER PRIMARY KEY, Comment TEXT);
CREATE TABLE Sales (SaleID INTEGER PRIMARY KEY, CardRecordID INTEGER, InvoiceNumber TEXT, Date TEXT,
  TotalLines REAL, TaxExclusiveAmount REAL, Memo TEXT, InvoiceStatusID TEXT);
CREATE TABLE ImportErrors (ImportErrorID INTEGER PRIMARY KEY, Description TEXT);
CREATE TABLE ImportWarnings (ImportWarningID INTEGER PRIMARY KEY, Description TEXT);
CREATE TABLE InternalODBCErrors (NativeErrorNumber INTEGER PRIMARY KEY, Description TEXT);

-- Sales imports (columns named by the INSERTs of each layout; Price is the NZ name of ExTaxPrice).
CREATE TABLE Import_Miscellaneous_Sales (Category, CoLastName, SaleDate, CustomersNumber, Description,
  AccountNumber, ExTaxAmount, IncTaxAmount, Memo, TaxCode, SalespersonLastName, SalespersonFirstName,
  GSTAmount, SaleStatus, InvoiceNumber);
CREATE TABLE Import_Item_Sales (CoLastName, AddressLine1, AddressLine2, AddressLine3, AddressLine4,
  InvoiceNumber, SaleDate, CustomersNumber, ItemNumber, DeliveryStatus, Quantity, Description, ExTaxPrice,
  Price, IncTaxPrice, Discount, ExTaxTotal, IncTaxTotal, Comment, Memo, SalespersonLastName,
  SalespersonFirstName, TaxCode, NonGSTLCTAmount, GSTAmount, LCTAmount, FreightExTaxAmount,
  FreightIncTaxAmount, FreightTaxCode, FreightNonGSTLCTAmount, FreightGSTAmount, FreightLCTAmount,
  SaleStatus, ShippingDate);
CREATE TABLE Import_Professional_Sales (CoLastName, SaleDate, CustomersNumber, DeliveryStatus, Description,
  AccountNumber, ExTaxAmount, IncTaxAmount, Comment, Memo, TaxCode, SalespersonLastName,
  SalespersonFirstName, GSTAmount, SaleStatus, DetailDate, InvoiceNumber);
CREATE TABLE Import_TimeBilling_Sales (Category, CoLastName, SaleDate, Note, CustomersNumber, DeliveryStatus,
  HoursUnits, Rate, ActivityID, ExTaxAmount, IncTaxAmount, Comment, Memo, TaxCode, SalespersonLastName,
  SalespersonFirstName, GSTAmount, SaleStatus, DetailDate, InvoiceNumber);
CREATE TABLE Import_Service_Sales (Category, CoLastName, AddressLine1, AddressLine2, AddressLine3,
  AddressLine4, SaleDate, CustomersNumber, AccountNumber, DeliveryStatus, Description, ExTaxAmount,
  IncTaxAmount, Comment, Memo, SalespersonLastName, SalespersonFirstName, TaxCode, NonGSTLCTAmount,
  GSTAmount, LCTAmount, FreightExTaxAmount, FreightIncTaxAmount, FreightTaxCode, FreightNonGSTLCTAmount,
  FreightGSTAmount, FreightLCTAmount, SaleStatus, ShippingDate, InvoiceNumber);

-- Purchase imports.
CREATE TABLE Import_Miscellaneous_Purchases (Category, CoLastName, PurchaseDate, PurchaseNumber, Description,
  AccountNumber, ExTaxAmount, IncTaxAmount, Memo, TaxCode, GSTAmount, PurchaseStatus, SuppliersNumber);
CREATE TABLE Import_Item_Purchases (CoLastName, AddressLine1, AddressLine2, AddressLine3, AddressLine4,
  PurchaseDate, PurchaseNumber, ItemNumber, DeliveryStatus, Quantity, Description, ExTaxPrice, Price,
  IncTaxPrice, Discount, ExTaxTotal, IncTaxTotal, Comment, Memo, TaxCode, NonGSTImportAmount, GSTAmount,
  ImportDutyAmount, FreightExTaxAmount, FreightIncTaxAmount, FreightTaxCode, FreightNonGSTImportAmount,
  FreightGSTAmount, FreightImportDutyAmount, PurchaseStatus, ShippingDate, SuppliersNumber);
CREATE TABLE Import_Professional_Purchases (CoLastName, PurchaseDate, PurchaseNumber, DeliveryStatus,
  Description, AccountNumber, ExTaxAmount, IncTaxAmount, Comment, Memo, TaxCode, GSTAmount, PurchaseStatus,
  DetailDate, SuppliersNumber);
CREATE TABLE Import_Service_Purchases (Category, CoLastName, AddressLine1, AddressLine2, AddressLine3,
  AddressLine4, PurchaseDate, PurchaseNumber, AccountNumber, DeliveryStatus, Description, ExTaxAmount,
  IncTaxAmount, Comment, Memo, TaxCode, NonGSTImportAmount, GSTAmount, ImportDutyAmount, FreightExTaxAmount,
  FreightIncTaxAmount, FreightTaxCode, FreightNonGSTImportAmount, FreightGSTAmount, FreightImportDutyAmount,
  PurchaseStatus, ShippingDate, SuppliersNumber);

-- Card and item imports.
CREATE TABLE Import_Customer_Cards (CoLastName, FirstName, CardID, Address1AddressLine1, Address1AddressLine2,
  Address1AddressLine3, Address1AddressLine4, Address1Phone1, Address1City, Address1State, Address1PostCode,
  Address1Country, Address1Email);
CREATE TABLE Import_Supplier_Cards (CoLastName, FirstName, CardID, Address1AddressLine1, Address1AddressLine2,
  Address1AddressLine3, Address1AddressLine4, Address1Phone1, Address1City, Address1State, Address1PostCode,
  Address1Country, Address1Email);
CREATE TABLE Import_Items (ItemNumber, ItemName, IncomeAccount, ExpenseAccount, Buy, Sell,
  TaxCodeWhenBought, TaxCodeWhenSold);

-- Card record ids are shared by customers and suppliers (Address rows point at either).
CREATE VIEW NextCardRecordID AS SELECT COALESCE(MAX(id), 0) + 1 AS id FROM
  (SELECT CardRecordID AS id FROM Customers UNION ALL SELECT CardRecordID FROM Suppliers);

CREATE TRIGGER Import_Customer_Card AFTER INSERT ON Import_Customer_Cards BEGIN
  INSERT INTO Customers (CardRecordID, Name, LastName, FirstName, IsIndividual)
    SELECT id, TRIM(NEW.CoLastName), TRIM(NEW.CoLastName), NEW.FirstName,
           CASE WHEN COALESCE(NEW.FirstName, '') = '' THEN 'N' ELSE 'Y' END FROM NextCardRecordID;
  INSERT INTO Address (CardRecordID, Location, StreetLine1, StreetLine2, StreetLine3, StreetLine4,
      City, State, PostCode, Country, Phone1, Email)
    SELECT CardRecordID, 1, NEW.Address1AddressLine1, NEW.Address1AddressLine2, NEW.Address1AddressLine3,
      NEW.Address1AddressLine4, NEW.Address1City, NEW.Address1State, NEW.Address1PostCode,
      NEW.Address1Country, NEW.Address1Phone1, NEW.Address1Email
    FROM Customers WHERE CustomerID = last_insert_rowid();
END;

CREATE TRIGGER Import_Supplier_Card AFTER INSERT ON Import_Supplier_Cards BEGIN
  INSERT INTO Suppliers (CardRecordID, Name, LastName, FirstName, IsIndividual)
    SELECT id, TRIM(NEW.CoLastName), TRIM(NEW.CoLastName), NEW.FirstName,
           CASE WHEN COALESCE(NEW.FirstName, '') = '' THEN 'N' ELSE 'Y' END FROM NextCardRecordID;
  INSERT INTO Address (CardRecordID, Location, StreetLine1, StreetLine2, StreetLine3, StreetLine4,
      City, State, PostCode, Country, Phone1, Email)
    SELECT CardRecordID, 1, NEW.Address1AddressLine1, NEW.Address1AddressLine2, NEW.Address1AddressLine3,
      NEW.Address1AddressLine4, NEW.Address1City, NEW.Address1State, NEW.Address1PostCode,
      NEW.Address1Country, NEW.Address1Phone1, NEW.Address1Email
    FROM Suppliers WHERE SupplierID = last_insert_rowid();
END;

CREATE TRIGGER Import_Item AFTER INSERT ON Import_Items BEGIN
  INSERT INTO Items (ItemNumber, ItemName, ItemDescription, IncomeAccountID, ExpenseAccountID,
      ItemIsSold, ItemIsBought, TaxCodeWhenSold, TaxCodeWhenBought)
    VALUES (TRIM(NEW.ItemNumber), NEW.ItemName, NEW.ItemName,
      (SELECT AccountID FROM Accounts WHERE AccountNumber = REPLACE(NEW.IncomeAccount, '-', '')),
      (SELECT AccountID FROM Accounts WHERE AccountNumber = REPLACE(NEW.ExpenseAccount, '-', '')),
      COALESCE(NEW.Sell, 'N'), COALESCE(NEW.Buy, 'N'), NEW.TaxCodeWhenSold, NEW.TaxCodeWhenBought);
END;
