delete from branches; delete from icloca; delete from icitembrands; delete from icitemctrl; delete from icitems; delete from ictran;
insert into branches values (1,'Head Office'),(2,'City Branch');
insert into icloca values (1,'L1','Main Store'),(2,'L1','City Store');
insert into icitembrands values ('B1','Alpha'),('B2','Beta');
insert into icitemctrl values ('C1','General');
insert into icitems values ('I001','Bolt','B1','C1','Nos'),('I002','Nut','B1','C1','Nos'),('I003','Washer','B2','C1','Box');
insert into ictran values
 (1,'L1','I001','PUR','2026-01-10',100,0,1,0,1),
 (1,'L1','I001','SLS','2026-02-10',30,20,-1,0,1),
 (1,'L1','I001','PUR','2026-03-01',50,0,1,1,1),
 (1,'L1','I001','PUR','2026-03-02',7,0,1,0,0),
 (1,'L1','I002','PUR','2026-01-05',10,0,1,null,1),
 (1,'L1','I002','CSL','2026-01-20',15,12,-1,0,1),
 (2,'L1','I001','PUR','2026-01-15',40,0,1,0,1),
 (2,'L1','I003','PUR','2026-01-15',25,0,1,0,1),
 (1,'L1','I003','PUR','2099-01-01',9,0,1,0,1);
