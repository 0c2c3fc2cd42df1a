-- dllnetworkpluslabsim database: schema and reference rows (SQLite, run once by the launcher).
-- The launcher splits this file at every semicolon that ends a line and runs each piece, so
-- every statement ends with one at the end of a line, and no comment or text holds one.
--
-- Conventions, for the Jet SQL that the code sends through the OleDb stand-in:
--   * Column order is part of the contract wherever the code reads by ordinal (dr(n), Item(n),
--     SELECT * dumps). Such columns are marked [n] below.
--   * Text columns compare without case (COLLATE NOCASE), as Jet does.
--   * Yes/No columns are declared YESNO: Mono.Data.Sqlite reads them back as Boolean.
--   * Integer columns are declared INTEGER, so quoted numbers ('3') are stored as numbers.
--   * Columns that rows are inserted without carry the default their readers need, and
--     NOT NULL ON CONFLICT REPLACE turns an explicit NULL (ipadd=null, a Nothing parameter)
--     into that default, since the readers compare or convert without a DBNull check.
--   * No MEMO (SQLite would give it NUMERIC affinity): TEXT.
--   * Rows that the code relies on in insertion order come back in rowid order.

---------------------------------------------------------------------------------------------
-- Catalogue (read only)
---------------------------------------------------------------------------------------------

-- Device models. device_model equals the text of the tree node exactly (VB compares it
-- case-sensitively). configure = True opens frmSlotSel (WAN slot modules) when the model is
-- dropped.
CREATE TABLE device_models (
  dev_index    INTEGER PRIMARY KEY,                                  -- [0]
  device_name  TEXT COLLATE NOCASE NOT NULL DEFAULT '',              -- [1]
  device_model TEXT COLLATE NOCASE NOT NULL DEFAULT '',              -- [2]
  configure    YESNO NOT NULL DEFAULT 0                              -- [3]
);

-- The code joins devicetemplate.dev_index with devicenames.ref, which is filled from
-- device_models.dev_index, and only ever SELECTs from it: one source, no drift.
CREATE VIEW devicetemplate AS
  SELECT dev_index, device_model AS device FROM device_models;

-- Slots of a model. slot_number is 'default_slot' (the built-in interfaces, always created)
-- or a WAN slot label shown by frmSlotSel ('Slot 0', ...), at most five per model.
-- 'Slot 1' is shown greyed and disabled. The label becomes the prefix of the interface names
-- ('Slot 0/Serial0').
CREATE TABLE slot_info (
  slot_index  INTEGER PRIMARY KEY,
  ref         INTEGER NOT NULL DEFAULT 0,                            -- device_models.dev_index
  slot_number TEXT COLLATE NOCASE NOT NULL DEFAULT ''
);

-- Interfaces of a slot. For default_slot, interface_num is a count: type 'Serial' with '2'
-- gives Serial0 and Serial1 (category = the type, FastEthernet and Gigabit Ethernet give
-- Ethernet). For a WAN slot each row is one module offered in the slot's combo box as
-- '<num> <type>', or, when interface_num reads '<n> and <m> <type2>', as
-- '<n> <type> and <m> <type2>'. Types in WAN slots must not hold a space.
CREATE TABLE interface_info (
  interface_index INTEGER PRIMARY KEY,
  ref             INTEGER NOT NULL DEFAULT 0,                        -- slot_info.slot_index
  interface_type  TEXT COLLATE NOCASE NOT NULL DEFAULT '',
  interface_num   TEXT COLLATE NOCASE NOT NULL DEFAULT ''
);

-- Export template: one row per configuration variable, copied into configdata on Export.
-- The export looks up 'hostname' and '<interface name>_ip_address' / '_dec_mask'.
CREATE TABLE config_template (
  Config_Variable TEXT COLLATE NOCASE NOT NULL DEFAULT '',           -- [0]
  default1        TEXT COLLATE NOCASE NOT NULL DEFAULT 'Unassigned'  -- [1]
);

-- Flag read by checkfor_netdefileexists.
CREATE TABLE tempnetdes (
  statusof_netdes YESNO NOT NULL DEFAULT 0
);

---------------------------------------------------------------------------------------------
-- Working tables (emptied on load, New, Open and Exit)
---------------------------------------------------------------------------------------------

