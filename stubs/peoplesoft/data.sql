-- Sample data for the PeopleSoft stand-in (fictional names, example.com
-- domains). Loaded by setup.sh after schema.sql. Dates are written as a
-- number of days back from the setup day, local time:
-- date('now','localtime',printf('%+d days', -n)); a negative n is a future
-- date. So the add-in's days-back windows hold whatever day it is built.

------------------------------------------------------------------ vendors
INSERT INTO PS_VENDOR (SETID, VENDOR_ID, VENDOR_NAME_SHORT, NAME1, NAME2, VENDOR_STATUS, LAST_MODIFIED_DATE)
SELECT column1, column2, column3, column4, column5, column6,
       datetime(date('now','localtime',printf('%+d days', -column7)), '+10 hours')
FROM (VALUES
  ('SHARE', '0000000101', 'NORTHGATE', 'Northgate Office Supply Inc', ' ',                'A',  40),
  ('SHARE', '0000000102', 'BLUEBIRD',  'Bluebird Logistics LLC',      'Freight Division', 'A',  12),
  ('SHARE', '0000000103', 'CASCADE',   'Cascade Paper Products',      ' ',                'A', 300),
  ('SHARE', '0000000104', 'REDWOOD',   'Redwood Tooling Co',          ' ',                'A',  75),
  ('SHARE', '0000000105', 'SUMMIT',    'Summit Industrial Parts',     ' ',                'A',   3),
  ('SHARE', '0000000106', 'HARBORVIEW','Harborview Printing',         ' ',                'I', 500),
  ('SHARE', '0000000107', 'MAPLERIDGE','Maple Ridge Electric',        ' ',                'A',  20),
  ('US001', '0000000201', 'COASTAL',   'Coastal Freight Partners',    ' ',                'A',  30),
  ('US001', '0000000202', 'EVERGREEN', 'Evergreen Janitorial Services',' ',               'A',  60));

-- ADDRESS_SEQ_NUM 1 of vendor 101 has an old, a current and a future row;
-- the add-in must show the current one (100 Harbor Way).
INSERT INTO PS_VENDOR_ADDR (SETID, VENDOR_ID, ADDRESS_SEQ_NUM, EFFDT, EFF_STATUS, COUNTRY, ADDRESS1, ADDRESS2, CITY, STATE, POSTAL)
SELECT column1, column2, column3, date('now','localtime',printf('%+d days', -column4)), column5, 'USA', column6, column7, column8, column9, column10
FROM (VALUES
  ('SHARE', '0000000101', 1, 900, 'A', '12 Old Mill Road',   ' ',         'Springfield', 'IL', '62701'),
  ('SHARE', '0000000101', 1, 200, 'A', '100 Harbor Way',     'Suite 300', 'Springfield', 'IL', '62704'),
  ('SHARE', '0000000101', 1, -60, 'A', '77 Future Plaza',    ' ',         'Springfield', 'IL', '62711'),
  ('SHARE', '0000000101', 2, 400, 'A', '5 Warehouse Lane',   ' ',         'Decatur',     'IL', '62521'),
  ('SHARE', '0000000102', 1, 700, 'A', '2450 Airport Blvd',  ' ',         'Columbus',    'OH', '43219'),
  ('SHARE', '0000000103', 1, 650, 'A', '18 Pine Street',     ' ',         'Portland',    'OR', '97204'),
  ('SHARE', '0000000104', 1, 820, 'A', '901 Industrial Pkwy',' ',         'Fresno',      'CA', '93706'),
  ('SHARE', '0000000105', 1, 365, 'A', '44 Summit Ave',      ' ',         'Denver',      'CO', '80202'),
  ('SHARE', '0000000106', 1, 990, 'A', '3 Harbor Street',    ' ',         'Tacoma',      'WA', '98402'),
  ('SHARE', '0000000107', 1, 540, 'A', '610 Ridge Road',     ' ',         'Madison',     'WI', '53703'),
  ('US001', '0000000201', 1, 480, 'A', '1 Dockside Drive',   ' ',         'Savannah',    'GA', '31401'),
  ('US001', '0000000202', 1, 730, 'A', '250 Evergreen Ct',   ' ',         'Boise',       'ID', '83702'));

