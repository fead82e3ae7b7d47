-- The back office's database, the site's own user and sample pay types; loading it again restores the samples.
CREATE DATABASE IF NOT EXISTS pos;
CREATE USER IF NOT EXISTS 'posweb'@'localhost' IDENTIFIED BY 'posweb';
GRANT SELECT, UPDATE ON pos.* TO 'posweb'@'localhost';
USE pos;
DROP TABLE IF EXISTS PayType;
CREATE TABLE PayType (
    PayTypeID INT NOT NULL PRIMARY KEY,
    DisplayName VARCHAR(100) NOT NULL,
    StartCharacter VARCHAR(50) NULL,
    ValidLength_Start INT NULL,
    ValidLength_End INT NULL,
    NumericOnly INT NOT NULL DEFAULT 0,
    IsManualPayment INT NOT NULL DEFAULT 0
);
INSERT INTO PayType VALUES
    (1, 'BuzzeBees Coupon', 'BZ', 8, 12, 0, 0),
    (2, 'BuzzeBees Point', NULL, NULL, NULL, 1, 1),
    (3, 'BuzzeBees Voucher', 'V', 0, 10, 1, 0);
