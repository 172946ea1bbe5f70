-- Stand-in for the maker's library IntraSell_DLL: the table that FunctionsVars keeps the vars in.
CREATE TABLE IF NOT EXISTS vars (
  Name VARCHAR(100) NOT NULL PRIMARY KEY,
  Wert TEXT
) DEFAULT CHARSET=utf8mb4;