-- CONTACT_TYPE: S sales, B billing, O operations. ADDRESS_SEQ_NUM 0 = no address.
INSERT INTO PS_VENDOR_CNTCT (SETID, VENDOR_ID, CNTCT_SEQ_NUM, EFFDT, EFF_STATUS, CONTACT_NAME, CONTACT_TYPE, CONTACT_TITLE, ADDRESS_SEQ_NUM, URL, DESCR)
SELECT column1, column2, column3, date('now','localtime',printf('%+d days', -column4)), column5, column6, column7, column8, column9, column10, column11
FROM (VALUES
  ('SHARE', '0000000101', 1, 800, 'A', 'Emily Carter',   'S', 'Sales Representative',  1, 'https://northgate.example.com', 'Main sales contact'),
  ('SHARE', '0000000101', 2, 800, 'A', 'Daniel Brooks',  'B', 'Accounts Receivable',   2, ' ', ' '),
  ('SHARE', '0000000101', 3, 800, 'I', 'Priya Raman',    'S', 'Former Account Manager',1, ' ', 'Left the company'),
  ('SHARE', '0000000102', 1, 600, 'A', 'Marcus Webb',    'O', 'Dispatch Manager',      1, 'https://bluebird.example.com', ' '),
  ('SHARE', '0000000102', 2, 600, 'A', 'Laura Chen',     'B', 'Billing Specialist',    1, ' ', ' '),
  ('SHARE', '0000000102', 3, 150, 'A', 'Thomas Ortega',  'O', 'Fleet Coordinator',     1, ' ', ' '),
  ('SHARE', '0000000103', 1, 640, 'A', 'Rachel Kim',     'S', 'Account Executive',     1, 'https://cascadepaper.example.com', ' '),
  ('SHARE', '0000000103', 2, 640, 'A', 'Steven Novak',   'O', 'Plant Supervisor',      1, ' ', ' '),
  ('SHARE', '0000000104', 1, 810, 'A', 'Olivia Grant',   'S', 'Regional Sales Lead',   1, ' ', ' '),
  ('SHARE', '0000000104', 2, 810, 'I', 'Henry Walsh',    'B', 'Credit Manager',        1, ' ', 'Retired'),
  ('SHARE', '0000000104', 3, 200, 'A', 'Aisha Bello',    'B', 'Collections Analyst',   1, ' ', ' '),
  ('SHARE', '0000000105', 1, 360, 'A', 'Grace Liu',      'S', 'Inside Sales',          1, ' ', ' '),
  ('SHARE', '0000000105', 2, 360, 'A', 'Victor Mendes',  'O', 'Warehouse Lead',        0, ' ', 'No mailing address'),
  ('SHARE', '0000000106', 1, 980, 'A', 'Karen Doyle',    'S', 'Owner',                 1, ' ', ' '),
  ('SHARE', '0000000106', 2, 980, 'A', 'Peter Lang',     'B', 'Bookkeeper',            1, ' ', ' '),
  ('SHARE', '0000000107', 1, 530, 'A', 'Nathan Price',   'S', 'Sales Engineer',        1, ' ', ' '),
  ('SHARE', '0000000107', 2, 530, 'A', ' ',              'O', 'Shared mailbox',        1, ' ', 'Blank name: never listed'),
  ('US001', '0000000201', 1, 470, 'A', 'Brandon Hughes', 'S', 'Account Manager',       1, ' ', ' '),
  ('US001', '0000000201', 2, 470, 'A', 'Maria Gonzalez', 'B', 'Billing Lead',          1, ' ', ' '),
  ('US001', '0000000202', 1, 720, 'A', 'Kevin Park',     'O', 'Site Supervisor',       1, ' ', ' '),
  ('US001', '0000000202', 2, 720, 'I', 'Lisa Moreno',    'S', 'Former Sales Rep',      1, ' ', ' '));