-- Placed devices. hostname is [1] (checkfor_hostnameexists). The whole row is dumped to .exp.
CREATE TABLE devicenames (
  dev_id   INTEGER PRIMARY KEY AUTOINCREMENT,                         -- [0]
  hostname TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT '', -- [1]
  xpos     INTEGER NOT NULL ON CONFLICT REPLACE DEFAULT 0,
  ypos     INTEGER NOT NULL ON CONFLICT REPLACE DEFAULT 0,
  ref      INTEGER NOT NULL ON CONFLICT REPLACE DEFAULT 0             -- device_models.dev_index
);

-- Interfaces of every placed device: exactly 13 columns in this order, because
-- SELECT * FROM ip INNER JOIN sub_int_det reads sub_int_det's columns from ordinal 13 on.
CREATE TABLE ip (
  interfacetype TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT '',   -- [0]
  ipadd         TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT '',   -- [1]
  maskadd       TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT '',   -- [2]
  hostname      TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT '',   -- [3]
  connected     YESNO NOT NULL ON CONFLICT REPLACE DEFAULT 0,                  -- [4]
  todevice      TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT '',   -- [5]
  tointerface   TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT '',   -- [6]
  lineno        INTEGER NOT NULL ON CONFLICT REPLACE DEFAULT 0,                -- [7]
  int_category  TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT '',   -- [8]
  label_x       INTEGER NOT NULL ON CONFLICT REPLACE DEFAULT 0,                -- [9]
  label_y       INTEGER NOT NULL ON CONFLICT REPLACE DEFAULT 0,                -- [10]
  ip_index      INTEGER NOT NULL ON CONFLICT REPLACE DEFAULT 0,                -- [11]
  conn_type     TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT 'UA'  -- [12]
);

-- Rows of one host come back in creation order (hostname, then rowid): the .dgm save join
-- and the interface lists rely on it. Without it SQLite may build a covering index of its own
-- and return a host's interfaces sorted by name.
CREATE INDEX ip_hostname ON ip (hostname);

-- Frame-Relay sub-interfaces of an ip row (ref = ip.ip_index). In the ip join: 13 sun_int_num,
-- 14 todevice, 15 tointerface, 16 lineno, 17 label_x, 18 label_y, 21 to_sub_int_num.
-- Columns 6 and 7 are not fixed by the code. interfacetype is not written by the code: the
-- .dgm dump writes it as UA when empty.
CREATE TABLE sub_int_det (
  sun_int_num    INTEGER NOT NULL ON CONFLICT REPLACE DEFAULT 0,               -- [0]
  todevice       TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT '',  -- [1]
  tointerface    TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT '',  -- [2]
  lineno         INTEGER NOT NULL ON CONFLICT REPLACE DEFAULT 0,               -- [3]
  label_x        INTEGER NOT NULL ON CONFLICT REPLACE DEFAULT 0,               -- [4]
  label_y        INTEGER NOT NULL ON CONFLICT REPLACE DEFAULT 0,               -- [5]
  ref            INTEGER NOT NULL ON CONFLICT REPLACE DEFAULT 0,               -- [6]
  interfacetype  TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT '',  -- [7]
  to_sub_int_num INTEGER NOT NULL ON CONFLICT REPLACE DEFAULT 0                -- [8]
);

-- Generated MAC address of each switch and PC. mac_addr is [0] (fetchmacaddr).
CREATE TABLE switch_macaddr (
  mac_addr TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT '',        -- [0]
  dev_name TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT ''         -- [1]
);

-- IPv4 settings of a PC / Wireless PC (frmipv4properties). Rows are inserted with only the
-- address part or only the DNS part and then read by ordinal 2 to 8.
CREATE TABLE pcipv4prop (
  hostname      TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT '',   -- [0]
  interfacetype TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT '',   -- [1]
  ipadd         TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT '',   -- [2]
  maskadd       TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT '',   -- [3]
  defgateway    TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT '',   -- [4]
  pref_dns      TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT '',   -- [5]
  alt_dns       TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT '',   -- [6]
  ipautomatic   YESNO NOT NULL ON CONFLICT REPLACE DEFAULT 0,                  -- [7]
  dnsautomatic  YESNO NOT NULL ON CONFLICT REPLACE DEFAULT 0,                  -- [8]
  macaddr       TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT ''    -- [9]
);

