-- The remote database for RD_name "drv" (MariaDB on 127.0.0.1), its user and its tables, as
-- Frmussd.14.vb and frmUssd.50.vb use them. Loading it again changes nothing.
CREATE DATABASE IF NOT EXISTS draveto CHARACTER SET utf8mb4;
CREATE USER IF NOT EXISTS 'draveto'@'127.0.0.1' IDENTIFIED BY 'draveto';
CREATE USER IF NOT EXISTS 'draveto'@'localhost' IDENTIFIED BY 'draveto';
GRANT SELECT, INSERT, UPDATE, DELETE ON draveto.* TO 'draveto'@'127.0.0.1', 'draveto'@'localhost';
USE draveto;
CREATE TABLE IF NOT EXISTS drv_nums (id INT AUTO_INCREMENT PRIMARY KEY, mob_number VARCHAR(20),
  Operator VARCHAR(10), eday INT, emonth INT, websign VARCHAR(20), cli_name VARCHAR(100), KEY (mob_number));
CREATE TABLE IF NOT EXISTS drv_transfer (id INT AUTO_INCREMENT PRIMARY KEY, dev_name VARCHAR(100),
  mob_number VARCHAR(64), rec_number VARCHAR(64), trans_value DOUBLE, KEY (mob_number));
CREATE TABLE IF NOT EXISTS drv_topup (id INT AUTO_INCREMENT PRIMARY KEY, dev_name VARCHAR(100),
  mob_number VARCHAR(64), rec_number VARCHAR(64), Operator VARCHAR(10), trans_value DOUBLE, KEY (mob_number));
