-- CalbeNex database for MariaDB: the tables the forms read and write, and the two default
-- accounts. Safe to load again: nothing that exists is changed.

CREATE TABLE IF NOT EXISTS Bookmark (
  id INT AUTO_INCREMENT PRIMARY KEY,
  bookfolder VARCHAR(50) NOT NULL DEFAULT '',
  bookmark_name VARCHAR(255) NOT NULL,
  bookmark_url VARCHAR(255) NOT NULL,
  last_modified DATETIME,
  last_user INT
) DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS User (
  id INT AUTO_INCREMENT PRIMARY KEY,
  username VARCHAR(10) NOT NULL,
  password VARCHAR(10) NULL,
  usergroup TINYINT UNSIGNED NOT NULL DEFAULT 0,
  cansurf CHAR(1) NOT NULL DEFAULT 'N',
  umi_par CHAR(1) NOT NULL DEFAULT 'N',
  umi_sec CHAR(1) NOT NULL DEFAULT 'N',
  umi_pri CHAR(1) NOT NULL DEFAULT 'N',
  umi_pre CHAR(1) NOT NULL DEFAULT 'N',
  umi_google CHAR(1) NOT NULL DEFAULT 'N',
  umi_email CHAR(1) NOT NULL DEFAULT 'N',
  last_modified DATETIME,
  last_user INT
) DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS WebsiteBlocker (
  id INT AUTO_INCREMENT PRIMARY KEY,
  block_url VARCHAR(255) NOT NULL,
  block_reason VARCHAR(255) NOT NULL DEFAULT '',
  usergroup SMALLINT NOT NULL DEFAULT 0,
  last_modified DATETIME,
  last_user INT
) DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS ProgramBlocker (
  id INT AUTO_INCREMENT PRIMARY KEY,
  block_exe VARCHAR(255) NOT NULL,
  block_reason VARCHAR(255) NOT NULL DEFAULT '',
  usergroup SMALLINT NOT NULL DEFAULT 0,
  last_modified DATETIME,
  last_user INT
) DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS windowAutoClose (
  id INT AUTO_INCREMENT PRIMARY KEY,
  block_window VARCHAR(255) NOT NULL,
  block_reason VARCHAR(255) NOT NULL DEFAULT '',
  usergroup SMALLINT NOT NULL DEFAULT 0,
  last_modified DATETIME,
  last_user INT
) DEFAULT CHARSET=utf8mb4;

-- The default accounts: FormUser_add keeps ADMIN's name and group and GENERAL's name, group and
-- password as they are. Neither has a password until one is set.
INSERT IGNORE INTO User (id, username, password, usergroup, cansurf, umi_par, umi_sec, umi_pri, umi_pre, umi_google, umi_email, last_modified, last_user)
VALUES (1, 'ADMIN', NULL, 0, 'Y', 'Y', 'Y', 'Y', 'Y', 'Y', 'Y', Now(), 1),
       (2, 'GENERAL', NULL, 0, 'Y', 'Y', 'Y', 'Y', 'Y', 'Y', 'Y', Now(), 1);
