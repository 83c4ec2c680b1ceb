-- The company database that the Bin Card reads. The item tables carry the year tag in their
-- names (sYearTag); with an empty tag they are named as here.
CREATE TABLE IF NOT EXISTS branches (
  brancode INT NOT NULL PRIMARY KEY,
  brandesc VARCHAR(60)
);

CREATE TABLE IF NOT EXISTS icitems (
  itemcode VARCHAR(30) NOT NULL PRIMARY KEY,
  itemdesc VARCHAR(120),
  refitemcode VARCHAR(30),
  iscancel INT
);

CREATE TABLE IF NOT EXISTS icloca (
  brancode INT NOT NULL,
  locacode VARCHAR(10) NOT NULL,
  locadesc VARCHAR(60),
  PRIMARY KEY (brancode, locacode)
);

-- One line a movement: drcrsign 1 is a receipt, -1 an issue; stcktran 1 moves stock.
CREATE TABLE IF NOT EXISTS ictran (
  brancode INT NOT NULL,
  vochtype VARCHAR(5) NOT NULL,
  vochno VARCHAR(20) NOT NULL,
  vochdate DATE NOT NULL,
  itemcode VARCHAR(30) NOT NULL,
  locacode VARCHAR(10),
  qty DECIMAL(18,4),
  qtydsp DECIMAL(18,4),
  drcrsign INT NOT NULL,
  stcktran INT,
  iscancel INT
);
