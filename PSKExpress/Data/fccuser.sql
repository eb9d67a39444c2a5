-- Callsign lookup database fccuser: the licence table fcc, read by LookupClass, and the EPC, 070
-- and 10-10 lists that Options > Push to Servers writes and LookupClass reads.
-- Load into the database fccuser, e.g.  mysql -u fccuser fccuser < fccuser.sql
-- The sample rows are made up.

DROP TABLE IF EXISTS `fcc`;
CREATE TABLE `fcc` (
  `usi` varchar(12) NOT NULL DEFAULT '',
  `callsign` varchar(12) NOT NULL,
  `licenseID` varchar(12) NOT NULL DEFAULT '',
  `firstname` varchar(40) NOT NULL DEFAULT '',
  `mi` varchar(2) NOT NULL DEFAULT '',
  `lastname` varchar(40) NOT NULL DEFAULT '',
  `address` varchar(80) NOT NULL DEFAULT '',
  `city` varchar(40) NOT NULL DEFAULT '',
  `state` varchar(2) NOT NULL DEFAULT '',
  `zipcode` varchar(10) NOT NULL DEFAULT '',
  `pobox` varchar(20) NOT NULL DEFAULT '',
  `opclass` varchar(1) NOT NULL DEFAULT '',
  `prevcall` varchar(12) NOT NULL DEFAULT '',
  `status` varchar(1) NOT NULL DEFAULT '',
  `grantdate` varchar(10) NOT NULL DEFAULT '',
  `expiredate` varchar(10) NOT NULL DEFAULT '',
  `cancellationdate` varchar(10) NOT NULL DEFAULT '',
  `effdate` varchar(10) NOT NULL DEFAULT '',
  `actiondate` varchar(10) NOT NULL DEFAULT '',
  `entityname` varchar(200) NOT NULL DEFAULT '',
  `county` varchar(40) NOT NULL DEFAULT '',
  `latitude` varchar(12) NOT NULL DEFAULT '',
  `longitude` varchar(12) NOT NULL DEFAULT '',
  `grid` varchar(6) NOT NULL DEFAULT '',
  `comments` varchar(255) NOT NULL DEFAULT '',
  `country` varchar(40) NOT NULL DEFAULT '',
  PRIMARY KEY (`callsign`)
) DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `epc`;
CREATE TABLE `epc` (
  `callsign` varchar(20) NOT NULL,
  `epc` varchar(20) NOT NULL DEFAULT '',
  KEY `callsign` (`callsign`)
) DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `p070`;
CREATE TABLE `p070` (
  `callsign` varchar(20) NOT NULL,
  `p070` varchar(20) NOT NULL DEFAULT '',
  KEY `callsign` (`callsign`)
) DEFAULT CHARSET=utf8mb4;

DROP TABLE IF EXISTS `tenten`;
CREATE TABLE `tenten` (
  `call` varchar(20) NOT NULL,
  `tenx` int DEFAULT NULL,
  `vp` int DEFAULT NULL,
  KEY `call` (`call`),
  KEY `tenx` (`tenx`)
) DEFAULT CHARSET=utf8mb4;

INSERT INTO `fcc` (`usi`,`callsign`,`licenseID`,`firstname`,`mi`,`lastname`,`address`,`city`,`state`,`zipcode`,`pobox`,`opclass`,`prevcall`,`status`,`grantdate`,`expiredate`,`cancellationdate`,`effdate`,`actiondate`,`entityname`,`county`,`latitude`,`longitude`,`grid`,`comments`,`country`) VALUES
('100001','K1ABC','L0100001','John','Q','Sample','12 Elm Street','Hartford','CT','06103','','E','KA1XYZ','A','03/14/2016','03/14/2026','','03/14/2016','03/14/2016','Sample, John Q','Hartford','41.7637','-72.6851','FN31ps','','United States'),
('100002','W2XYZ','L0100002','Mary','A','Example','45 Oak Avenue','Albany','NY','12207','','G','','A','07/02/2019','07/02/2029','','07/02/2019','07/02/2019','Example, Mary A','Albany','42.6526','-73.7562','FN32cp','','United States'),
('100003','N8XYZ','L0100003','Robert','','Testman','880 Pine Road','Columbus','OH','43215','','A','','A','11/20/2014','11/20/2024','','11/20/2014','11/20/2014','Testman, Robert','Franklin','39.9612','-82.9988','EM89mx','','United States'),
('100004','KD7QRS','L0100004','Linda','M','Placeholder','7 Maple Court','Seattle','WA','98104','','T','','A','05/09/2021','05/09/2031','','05/09/2021','05/09/2021','Placeholder, Linda M','King','47.6062','-122.3321','CN87uo','','United States'),
('100005','AA5PO','L0100005','David','','Boxholder','','Austin','TX','78701','1234','E','','A','09/30/2018','09/30/2028','','09/30/2018','09/30/2018','Boxholder, David','Travis','30.2672','-97.7431','EM10dg','','United States');

INSERT INTO `epc` (`callsign`,`epc`) VALUES ('K1ABC','1234'),('W2XYZ','2345');
INSERT INTO `p070` (`callsign`,`p070`) VALUES ('K1ABC','701'),('N8XYZ','703');
INSERT INTO `tenten` (`call`,`tenx`,`vp`) VALUES ('K1ABC',45678,12),('KD7QRS',23456,NULL);