-- Marcus Webb's HOME phone takes effect in 30 days: not shown yet (EFFDT <= getdate()).
INSERT INTO PS_VNDR_CNTCT_PHN (SETID, VENDOR_ID, CNTCT_SEQ_NUM, EFFDT, PHONE_TYPE, COUNTRY_CODE, PHONE, EXTENSION)
SELECT column1, column2, column3, date('now','localtime',printf('%+d days', -column4)), column5, '1', column6, column7
FROM (VALUES
  ('SHARE', '0000000101', 1, 700, 'BUSN', '217/555-0101', '210'),
  ('SHARE', '0000000101', 1, 700, 'FAX',  '217/555-0199', ' '),
  ('SHARE', '0000000101', 1, 100, 'CELL', '217/555-0142', ' '),
  ('SHARE', '0000000101', 2, 700, 'BUSN', '217/555-0102', '115'),
  ('SHARE', '0000000102', 1, 500, 'BUSN', '614/555-0110', ' '),
  ('SHARE', '0000000102', 1, 500, 'CELL', '614/555-0111', ' '),
  ('SHARE', '0000000102', 1, -30, 'HOME', '614/555-0112', ' '),
  ('SHARE', '0000000102', 2, 500, 'BUSN', '614/555-0120', '42'),
  ('SHARE', '0000000102', 2, 500, 'FAX',  '614/555-0129', ' '),
  ('SHARE', '0000000103', 1, 600, 'CELL', '503/555-0130', ' '),
  ('SHARE', '0000000103', 1, 600, 'HOME', '503/555-0131', ' '),
  ('SHARE', '0000000104', 1, 800, 'BUSN', '559/555-0140', ' '),
  ('US001', '0000000201', 1, 400, 'BUSN', '912/555-0150', ' '));

-- Emily Carter's conversation 3 days back has no DESCRLONG: never listed, but it is her MAXCONVERDT.
INSERT INTO PS_VENDOR_CONVER (SETID, VENDOR_ID, CNTCT_SEQ_NUM, CONVER_DT, CONVER_SEQ, CONVER_TOPIC, DESCRLONG)
SELECT column1, column2, column3, date('now','localtime',printf('%+d days', -column4)), 1, column5, column6
FROM (VALUES
  ('SHARE', '0000000101', 1,    3, 'Delivery follow-up',   NULL),
  ('SHARE', '0000000101', 1,    5, 'Q3 pricing review',    'Agreed 4% discount on copier paper for the next quarter.'),
  ('SHARE', '0000000101', 1,   20, 'Invoice dispute',      'Invoice 88412 billed twice; credit memo promised.'),
  ('SHARE', '0000000101', 1,  120, 'Catalog update',       'New toner catalog sent; asked for recycled options.'),
  ('SHARE', '0000000101', 1,  500, 'Contract renewal',     'Two-year supply contract renewed with net-45 terms.'),
  ('SHARE', '0000000101', 2,   25, 'Payment status',       'Confirmed payment of invoices 88390-88395 by ACH.'),
  ('SHARE', '0000000102', 1,   12, 'Late shipment',        'Truck delayed by weather; new ETA two days later.'),
  ('SHARE', '0000000102', 1,  450, 'Rate negotiation',     'Fuel surcharge capped at 8% for the year.'),
  ('SHARE', '0000000103', 1,   90, 'Sample request',       'Requested samples of 24 lb bond paper.'),
  ('SHARE', '0000000103', 1,  300, 'Quality complaint',    'Reported curling sheets in lot 5521; replaced.'),
  ('SHARE', '0000000104', 1,  700, 'Tool calibration',     'Scheduled annual calibration of torque wrenches.'),
  ('SHARE', '0000000107', 1,  900, 'Site survey',          'Walked the plant for the lighting retrofit quote.'),
  ('US001', '0000000201', 1,    6, 'Port congestion',      'Containers held at the port; expect a one-week delay.'));