-- Wireless profile of a Wireless PC (written by frmwireless). Association with an access
-- point needs [2] = accpoint_wireless[2] (SSID) and [4] = accpoint_wireless[8] (key), UA
-- meaning unset on both sides.
CREATE TABLE pcwirelessconf (
  hostname      TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT '',   -- [0]
  interfacetype TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT '',   -- [1] Wireless0
  ssid          TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT 'UA', -- [2]
  security_mode TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT '',   -- [3]
  wirelesskey   TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT 'UA'  -- [4]
);

-- Access point Setup page: its local address and its own DHCP server, Internet connection
-- "Automatic Configuration - DHCP" (written by frmaccesspoint). Read by hostname and by
-- localip_add, and by ordinal: [2] pool start, [3] number of users (Integer), [5] [6] DNS.
CREATE TABLE accpoint_setup_autoconfdhcp (
  hostname         TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT '', -- [0]
  localip_add      TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT '', -- [1]
  startip          TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT '', -- [2]
  maxusers         INTEGER NOT NULL ON CONFLICT REPLACE DEFAULT 0,              -- [3]
  lease_time       INTEGER NOT NULL ON CONFLICT REPLACE DEFAULT 0,              -- [4] minutes
  dns1             TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT '', -- [5]
  dns2             TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT '', -- [6]
  dns3             TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT ''  -- [7]
);

-- Access point Setup page, Internet connection "Static IP" (written by frmaccesspoint).
-- Only dumped to .exp.
CREATE TABLE accpoint_setup_staticip (
  hostname   TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT '',
  ipadd      TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT '',
  maskadd    TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT '',
  defgateway TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT ''
);

-- Access point Wireless page: basic settings, then security (written by frmaccesspoint).
-- [2] SSID and [8] key are compared with pcwirelessconf [2] and [4], UA meaning unset.
CREATE TABLE accpoint_wireless (
  hostname         TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT '',   -- [0]
  network_mode     TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT '',   -- [1]
  ssid             TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT 'UA', -- [2]
  radio_band       TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT '',   -- [3]
  wide_channel     TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT '',   -- [4]
  standard_channel TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT '',   -- [5]
  ssid_broadcast   TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT '',   -- [6]
  security_mode    TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT '',   -- [7]
  wirelesskey      TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT 'UA'  -- [8]
);

-- Access point MAC filter (frmmacaddfilterlist). [1] client MAC, [3] permit, [4] deny.
-- filter_id numbers the rows and is never written by the code.
CREATE TABLE accpoint_macfilter (
  devname       TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT '',   -- [0]
  clientmacaddr TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT '',   -- [1]
  filter_id     INTEGER PRIMARY KEY AUTOINCREMENT,                             -- [2]
  permit        YESNO NOT NULL ON CONFLICT REPLACE DEFAULT 0,                  -- [3]
  deny          YESNO NOT NULL ON CONFLICT REPLACE DEFAULT 0                   -- [4]
);

-- DHCP server settings of a Server (DhcpServerForm), [0] to [10] in this order. UA = unset.
CREATE TABLE dhcpserver_tbl (
  servipadd        TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT 'UA', -- [0]
  servsubnetmask   TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT 'UA', -- [1]
  serverdefgateway TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT 'UA', -- [2]
  dhcpstartadd     TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT 'UA', -- [3]
  dhcpendadd       TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT 'UA', -- [4]
  dhcpsubnetmask   TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT 'UA', -- [5]
  dhcpdefgateway   TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT 'UA', -- [6]
  dhcpdns1add      TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT 'UA', -- [7]
  dhcpdns2add      TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT 'UA', -- [8]
  hostname         TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT '',   -- [9]
  macaddr          TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT ''    -- [10]
);

-- Users of a Server's DHCP dialog (DhcpServerForm.proctoupdate_userlogin).
CREATE TABLE dhcp_userlogin (
  hostname TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT '',
  username TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT '',
  password TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT ''
);

---------------------------------------------------------------------------------------------
-- Export scratch (rebuilt on every Export, must exist and be empty at first start)
---------------------------------------------------------------------------------------------

-- Dropped and created again by delcol as (Config_Variable TEXT, default1 MEMO), then one
-- column per hostname is added. Same shape here.
CREATE TABLE configdata (
  Config_Variable TEXT,
  default1        TEXT
);

-- Routing export: per protocol a device list ([0] dev_no = 1..n, [1] dev_name) and its
-- interfaces (ref = dev_no). Sub-interface rows leave ip, mask, index and MAC unset, and the
-- export converts every column with CStr, hence the defaults.
CREATE TABLE rout_dev (
  dev_no   INTEGER NOT NULL ON CONFLICT REPLACE DEFAULT 0,                    -- [0]
  dev_name TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT ''        -- [1]
);

