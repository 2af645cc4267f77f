-- Stand-in for the vendor's licence server (MySQL): the two databases and users that the
-- program's connection strings name (check_reg: vendor_products; the Register dialog:
-- EVRADOR_products), each with an empty SATT_reg_details. No serial is ever in it, so every
-- licence check and registration is refused. Its address is the setting licence_server.
CREATE DATABASE IF NOT EXISTS vendor_products;
CREATE DATABASE IF NOT EXISTS EVRADOR_products;
CREATE TABLE IF NOT EXISTS vendor_products.SATT_reg_details (SN_purchased VARCHAR(64), MB_serial VARCHAR(255));
CREATE TABLE IF NOT EXISTS EVRADOR_products.SATT_reg_details (SN_purchased VARCHAR(64), MB_serial VARCHAR(255));
CREATE USER IF NOT EXISTS 'YOUR_DB_USER'@'%' IDENTIFIED BY 'YOUR_DB_PASSWORD';
GRANT SELECT ON vendor_products.* TO 'YOUR_DB_USER'@'%';
CREATE USER IF NOT EXISTS '<db-user>'@'%' IDENTIFIED BY '<db-password>';
GRANT SELECT, UPDATE ON EVRADOR_products.* TO '<db-user>'@'%';