---------------------------------------------------------------- customers
INSERT INTO PS_CUSTOMER (SETID, CUST_ID, NAMESHORT, NAME1, NAME2, CUST_STATUS) VALUES
  ('SHARE', 'CUST1001', 'LAKESIDE',  'Lakeside Dental Group',   ' ',              'A'),
  ('SHARE', 'CUST1002', 'PINECREST', 'Pinecrest Hotels',        'Corporate Office','A'),
  ('SHARE', 'CUST1003', 'ORCHARD',   'Orchard Valley Farms',    ' ',              'A'),
  ('SHARE', 'CUST1004', 'SILVERLINE','Silverline Fitness',      ' ',              'A'),
  ('SHARE', 'CUST1005', 'GRANITE',   'Granite Peak Outfitters', ' ',              'I'),
  ('SHARE', 'CUST1006', 'MEADOWBRK', 'Meadowbrook Clinic',      ' ',              'A'),
  ('US001', 'CUST2001', 'RIVERSIDE', 'Riverside Bakery',        ' ',              'A'),
  ('US001', 'CUST2002', 'HILLTOP',   'Hilltop Auto Care',       ' ',              'A');

-- CUST1002 address 1 has an old, a current and a future row; the current one is 900 Lakeshore Drive.
INSERT INTO PS_CUST_ADDRESS (SETID, CUST_ID, ADDRESS_SEQ_NUM, EFFDT, EFF_STATUS, COUNTRY, ADDRESS1, ADDRESS2, CITY, STATE, POSTAL)
SELECT column1, column2, column3, date('now','localtime',printf('%+d days', -column4)), 'A', 'USA', column5, column6, column7, column8, column9
FROM (VALUES
  ('SHARE', 'CUST1001', 1, 600, '220 Lakeside Ave',   'Floor 2',   'Cleveland',  'OH', '44114'),
  ('SHARE', 'CUST1002', 1, 950, '15 Old Depot Road',  ' ',         'Chicago',    'IL', '60607'),
  ('SHARE', 'CUST1002', 1, 250, '900 Lakeshore Drive','Suite 1200','Chicago',    'IL', '60611'),
  ('SHARE', 'CUST1002', 1, -45, '1 Future Tower',     ' ',         'Chicago',    'IL', '60601'),
  ('SHARE', 'CUST1003', 1, 700, 'Route 9, Box 41',    ' ',         'Yakima',     'WA', '98901'),
  ('SHARE', 'CUST1004', 1, 420, '75 Market Street',   ' ',         'Austin',     'TX', '78701'),
  ('SHARE', 'CUST1005', 1, 880, '8 Trailhead Road',   ' ',         'Bozeman',    'MT', '59715'),
  ('SHARE', 'CUST1006', 1, 510, '1400 Meadow Lane',   ' ',         'Raleigh',    'NC', '27601'),
  ('US001', 'CUST2001', 1, 390, '31 River Street',    ' ',         'Albany',     'NY', '12207'),
  ('US001', 'CUST2002', 1, 610, '500 Hilltop Road',   ' ',         'Knoxville',  'TN', '37902'));

