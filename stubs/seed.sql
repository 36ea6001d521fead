-- Seed data for the local server stand-ins (stubs/servers): one SQLite database serves the web
-- services, the SQL Server stand-in (TDS) and the mail of the password service alike.

-- users per table suffix (POST /ecatuserapi/api/login, GET /api/password)
CREATE TABLE users (suffix NVARCHAR(50), email NVARCHAR(200), password NVARCHAR(200));
INSERT INTO users VALUES ('_ma', 'user@example.com', 'secret');

-- auto-launch settings per suffix (GET /ecatuserapi/api/settings)
CREATE TABLE autolaunch (suffix NVARCHAR(50) PRIMARY KEY, distributor_id INT, allow_analytics BIT);
INSERT INTO autolaunch VALUES ('_ma', 42, 1);

-- RDP settings per distributor (SQL Server's md_pw, and GET /rdpsettings/api/rdpsettings)
CREATE TABLE md_pw (distributor NVARCHAR(100), md_pw NVARCHAR(100), md_server NVARCHAR(200),
    farm_pw NVARCHAR(100), message NVARCHAR(500), Domain NVARCHAR(100), use_farm BIT, md_version NVARCHAR(50));
INSERT INTO md_pw VALUES ('GALSAVEL__auto_galsavel', 'md-secret', 'rdp.remote-apps.example', 'farm-secret', NULL, 'GALSAVEL', 1, '1.0.0.0');
INSERT INTO md_pw VALUES ('lib_full', 'pw-full', 'srv-full.example', 'gw-full', 'Maintenance tonight', 'CORP', 0, '2.5.1');
INSERT INTO md_pw VALUES ('lib_nulls', 'pw-nulls', 'srv-nulls.example', 'gw-nulls', NULL, NULL, 1, NULL);

-- update feeds per distributor (GET /xml/updates/{distributor}.xml); delay_ms holds the answer back
CREATE TABLE updates (distributor NVARCHAR(100) PRIMARY KEY, version NVARCHAR(50), url NVARCHAR(300), delay_ms INT DEFAULT 0);
INSERT INTO updates VALUES ('auto_galsavel', '1.0.0.0', 'https://vendor-site.example/downloads/auto_galsavel.msi', 0);

-- analytics records by Uid (POST and DELETE /AnalyticsApi/Analytics)
CREATE TABLE analytics (uid NVARCHAR(100) PRIMARY KEY, json NVARCHAR(4000));

-- the connectivity-probe hosts' answers; a host without a row answers 200 OK
CREATE TABLE probes (host NVARCHAR(100) PRIMARY KEY, status INT);
