-- Sample master data standing in for what the rest of the suite keeps.
insert into adbranches (brancode, brandesc) values (1, 'Main Warehouse'), (2, 'City Depot');

insert into icstocktypes (stocktypecode, stocktypedesc) values (1, 'Good Stock'), (2, 'Damaged Stock');

insert into adsetup (brancode, defaloca, finyrstart, finyrend, postdate) values
  (1, 2, curdate() - interval 6 month, curdate() + interval 6 month, date_format(curdate() - interval 3 month, '%Y-%m-%d')),
  (2, 1, curdate() - interval 6 month, curdate() + interval 6 month, date_format(curdate() - interval 3 month, '%Y-%m-%d'));

insert into glaccts (brancode, acctcode, acctdesc, strno) values
  (1, 'V001', 'Acme Supplies', 'GST-V001'),
  (1, 'V002', 'Northwind Traders', 'GST-V002'),
  (1, 'C001', 'Bright Retail', 'GST-C001'),
  (1, 'T001', 'Speedy Transport', 'GST-T001'),
  (2, 'V001', 'Acme Supplies', 'GST-V001'),
  (2, 'C001', 'Bright Retail', 'GST-C001'),
  (2, 'T001', 'Speedy Transport', 'GST-T001');

insert into icloca (brancode, locacode, locadesc, iscancel, inactive) values
  (1, 1, 'Main Store', 0, 0), (1, 2, 'Inward Bay', 0, 0), (1, 3, 'Old Store', 1, 0),
  (2, 1, 'Depot Store', 0, 0);

insert into icitembrands (brandcode, branddesc) values (1, 'Acme'), (2, 'Generic');

insert into icitems (itemcode, refitemcode, itemdesc, packsize, pkngunit, brandcode, iscancel, inactive) values
  ('ITM001', 'R-100', 'Steel Bolts M8', '100', 'BOX', 1, 0, 0),
  ('ITM002', 'R-200', 'Copper Wire 2mm', '50', 'ROLL', 1, 0, 0),
  ('ITM003', 'R-300', 'PVC Pipe 1in', '1', 'PCS', 2, 0, 0),
  ('ITM009', 'R-900', 'Retired Item', '1', 'PCS', 2, 0, 1);

insert into glmast (brancode, vochtype, vochno, vochdate, corrcode, prtyname, refno, iscancel) values
  (1, 'PUR', 'P0001', curdate() - interval 2 day, 'V001', 'Acme Supplies', 'INV-7781', 0),
  (1, 'SRT', 'S0001', curdate() - interval 1 day, 'C001', 'Bright Retail', '', 0);

insert into ictran (brancode, vochtype, vochno, tranno, locacode, itemcode, pkngunit, qty, iscancel) values
  (1, 'PUR', 'P0001', 1, 1, 'ITM001', 'BOX', 10, 0),
  (1, 'PUR', 'P0001', 2, 2, 'ITM002', 'ROLL', 4, 0),
  (1, 'SRT', 'S0001', 1, 1, 'ITM003', 'PCS', 3, 0);
