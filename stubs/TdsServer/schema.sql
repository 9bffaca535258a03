-- Stand-in for SQL Server: the tables of the program's database (SQLite), created on the TDS stand-in's first start.
-- NOCASE keeps = and LIKE case-insensitive as in SQL Server's default collation.
CREATE TABLE IF NOT EXISTS boomerangstats (
    boomerangstatsid INTEGER PRIMARY KEY,
    gtdid NVARCHAR COLLATE NOCASE,
    pcc NVARCHAR COLLATE NOCASE,
    ticketno NVARCHAR COLLATE NOCASE);
CREATE TABLE IF NOT EXISTS clientcategory (
    clientcategoryid INTEGER PRIMARY KEY,
    clientcategoryname NVARCHAR COLLATE NOCASE,
    insertby NVARCHAR COLLATE NOCASE,
    insertdate NVARCHAR,
    status NVARCHAR COLLATE NOCASE);
CREATE TABLE IF NOT EXISTS clientcontact (
    clientcontactid INTEGER PRIMARY KEY,
    clientname NVARCHAR COLLATE NOCASE,
    clientnumber NVARCHAR COLLATE NOCASE,
    clientcategoryid NVARCHAR COLLATE NOCASE,
    insertby NVARCHAR COLLATE NOCASE,
    insertdate NVARCHAR,
    status NVARCHAR COLLATE NOCASE);
CREATE TABLE IF NOT EXISTS maskingsms (
    maskingsmsid INTEGER PRIMARY KEY,
    userid NVARCHAR COLLATE NOCASE,
    username NVARCHAR,
    password NVARCHAR,
    status NVARCHAR COLLATE NOCASE);
