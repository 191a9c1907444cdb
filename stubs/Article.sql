-- Stand-in for the host's Article table, with a few sample articles.
CREATE TABLE IF NOT EXISTS Article (
  id BIGINT AUTO_INCREMENT PRIMARY KEY,
  code VARCHAR(13) NOT NULL UNIQUE
);
INSERT IGNORE INTO Article (id, code) VALUES (1, '3760000000017'), (2, '3760000000024');
