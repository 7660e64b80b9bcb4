-- Schema of ext.accdb for the SQLite stand-in of OleDb. id comes first and numbers itself;
-- the other columns follow in the order that the extension page shows them.
CREATE TABLE ext_list (
    id INTEGER PRIMARY KEY AUTOINCREMENT,
    ext_fname TEXT,
    ext_lname TEXT,
    ext_number TEXT,
    ext_did TEXT,
    ext_cellular TEXT,
    ext_job TEXT
);