CREATE TABLE route_ip (
  int_name         TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT '',
  ip               TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT '',
  mask             TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT '',
  next_hop_devname TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT '',
  next_hop_intname TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT '',
  ref              INTEGER NOT NULL ON CONFLICT REPLACE DEFAULT 0,
  rip_index        INTEGER NOT NULL ON CONFLICT REPLACE DEFAULT 0,
  mac_addr         TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT ''
);

CREATE TABLE ospf_dev (
  dev_no   INTEGER NOT NULL ON CONFLICT REPLACE DEFAULT 0,                    -- [0]
  dev_name TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT ''        -- [1]
);

CREATE TABLE ospf_ip (
  int_name         TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT '',
  ip               TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT '',
  mask             TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT '',
  next_hop_devname TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT '',
  next_hop_intname TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT '',
  ref              INTEGER NOT NULL ON CONFLICT REPLACE DEFAULT 0,
  osip_index       INTEGER NOT NULL ON CONFLICT REPLACE DEFAULT 0
);

CREATE TABLE eigrp_dev (
  dev_no   INTEGER NOT NULL ON CONFLICT REPLACE DEFAULT 0,                    -- [0]
  dev_name TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT ''        -- [1]
);

CREATE TABLE eigrp_ip (
  int_name         TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT '',
  ip               TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT '',
  mask             TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT '',
  next_hop_devname TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT '',
  next_hop_intname TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT '',
  ref              INTEGER NOT NULL ON CONFLICT REPLACE DEFAULT 0,
  eiip_index       INTEGER NOT NULL ON CONFLICT REPLACE DEFAULT 0
);

CREATE TABLE bgp_dev (
  dev_no   INTEGER NOT NULL ON CONFLICT REPLACE DEFAULT 0,                    -- [0]
  dev_name TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT ''        -- [1]
);

CREATE TABLE bgp_ip (
  int_name         TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT '',
  ip_add           TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT '',
  mask_add         TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT '',
  next_hop_devname TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT '',
  next_hop_intname TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT '',
  ref              INTEGER NOT NULL ON CONFLICT REPLACE DEFAULT 0
);

CREATE TABLE ARP (
  int_name TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT '',
  ip_addr  TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT '',
  mac_addr TEXT COLLATE NOCASE NOT NULL ON CONFLICT REPLACE DEFAULT '',
  ref      INTEGER NOT NULL ON CONFLICT REPLACE DEFAULT 0
);

---------------------------------------------------------------------------------------------
-- Reference rows
---------------------------------------------------------------------------------------------

-- The models of the device tree. Only 3620 is configurable (WAN slot modules).
-- The switches take their ports from portsadd_ip and need no slot rows.
INSERT INTO device_models (dev_index, device_name, device_model, configure) VALUES
  (1, 'Router',      '2501',        0),
  (2, 'Router',      '3620',        1),
  (3, 'Switch',      '2950',        0),
  (4, 'Switch',      '2970G-24T',   0),
  (5, 'PC',          'PC',          0),
  (6, 'Server',      'Server',      0),
  (7, 'AccessPoint', 'AccessPoint', 0),
  (8, 'Wireless PC', 'Wireless PC', 0);

INSERT INTO slot_info (slot_index, ref, slot_number) VALUES
  (1, 1, 'default_slot'),
  (2, 2, 'default_slot'),
  (3, 2, 'Slot 0'),
  (4, 2, 'Slot 1'),
  (5, 5, 'default_slot'),
  (6, 6, 'default_slot'),
  (7, 7, 'default_slot'),
  (8, 8, 'default_slot');

