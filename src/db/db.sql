-- The clinic's local database: the four tables the program uses. The clinic row's fields are
-- hex in the format that MainForm.Decode reads. kinds and breeds are filled from the portal.
CREATE TABLE clinique (n TEXT, name TEXT, address TEXT);
CREATE TABLE kinds (id INTEGER, title TEXT, translate TEXT);
CREATE TABLE breeds (id INTEGER, kind INTEGER, title TEXT);
CREATE TABLE animals (id INTEGER PRIMARY KEY AUTOINCREMENT, chip TEXT, nick TEXT, kind INTEGER, breed INTEGER,
  sex INTEGER, birthday DATETIME, color TEXT, o_name TEXT, o_address TEXT, o_passport TEXT, o_email TEXT,
  o_phone TEXT, o_desc TEXT, o_before TEXT, date_local DATETIME, status INTEGER);
INSERT INTO clinique VALUES ('3106', 'C227D53FD43CD139D33313B87891709E759D6FD4', 'E3CDED21CF3ED436D6FADA29C2ECCC07E213FE1EE1CDED09270732');
