-- Tables of the program's database that the Warengruppen screen reads and writes.
CREATE TABLE IF NOT EXISTS `grartikel-kategorien` (
  ArtKatNr INT NOT NULL PRIMARY KEY,
  Name VARCHAR(255)
) DEFAULT CHARSET=utf8mb4;

-- ID takes the category number.
CREATE TABLE IF NOT EXISTS impex_datev_konten (
  ID INT NOT NULL PRIMARY KEY,
  KTO VARCHAR(20),
  KTO_BEZEICHNUNG VARCHAR(255),
  ArtKatNr INT
) DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS impex_datev_konten_zuordnung (
  ID INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  Zuordnung VARCHAR(255),
  KTO VARCHAR(20),
  KTO_BEZEICHNUNG VARCHAR(255)
) DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS buchVorgang (
  ID INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  zahlungsmethode VARCHAR(255)
) DEFAULT CHARSET=utf8mb4;