-- Interfaces, in the order they are created. A cable of a category lists the free
-- interfaces of that category: Ethernet, Serial (also Frame Relay), IsdnBri, Console, Wireless.
--   2501:        Ethernet0, Serial0, Serial1, Console0
--   3620:        Ethernet0, Console0, plus the module chosen for Slot 0, named 'Slot 0/<type><n>'
--   PC:          Ethernet0, Console0 (the PC end of a Console cable)
--   Server:      Ethernet0
--   AccessPoint: Ethernet0, Wireless0 to Wireless3 (one per associated Wireless PC)
--   Wireless PC: Wireless0
INSERT INTO interface_info (interface_index, ref, interface_type, interface_num) VALUES
  (1,  1, 'Ethernet',     '1'),
  (2,  1, 'Serial',       '2'),
  (3,  1, 'Console',      '1'),
  (4,  2, 'Ethernet',     '1'),
  (5,  2, 'Console',      '1'),
  (6,  3, 'Ethernet',     '1'),
  (7,  3, 'Ethernet',     '4'),
  (8,  3, 'FastEthernet', '1'),
  (9,  3, 'Serial',       '4'),
  (10, 3, 'IsdnBri',      '4'),
  (11, 3, 'Ethernet',     '1 and 2 Serial'),
  (12, 4, 'Ethernet',     '1'),
  (13, 4, 'Ethernet',     '4'),
  (14, 4, 'FastEthernet', '1'),
  (15, 4, 'Serial',       '4'),
  (16, 4, 'IsdnBri',      '4'),
  (17, 4, 'Ethernet',     '1 and 2 Serial'),
  (18, 5, 'Ethernet',     '1'),
  (19, 5, 'Console',      '1'),
  (20, 6, 'Ethernet',     '1'),
  (21, 7, 'Ethernet',     '1'),
  (22, 7, 'Wireless',     '4'),
  (23, 8, 'Wireless',     '1');

