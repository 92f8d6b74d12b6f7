-- The database of the concert uploader: the tables that login, browser and uploadalbum query.
CREATE DATABASE IF NOT EXISTS `concerts_db` CHARACTER SET utf8mb4;
USE `concerts_db`;

-- One row a login (an account on the SSH server): its uploader name and full name.
CREATE TABLE IF NOT EXISTS `folders` (
  `folder` VARCHAR(64) NOT NULL PRIMARY KEY,
  `uploader` VARCHAR(64) NOT NULL DEFAULT '',
  `name` VARCHAR(128) NOT NULL DEFAULT ''
);

-- The column order is read by position (uploadalbum.edit reads SELECT * from CONCERT_TYPE at 3
-- to ALBUM_URL at 16), and no column may be NULL.
CREATE TABLE IF NOT EXISTS `albums` (
  `SL_NO` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `UPLOADER` VARCHAR(64) NOT NULL DEFAULT '',
  `CONCERT_ID` VARCHAR(16) NOT NULL DEFAULT '',
  `CONCERT_TYPE` VARCHAR(64) NOT NULL DEFAULT '',
  `CONCERT_CATEGORY` VARCHAR(64) NOT NULL DEFAULT '',
  `VENUE` VARCHAR(255) NOT NULL DEFAULT '',
  `DESCRIPTION` VARCHAR(1024) NOT NULL DEFAULT '',
  `CONCERT_DATE` VARCHAR(32) NOT NULL DEFAULT '',
  `MAIN_ARTIST1` VARCHAR(128) NOT NULL DEFAULT '',
  `MAIN_ARTIST2` VARCHAR(128) NOT NULL DEFAULT '',
  `VIOLIN` VARCHAR(128) NOT NULL DEFAULT '',
  `MRUDANGAM` VARCHAR(128) NOT NULL DEFAULT '',
  `GHATAM` VARCHAR(128) NOT NULL DEFAULT '',
  `KANJIRA` VARCHAR(128) NOT NULL DEFAULT '',
  `MORSING` VARCHAR(128) NOT NULL DEFAULT '',
  `OTHER` VARCHAR(255) NOT NULL DEFAULT '',
  `ALBUM_URL` VARCHAR(255) NOT NULL DEFAULT '',
  `MEDIA` VARCHAR(8) NOT NULL DEFAULT '',
  `DT_ADDED` DATE NOT NULL,
  `USER` VARCHAR(128) NOT NULL DEFAULT '',
  UNIQUE KEY `uploader_concert` (`UPLOADER`, `CONCERT_ID`)
);

-- A tagged track of a concert: its track number and the krithi (songs.REF_NO) it holds.
CREATE TABLE IF NOT EXISTS `tracks` (
  `CONCERT_ID` VARCHAR(16) NOT NULL,
  `UPLOADER` VARCHAR(64) NOT NULL,
  `REF_NO` INT NOT NULL,
  `TRACK_NO` INT NOT NULL
);

-- The krithi list: the lists stand-in answers it as "refno-composer-ragam-kriti" lines.
CREATE TABLE IF NOT EXISTS `songs` (
  `REF_NO` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `COMPOSER` VARCHAR(128) NOT NULL,
  `RAGAM` VARCHAR(128) NOT NULL,
  `KRITI` VARCHAR(255) NOT NULL
);

-- Starting data, so that the upload form's lists are not empty on a new database.
INSERT IGNORE INTO `songs` (`REF_NO`, `COMPOSER`, `RAGAM`, `KRITI`) VALUES
  (1, 'Thyagaraja', 'Kalyani', 'Nidhi Chala Sukhama'),
  (2, 'Thyagaraja', 'Kalyani', 'Etavunnara'),
  (3, 'Thyagaraja', 'Kharaharapriya', 'Chakkani Raja'),
  (4, 'Muthuswami Dikshitar', 'Hamsadhwani', 'Vatapi Ganapatim'),
  (5, 'Syama Sastri', 'Bhairavi', 'Kamakshi');
INSERT IGNORE INTO `albums` (`SL_NO`, `UPLOADER`, `CONCERT_ID`, `CONCERT_TYPE`, `CONCERT_CATEGORY`, `DESCRIPTION`, `MAIN_ARTIST1`, `VIOLIN`, `MRUDANGAM`, `GHATAM`, `KANJIRA`, `MORSING`, `MEDIA`, `DT_ADDED`) VALUES
  (1, 'archive', 'C0001', 'Carnatic', 'Vocal', '', 'Sample Vocalist', 'Sample Violinist', 'Sample Mrudangist', 'Sample Ghatam', 'Sample Kanjira', 'Sample Morsing', 'A', '2011-07-30'),
  (2, 'archive', 'H0001', 'Hindustani', 'Instrumental', '', 'Sample Sitarist', '', '', '', '', '', 'A', '2011-07-30');
