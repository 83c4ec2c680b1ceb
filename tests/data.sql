-- Branch 1 holds the opening of A001 (100 in, 30 out or 25 despatched, before December).
INSERT INTO branches VALUES (1,'Head Office'),(2,'Warehouse');
INSERT INTO icitems VALUES ('A000','Unused Item',NULL,NULL),('A001','Steel Bolt M8','SB-8',NULL),
  ('A002','Nut M8','NT-8',0),('B001','Washer','WS-1',NULL),('0CAN','Cancelled',NULL,1);
INSERT INTO icloca VALUES (1,'L1','Main Store'),(2,'L1','Yard');
INSERT INTO ictran VALUES
(1,'GRN','G1','2026-11-10','A001','L1',100,NULL,1,1,NULL),
(1,'SLS','S1','2026-11-20','A001','L1',-30,-25,-1,1,NULL),
(1,'GRN','G2','2026-12-02','A001','L1',50,NULL,1,1,NULL),
(1,'SLS','S2','2026-12-05','A001','L1',-20,-15,-1,1,NULL),
(1,'SLS','S2','2026-12-05','A002','L1',-1,-1,-1,1,NULL),
(2,'GRN','G3','2026-12-03','A001','L1',10,NULL,1,1,NULL),
(1,'GRN','G4','2026-12-04','A002','L1',7,NULL,1,1,NULL),
(2,'GRN','G5','2026-12-04','B001','L1',9,NULL,1,1,NULL),
(1,'GRN','G0','2026-12-01','0CAN','L1',5,NULL,1,1,1),
(1,'ADJ','J0','2026-12-01','0ZZZ','L1',5,NULL,1,0,NULL);