-- hostname, then <interface>_ip_address and <interface>_dec_mask for every interface name the
-- seeded models can have: the router and PC interfaces, the 3620 Slot 0 modules, the switch
-- ports of portsadd_ip (2950: FastEthernet0/1-12, 2970G-24T: FastEthernet0/1-24 and
-- Gigabit Ethernet0/1-2, both: the FastEthernet1 uplink) and the wireless ports.
INSERT INTO config_template (Config_Variable, default1) VALUES
  ('hostname', 'Unassigned'),
  ('Ethernet0_ip_address', 'Unassigned'),
  ('Ethernet0_dec_mask', 'Unassigned'),
  ('Serial0_ip_address', 'Unassigned'),
  ('Serial0_dec_mask', 'Unassigned'),
  ('Serial1_ip_address', 'Unassigned'),
  ('Serial1_dec_mask', 'Unassigned'),
  ('Console0_ip_address', 'Unassigned'),
  ('Console0_dec_mask', 'Unassigned'),
  ('Slot 0/Ethernet0_ip_address', 'Unassigned'),
  ('Slot 0/Ethernet0_dec_mask', 'Unassigned'),
  ('Slot 0/Ethernet1_ip_address', 'Unassigned'),
  ('Slot 0/Ethernet1_dec_mask', 'Unassigned'),
  ('Slot 0/Ethernet2_ip_address', 'Unassigned'),
  ('Slot 0/Ethernet2_dec_mask', 'Unassigned'),
  ('Slot 0/Ethernet3_ip_address', 'Unassigned'),
  ('Slot 0/Ethernet3_dec_mask', 'Unassigned'),
  ('Slot 0/FastEthernet0_ip_address', 'Unassigned'),
  ('Slot 0/FastEthernet0_dec_mask', 'Unassigned'),
  ('Slot 0/Serial0_ip_address', 'Unassigned'),
  ('Slot 0/Serial0_dec_mask', 'Unassigned'),
  ('Slot 0/Serial1_ip_address', 'Unassigned'),
  ('Slot 0/Serial1_dec_mask', 'Unassigned'),
  ('Slot 0/Serial2_ip_address', 'Unassigned'),
  ('Slot 0/Serial2_dec_mask', 'Unassigned'),
  ('Slot 0/Serial3_ip_address', 'Unassigned'),
  ('Slot 0/Serial3_dec_mask', 'Unassigned'),
  ('Slot 0/IsdnBri0_ip_address', 'Unassigned'),
  ('Slot 0/IsdnBri0_dec_mask', 'Unassigned'),
  ('Slot 0/IsdnBri1_ip_address', 'Unassigned'),
  ('Slot 0/IsdnBri1_dec_mask', 'Unassigned'),
  ('Slot 0/IsdnBri2_ip_address', 'Unassigned'),
  ('Slot 0/IsdnBri2_dec_mask', 'Unassigned'),
  ('Slot 0/IsdnBri3_ip_address', 'Unassigned'),
  ('Slot 0/IsdnBri3_dec_mask', 'Unassigned'),
  ('FastEthernet0/1_ip_address', 'Unassigned'),
  ('FastEthernet0/1_dec_mask', 'Unassigned'),
  ('FastEthernet0/2_ip_address', 'Unassigned'),
  ('FastEthernet0/2_dec_mask', 'Unassigned'),
  ('FastEthernet0/3_ip_address', 'Unassigned'),
  ('FastEthernet0/3_dec_mask', 'Unassigned'),
  ('FastEthernet0/4_ip_address', 'Unassigned'),
  ('FastEthernet0/4_dec_mask', 'Unassigned'),
  ('FastEthernet0/5_ip_address', 'Unassigned'),
  ('FastEthernet0/5_dec_mask', 'Unassigned'),
  ('FastEthernet0/6_ip_address', 'Unassigned'),
  ('FastEthernet0/6_dec_mask', 'Unassigned'),
  ('FastEthernet0/7_ip_address', 'Unassigned'),
  ('FastEthernet0/7_dec_mask', 'Unassigned'),
  ('FastEthernet0/8_ip_address', 'Unassigned'),
  ('FastEthernet0/8_dec_mask', 'Unassigned'),
  ('FastEthernet0/9_ip_address', 'Unassigned'),
  ('FastEthernet0/9_dec_mask', 'Unassigned'),
  ('FastEthernet0/10_ip_address', 'Unassigned'),
  ('FastEthernet0/10_dec_mask', 'Unassigned'),
  ('FastEthernet0/11_ip_address', 'Unassigned'),
  ('FastEthernet0/11_dec_mask', 'Unassigned'),
  ('FastEthernet0/12_ip_address', 'Unassigned'),
  ('FastEthernet0/12_dec_mask', 'Unassigned'),
  ('FastEthernet0/13_ip_address', 'Unassigned'),
  ('FastEthernet0/13_dec_mask', 'Unassigned'),
  ('FastEthernet0/14_ip_address', 'Unassigned'),
  ('FastEthernet0/14_dec_mask', 'Unassigned'),
  ('FastEthernet0/15_ip_address', 'Unassigned'),
  ('FastEthernet0/15_dec_mask', 'Unassigned'),
  ('FastEthernet0/16_ip_address', 'Unassigned'),
  ('FastEthernet0/16_dec_mask', 'Unassigned'),
  ('FastEthernet0/17_ip_address', 'Unassigned'),
  ('FastEthernet0/17_dec_mask', 'Unassigned'),
  ('FastEthernet0/18_ip_address', 'Unassigned'),
  ('FastEthernet0/18_dec_mask', 'Unassigned'),
  ('FastEthernet0/19_ip_address', 'Unassigned'),
  ('FastEthernet0/19_dec_mask', 'Unassigned'),
  ('FastEthernet0/20_ip_address', 'Unassigned'),
  ('FastEthernet0/20_dec_mask', 'Unassigned'),
  ('FastEthernet0/21_ip_address', 'Unassigned'),
  ('FastEthernet0/21_dec_mask', 'Unassigned'),
  ('FastEthernet0/22_ip_address', 'Unassigned'),
  ('FastEthernet0/22_dec_mask', 'Unassigned'),
  ('FastEthernet0/23_ip_address', 'Unassigned'),
  ('FastEthernet0/23_dec_mask', 'Unassigned'),
  ('FastEthernet0/24_ip_address', 'Unassigned'),
  ('FastEthernet0/24_dec_mask', 'Unassigned'),
  ('Gigabit Ethernet0/1_ip_address', 'Unassigned'),
  ('Gigabit Ethernet0/1_dec_mask', 'Unassigned'),
  ('Gigabit Ethernet0/2_ip_address', 'Unassigned'),
  ('Gigabit Ethernet0/2_dec_mask', 'Unassigned'),
  ('FastEthernet1_ip_address', 'Unassigned'),
  ('FastEthernet1_dec_mask', 'Unassigned'),
  ('Wireless0_ip_address', 'Unassigned'),
  ('Wireless0_dec_mask', 'Unassigned'),
  ('Wireless1_ip_address', 'Unassigned'),
  ('Wireless1_dec_mask', 'Unassigned'),
  ('Wireless2_ip_address', 'Unassigned'),
  ('Wireless2_dec_mask', 'Unassigned'),
  ('Wireless3_ip_address', 'Unassigned'),
  ('Wireless3_dec_mask', 'Unassigned');

INSERT INTO tempnetdes (statusof_netdes) VALUES (0);
