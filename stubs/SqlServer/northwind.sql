-- The stand-in's Northwind store: order 10253 has order details, so deleting it breaks a reference;
-- order 10254 has none.
CREATE TABLE Orders (OrderID INTEGER PRIMARY KEY, CustomerID TEXT, OrderDate TEXT);
CREATE TABLE [Order Details] (
  OrderID INTEGER NOT NULL REFERENCES Orders (OrderID),
  ProductID INTEGER NOT NULL,
  UnitPrice NUMERIC NOT NULL,
  Quantity INTEGER NOT NULL,
  PRIMARY KEY (OrderID, ProductID));
INSERT INTO Orders VALUES (10252, 'SUPRD', '1996-07-09'), (10253, 'HANAR', '1996-07-10'), (10254, 'CHOPS', '1996-07-11');
INSERT INTO [Order Details] VALUES (10252, 20, 64.8, 40), (10253, 31, 10, 20), (10253, 39, 14.4, 42);
