-- JalsaVio database (MariaDB): mysql -u root < src/schema.sql
CREATE DATABASE IF NOT EXISTS jalsavio CHARACTER SET utf8mb4;
CREATE USER IF NOT EXISTS 'jalsavio'@'localhost' IDENTIFIED BY 'jalsavio';
GRANT ALL ON jalsavio.* TO 'jalsavio'@'localhost';
USE jalsavio;

-- 物料类别树: parent = 0 为最上层
CREATE TABLE IF NOT EXISTS vclasses (
  bh INT PRIMARY KEY,
  parent INT NOT NULL DEFAULT 0,
  name NVARCHAR(50) NOT NULL
);

CREATE TABLE IF NOT EXISTS employees (
  工號 NVARCHAR(20) PRIMARY KEY,
  員工編號 NVARCHAR(20) AS (工號) VIRTUAL,
  員工姓名 NVARCHAR(50) NOT NULL,
  部門 NVARCHAR(50),
  籍貫 NVARCHAR(50),
  職務 NVARCHAR(50)
);

-- 采购计划的制定者: 每一类物料(bh)由哪些员工(gh, xm)制定
CREATE TABLE IF NOT EXISTS tbsysplanyh (
  bh INT NOT NULL,
  gh NVARCHAR(20) NOT NULL,
  xm NVARCHAR(50),
  findnam NVARCHAR(50)
);
