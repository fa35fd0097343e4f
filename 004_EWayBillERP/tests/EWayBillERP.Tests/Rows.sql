-- Rows for catalog Erp (on database/CompanyDatabase.sql) that the tests' e-way bills are made from.
INSERT INTO tblCompanyMaster VALUES ('32AAACR1234A1Z5', 'Ralnezo Traders', 'MG Road 12', 'Kochi', '682001', 'Kerala-32');
INSERT INTO tblEwayBill (InvID, subSupplyType, docType, fromPincode, toGstin, toAddr1, Placeofconsignee, Pincodeoftheconsignee, toStateCode,
    transMode, vehicleType, transDistance, transporterName, transDocNo, transDocDate, vehicleNo) VALUES
  (101, 1, 'INV', 682001, NULL, NULL, 'Bengaluru', 560001, 29, 2, 'O', 550, 'Fast Movers', 'LR-77', '06/03/2024', 'KL07AB1234'),
  (102, 1, 'CHL', 682001, '29BBBCS5678B1Z2', 'Ship Street 4', 'Mysuru', 570001, 29, 1, 'R', 140, '', '', '', 'KA09C4321'),
  (103, 1, 'INV', 682001, NULL, NULL, NULL, 560001, 29, NULL, NULL, NULL, NULL, NULL, NULL, NULL),
  (104, 1, 'INV', 682001, NULL, NULL, NULL, 560001, 29, 1, 'R', 5, '', '', '', ''),
  (106, 1, 'INV', 682001, NULL, NULL, 'Bengaluru', NULL, 29, 1, 'R', 5, '', '', '', '');
INSERT INTO tblSales (InvId, InvNo, VchTypeID, VchType, BillType, InvDate, PartyAddress, PartyGSTIN, party, RoundOff, StateId,
    NetAmount, CGSTTotal, SGSTTotal, IGSTTotal, CessOnTax, OtherExpense, BillAmt) VALUES
  (101, 'INV/101', 1, 'Sales', 'Retail', '2024-03-05', 'Ship Street 4', '29BBBCS5678B1Z2', 'Sharma Stores', -0.40, 29, 1000.00, 0, 0, 180.00, 0, 150.00, 1329.60),
  (102, 'INV/102', 1, 'Sales', 'E-Commerce', '2024-03-07', NULL, NULL, NULL, NULL, 29, 500.00, 0, 0, 90.00, 0, 10.00, 600.00),
  (103, 'INV/103', 1, 'Sales', 'Retail', '2024-03-08', 'Ship Street 4', '29BBBCS5678B1Z2', 'Sharma Stores', 0, 29, 100.00, 0, 0, 18.00, 0, 0, 118.00),
  (104, 'INV/104', 1, 'Sales', 'Retail', '2024-03-09', 'Ship Street 4', '29BBBCS5678B1Z2', 'Sharma Stores', 0, 29, 100.00, 0, 0, 18.00, 0, 0, 118.00),
  (105, 'INV/105', 1, 'Sales', 'Retail', '2024-03-10', 'Ship Street 4', '29BBBCS5678B1Z2', 'Sharma Stores', 0, 29, 100.00, 0, 0, 18.00, 0, 0, 118.00),
  (106, 'INV/106', 1, 'Sales', 'Retail', '2024-03-11', 'Ship Street 4', '29BBBCS5678B1Z2', 'Sharma Stores', 0, 29, 100.00, 0, 0, 18.00, 0, 0, 118.00),
  (107, 'INV/107', 1, 'Sales', 'E-Commerce', '2024-03-12', NULL, NULL, NULL, NULL, 29, 100.00, 0, 0, 18.00, 0, 0, 118.00);
INSERT INTO tblItemMaster VALUES (1, 'Steel Rod', '7214', 'NOS'), (2, 'Cement Bag', '2523', 'BAG');
INSERT INTO tblsalesItem VALUES (101, 1, 1, 4, 600.00, 0, 0, 18.00, 0), (101, 2, 2, 10, 400.00, 0, 0, 18.00, 0),
  (102, 1, 2, 5, 500.00, 0, 0, 18.00, 0), (103, 1, 1, 1, 100.00, 0, 0, 18.00, 0), (104, 1, 1, 1, NULL, 0, 0, 18.00, 0);