-- One row per contact in PS_CONTACT and PS_CONTACT_CUST (same EFFDT, as the add-in joins on it).
CREATE TEMP TABLE cc (SETID, CONTACT_ID, DAYS, EFF_STATUS, NAME1, SALUTATION_CD, EMAILID, CUST_ID, SEQ);
INSERT INTO cc VALUES
  ('SHARE', '100001', 610, 'A', 'Megan Holloway', 'DR', 'megan.holloway@lakeside.example.com',   'CUST1001', 1),
  ('SHARE', '100002', 610, 'A', 'Brian Foster',   'MR', 'brian.foster@lakeside.example.com',     'CUST1001', 2),
  ('SHARE', '100003', 610, 'I', 'Nina Patel',     'MS', 'nina.patel@lakeside.example.com',       'CUST1001', 3),
  ('SHARE', '100004', 260, 'A', 'Carlos Rivera',  'MR', 'carlos.rivera@pinecrest.example.com',   'CUST1002', 1),
  ('SHARE', '100005', 260, 'A', 'Hannah Lee',     'MS', 'hannah.lee@pinecrest.example.com',      'CUST1002', 2),
  ('SHARE', '100006', 260, 'A', 'Omar Haddad',    'MR', 'omar.haddad@pinecrest.example.com',     'CUST1002', 3),
  ('SHARE', '100007', 690, 'A', 'Julia Becker',   'MS', 'julia.becker@orchardvalley.example.com','CUST1003', 1),
  ('SHARE', '100008', 690, 'A', 'Samuel Ortiz',   'MR', ' ',                                     'CUST1003', 2),
  ('SHARE', '100009', 690, 'A', 'Rosa Delgado',   'MS', 'rosa.delgado@orchardvalley.example.com','CUST1003', 3),
  ('SHARE', '100010', 410, 'A', 'Chloe Martin',   'MS', 'chloe.martin@silverline.example.com',   'CUST1004', 1),
  ('SHARE', '100011', 410, 'I', 'Ethan Wright',   'MR', 'ethan.wright@silverline.example.com',   'CUST1004', 2),
  ('SHARE', '100012', 410, 'A', 'Isabel Santos',  'MS', 'isabel.santos@silverline.example.com',  'CUST1004', 3),
  ('SHARE', '100013', 500, 'A', 'Liam O''Connor', 'MR', 'liam.oconnor@meadowbrook.example.com',  'CUST1006', 1),
  ('SHARE', '100014', 500, 'A', 'Ava Thompson',   'DR', 'ava.thompson@meadowbrook.example.com',  'CUST1006', 2),
  ('SHARE', '100015', 500, 'A', ' ',              ' ',  'frontdesk@meadowbrook.example.com',     'CUST1006', 3),
  ('SHARE', '100016', 870, 'A', 'Derek Haines',   'MR', 'derek.haines@granitepeak.example.com',  'CUST1005', 1),
  ('SHARE', '100017', 870, 'A', 'Fiona Clarke',   'MS', 'fiona.clarke@granitepeak.example.com',  'CUST1005', 2),
  ('US001', '200001', 380, 'A', 'Natalie Brooks', 'MS', 'natalie.brooks@riverside.example.com',  'CUST2001', 1),
  ('US001', '200002', 380, 'A', 'George Adams',   'MR', 'george.adams@riverside.example.com',    'CUST2001', 2),
  ('US001', '200003', 600, 'A', 'Yuki Tanaka',    'MS', 'yuki.tanaka@hilltop.example.com',       'CUST2002', 1),
  ('US001', '200004', 600, 'I', 'Paul Fischer',   'MR', 'paul.fischer@hilltop.example.com',      'CUST2002', 2);

INSERT INTO PS_CONTACT (SETID, CONTACT_ID, EFFDT, EFF_STATUS, NAME1, SALUTATION_CD, EMAILID, DATE_LAST_MAINT)
SELECT SETID, CONTACT_ID, date('now','localtime',printf('%+d days', -DAYS)), EFF_STATUS, NAME1, SALUTATION_CD, EMAILID,
       date('now','localtime',printf('%+d days', -(DAYS / 3)))
FROM cc;

INSERT INTO PS_CONTACT_CUST (SETID, CONTACT_ID, EFFDT, CNTCT_SEQ_NUM, CUSTOMER_SETID, CUST_ID, ADDRESS_SEQ_NUM)
SELECT SETID, CONTACT_ID, date('now','localtime',printf('%+d days', -DAYS)), SEQ, SETID, CUST_ID, 1
FROM cc;

