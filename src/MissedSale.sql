-- Missed sales: articles asked for in a store and not in stock.
CREATE TABLE IF NOT EXISTS MissedSale (
  id INT AUTO_INCREMENT PRIMARY KEY,
  idArt BIGINT NOT NULL,
  idMag INT NOT NULL,
  date DATETIME NOT NULL
);
