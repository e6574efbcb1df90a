-- Stand-in sample MYOB company file data (see myob_schema.sql): a few cards with addresses,
-- income and cost-of-sales accounts, items, activities, comments and one recorded sale.

INSERT INTO Accounts (AccountID, AccountNumber, AccountName, AccountClassificationID, SubAccountClassificationID, AccountTypeID) VALUES
  (1, '11000', 'Cheque Account', 'A', 'Bank', 'D'),
  (2, '40000', 'Income', 'I', 'I', 'H'),
  (3, '41000', 'Sales - Services', 'I', 'I', 'D'),
  (4, '41100', 'Sales - Hardware', 'I', 'I', 'D'),
  (5, '41200', 'Sales - Support Contracts', 'I', 'I', 'D'),
  (6, '50000', 'Cost Of Sales', 'COS', 'COS', 'H'),
  (7, '51000', 'Purchases - Hardware', 'COS', 'COS', 'D'),
  (8, '51100', 'Subcontractors', 'COS', 'COS', 'D'),
  (9, '61000', 'Advertising', 'EXP', 'EXP', 'D');

INSERT INTO Customers (CardRecordID, Name, LastName, FirstName, IsIndividual) VALUES
  (1, 'Acme Pty Ltd', 'Acme Pty Ltd', NULL, 'N'),
  (2, 'Blue Sky Consulting', 'Blue Sky Consulting', NULL, 'N'),
  (3, 'O''Brien Plumbing', 'O''Brien Plumbing', NULL, 'N');
INSERT INTO Suppliers (CardRecordID, Name, LastName, FirstName, IsIndividual) VALUES
  (4, 'Tech Wholesale Ltd', 'Tech Wholesale Ltd', NULL, 'N'),
  (5, 'Cable Co', 'Cable Co', NULL, 'N');
INSERT INTO Address (CardRecordID, Location, StreetLine1, StreetLine2, StreetLine3, StreetLine4, City, State, PostCode, Country, Phone1, Email) VALUES
  (1, 1, '12 Market Street', 'Level 3', '', '', 'Sydney', 'NSW', '2000', 'Australia', '02 9000 1000', 'accounts@acme.example'),
  (2, 1, '5 Queen Street', '', '', '', 'Auckland', 'AUK', '1010', 'New Zealand', '09 300 2000', 'billing@bluesky.example'),
  (3, 1, '7 Harbour Road', '', '', '', 'Hobart', 'TAS', '7000', 'Australia', '03 6200 3000', 'office@obrien.example'),
  (4, 1, '100 Industrial Drive', 'Unit 4', '', '', 'Melbourne', 'VIC', '3000', 'Australia', '03 9100 4000', 'sales@techwholesale.example'),
  (5, 1, '9 Wire Lane', '', '', '', 'Brisbane', 'QLD', '4000', 'Australia', '07 3100 5000', 'orders@cableco.example');

INSERT INTO Items (ItemNumber, ItemName, ItemDescription, IncomeAccountID, ExpenseAccountID, ItemIsSold, ItemIsBought, TaxCodeWhenSold, TaxCodeWhenBought) VALUES
  ('HW-100', 'Laptop 14 inch', 'Laptop 14 inch', 4, 7, 'Y', 'Y', 'GST', 'GST'),
  ('SV-200', 'Onsite Support Hour', 'Onsite support, per hour', 3, NULL, 'Y', 'N', 'GST', NULL),
  ('CB-010', 'Network Cable 10m', 'Network cable, 10 metres', NULL, 7, 'N', 'Y', NULL, 'GST');

INSERT INTO Activities (ActivityNumber, ActivityName, Description, Rate) VALUES
  ('LAB', 'Labour', 'Technician labour', 120),
  ('TRV', 'Travel', 'Travel time', 60);

INSERT INTO Comments (Comment) VALUES
  ('Thank you for your business.'),
  ('Payment due within 14 days.');

INSERT INTO Sales (CardRecordID, InvoiceNumber, Date, TotalLines, TaxExclusiveAmount, Memo, InvoiceStatusID) VALUES
  (1, '00000101', '2024-01-15', 1100, 1000, 'Sale; Acme Pty Ltd', 'O');
