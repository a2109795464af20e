-- The top-up history Data/mainvalue.ngm (SQLite); ckdate as in maindb.sql.
CREATE TABLE shahnT (id INTEGER PRIMARY KEY AUTOINCREMENT, telnum TEXT, emony DOUBLE, ckdate DATETIME);
