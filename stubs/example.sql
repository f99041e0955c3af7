-- Stand-in for the ERP's own data, which a fresh database lacks: the company row (adsetup, with the
-- default terms sqtterms) and a few masters that quotations use. Loaded when the database is made.
insert into adsetup values ('Acme Trading','1 Main Road','555-0100','sales@acme.test','GST-1','NTN-1','Prices valid for 30 days');
insert into glaccts values ('C001','Blue Corp','9 Side St','555-0199','buy@blue.test',0);
insert into icitems values ('ITM1','Steel Pipe','Steel Pipe','2 inch','SP-2',12,'PCS',0,0);
insert into icloca values ('01',0,0);
insert into glprojects values (7,'Harbour Works',0);
