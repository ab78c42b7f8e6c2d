-- Stand-in for the account, item and project master screens of the larger program:
-- a few rows to work with on a first run (branch 1).
insert into glaccts (brancode, acctcode, acctdesc) values
  (1, 'C001', 'Alpha Traders'), (1, 'C002', 'Beta Stores'), (1, 'C003', 'Gamma Mart'),
  (1, 'S001', 'Stock in Trade'), (1, 'S002', 'Packing Stock'), (1, 'E001', 'Cartage Expense');
insert into icitemctrl (ctrlcode, purccode, iscancel) values ('GEN', 'S001', 0), ('PKG', 'S002', 0);
insert into icitems (itemcode, itemdesc, packsize, ctrlcode, iscancel) values
  ('IT01', 'Soap Bar', 12, 'GEN', 0), ('IT02', 'Shampoo Bottle', 24, 'PKG', 0);
insert into glprojects (projcode, projdesc) values (1, 'Head Office'), (2, 'Warehouse');