-- Megan Holloway's BUSN phone changed 30 days back: only the newest row per type is shown.
INSERT INTO PS_CONTACT_PHN (SETID, CONTACT_ID, EFFDT, PHONE_TYPE, COUNTRY_CODE, PHONE, EXTENSION)
SELECT column1, column2, date('now','localtime',printf('%+d days', -column3)), column4, '1', column5, column6
FROM (VALUES
  ('SHARE', '100001', 400, 'BUSN', '216/555-0100', ' '),
  ('SHARE', '100001',  30, 'BUSN', '216/555-0160', '7'),
  ('SHARE', '100001', 400, 'CELL', '216/555-0161', ' '),
  ('SHARE', '100001', 400, 'FAX',  '216/555-0169', ' '),
  ('SHARE', '100002', 400, 'BUSN', '216/555-0170', '12'),
  ('SHARE', '100004', 200, 'BUSN', '312/555-0180', ' '),
  ('SHARE', '100004', 200, 'HOME', '312/555-0181', ' '),
  ('SHARE', '100004', 200, 'CELL', '312/555-0182', ' '),
  ('SHARE', '100005', 200, 'CELL', '312/555-0183', ' '),
  ('SHARE', '100010', 350, 'BUSN', '512/555-0190', ' '),
  ('SHARE', '100010', 350, 'FAX',  '512/555-0199', ' '),
  ('US001', '200001', 300, 'BUSN', '518/555-0120', ' '));

-- Each conversation: one PS_CUST_CONVER_HDR row and its PS_CUST_CONVER row.
CREATE TEMP TABLE cv (SETID, CUST_ID, CONTACT_ID, DAYS, HHMM, SUBJECT, SUB_TOPIC, OPRID, DESCR);
INSERT INTO cv VALUES
  ('SHARE', 'CUST1001', '100001',    2, '09:15', 'ORDER',   'STATUS',  'JSMITH',  'Asked for the delivery date of order 51007.'),
  ('SHARE', 'CUST1001', '100001',   15, '14:40', 'BILLING', 'INVOICE', 'JSMITH',  'Requested a copy of invoice 7731.'),
  ('SHARE', 'CUST1001', '100001',  200, '11:05', 'SERVICE', 'REPAIR',  'AJONES',  'Chair lift in room 3 repaired under warranty.'),
  ('SHARE', 'CUST1001', '100001',  420, '10:00', 'SALES',   'QUOTE',   'AJONES',  'Quote for two new sterilizers sent.'),
  ('SHARE', 'CUST1002', '100004',    8, '16:20', 'BILLING', 'CREDIT',  'JSMITH',  'Credit limit raised to 50,000.'),
  ('SHARE', 'CUST1003', '100007',   60, '08:45', 'SALES',   'PRICING', 'MLOPEZ',  'Seasonal pricing for apples agreed.'),
  ('SHARE', 'CUST1003', '100007',  380, '13:30', 'SERVICE', 'RETURN',  'MLOPEZ',  'Returned damaged crates; replacement shipped.'),
  ('SHARE', 'CUST1004', '100010',  410, '15:00', 'SALES',   'QUOTE',   'AJONES',  'Quote for 20 treadmills; decision next year.'),
  ('SHARE', 'CUST1006', '100013',   28, '10:10', 'ORDER',   'CHANGE',  'JSMITH',  'Changed delivery address for order 51320.'),
  ('SHARE', 'CUST1006', '100013', 1200, '09:00', 'SALES',   'INTRO',   'AJONES',  'First meeting; introduced the product line.'),
  ('US001', 'CUST2001', '200001',    4, '12:00', 'ORDER',   'STATUS',  'BWHITE',  'Confirmed standing order of flour for the month.');

INSERT INTO PS_CUST_CONVER_HDR (SETID, CUST_ID, CONVER_DTTM_INIT, CONVER_DT, CONVER_SUBJECT, CONVER_SUB_TOPIC)
SELECT SETID, CUST_ID, date('now','localtime',printf('%+d days', -DAYS)) || ' ' || HHMM || ':00',
       date('now','localtime',printf('%+d days', -DAYS)), SUBJECT, SUB_TOPIC
FROM cv;

INSERT INTO PS_CUST_CONVER (SETID, CUST_ID, CONVER_DTTM_INIT, CONVER_DT, CONTACT_ID, OPRID, DESCRLONG)
SELECT SETID, CUST_ID, date('now','localtime',printf('%+d days', -DAYS)) || ' ' || HHMM || ':00',
       date('now','localtime',printf('%+d days', -DAYS)), CONTACT_ID, OPRID, DESCR
FROM cv;

DROP TABLE cc;
DROP TABLE cv;
