-- Schema of the database sugarcrm that stubs/SugarRest (the stand-in of the CRM server) runs
-- PCToSugar's statements on: the tables and columns its statements use. Loading it again keeps what is there.
CREATE DATABASE IF NOT EXISTS sugarcrm CHARACTER SET utf8mb4 COLLATE utf8mb4_general_ci;
USE sugarcrm;

CREATE TABLE IF NOT EXISTS accounts (
  id   CHAR(36) NOT NULL PRIMARY KEY,
  name VARCHAR(255) NULL
);

CREATE TABLE IF NOT EXISTS gr_stations (
  id CHAR(36) NOT NULL PRIMARY KEY,
  name TEXT NULL,
  date_entered DATETIME NULL,
  date_modified DATETIME NULL,
  modified_user_id VARCHAR(36) NULL,
  created_by VARCHAR(36) NULL,
  description TEXT NULL,
  deleted INT NOT NULL DEFAULT 0,
  assigned_user_id VARCHAR(36) NULL,
  account_id_c VARCHAR(36) NULL,
  station_local_id VARCHAR(64) NULL,
  monitor_this_station INT NOT NULL DEFAULT 0,
  last_checked_in DATETIME NULL,
  running_version TEXT NULL,
  location TEXT NULL,
  always_on INT NOT NULL DEFAULT 0,
  config_anydesk_auto_update INT NOT NULL DEFAULT 0,
  config_hd_find_drives_auto INT NOT NULL DEFAULT 0,
  config_ilo_read INT NOT NULL DEFAULT 0,
  config_ilo_version INT NOT NULL DEFAULT 0,
  sfc_run INT NOT NULL DEFAULT 0,
  send_to_station INT NOT NULL DEFAULT 0,
  config_wu_control INT NULL,
  reboot_day INT NULL,
  reboot_time INT NULL,
  config_services_interval INT NULL,
  config_wu_day TEXT NULL, config_wu_time TEXT NULL,
  sfc_hour TEXT NULL, sfc_minute TEXT NULL, sfc_lastrun TEXT NULL, sfc_result MEDIUMTEXT NULL,
  config_friendly_name TEXT NULL, config_hd_auto_clear TEXT NULL,
  config_report_to_server_every TEXT NULL,
  config_hard_drives TEXT NULL, hard_drives TEXT NULL,
  config_process_monitor TEXT NULL, process_monitor TEXT NULL,
  config_services_to_monitor TEXT NULL, services_monitor TEXT NULL,
  config_ilo_url TEXT NULL, config_ilo_user TEXT NULL, config_ilo_password TEXT NULL,
  ilo_result MEDIUMTEXT NULL, ilo_last_read TEXT NULL,
  active_sessions TEXT NULL, printers TEXT NULL,
  anydesk_id TEXT NULL, anydesk_name TEXT NULL, anydesk_version TEXT NULL,
  computer_model TEXT NULL, computer_name TEXT NULL, manufacturer TEXT NULL,
  cpu_identifier TEXT NULL, cpu_name TEXT NULL, cpu_speed TEXT NULL,
  total_memory TEXT NULL, free_memory TEXT NULL,
  operating_system TEXT NULL, os_version TEXT NULL, system_type TEXT NULL,
  up_time TEXT NULL, up_time_in_seconds TEXT NULL,
  windows_key TEXT NULL, office_version TEXT NULL, office_key TEXT NULL,
  external_ip TEXT NULL, internal_ip TEXT NULL, isp_name TEXT NULL, isp_city TEXT NULL,
  internet_speed TEXT NULL,
  Windows_Update_Log MEDIUMTEXT NULL,
  mikrotik_model TEXT NULL, mikrotik_cloud TEXT NULL, mikrotik_ipservice TEXT NULL,
  mikrotik_remoterequest TEXT NULL, mikrotik_external_ip TEXT NULL,
  mikrotik_serial TEXT NULL, mikrotik_firmware TEXT NULL, mikrotik_lastread TEXT NULL,
  KEY idx_station_local_id (station_local_id)
);

CREATE TABLE IF NOT EXISTS gr_stations_accounts_c (
  id CHAR(36) NOT NULL PRIMARY KEY,
  date_modified DATETIME NULL,
  deleted INT NOT NULL DEFAULT 0,
  gr_stations_accountsaccounts_ida CHAR(36) NULL,
  gr_stations_accountsgr_stations_idb CHAR(36) NULL,
  KEY idx_ida (gr_stations_accountsaccounts_ida),
  KEY idx_idb (gr_stations_accountsgr_stations_idb)
);

-- A station's tasks (frmMain's task list, ListCol_Tasks): station_id is gr_stations.id.
CREATE TABLE IF NOT EXISTS gr_stations_tasks (
  id CHAR(36) NOT NULL PRIMARY KEY,
  station_id CHAR(36) NULL,
  deleted INT NOT NULL DEFAULT 0,
  date_time_to_run_at DATETIME NULL,
  name TEXT NULL,
  task TEXT NULL,
  command_type TEXT NULL,
  result MEDIUMTEXT NULL,
  date_start DATETIME NULL,
  date_end DATETIME NULL,
  seconds_to_run INT NULL,
  KEY idx_station_id (station_id)
);

-- The contacts of an account; a router's address and login (modMikrotik.GetMyMikrotikFromContacts).
CREATE TABLE IF NOT EXISTS contacts (
  id CHAR(36) NOT NULL PRIMARY KEY,
  account_id CHAR(36) NULL,
  deleted INT NOT NULL DEFAULT 0,
  ip_address TEXT NULL,
  user_name TEXT NULL,
  user_password TEXT NULL,
  KEY idx_account_id (account_id)
);

CREATE TABLE IF NOT EXISTS tblVersion (
  LatestMajor INT NULL, LatestMinor INT NULL, LatestBuild INT NULL, LatestRevision INT NULL
);

-- The stand-in's user (its default connection string).
CREATE USER IF NOT EXISTS 'sugarrest'@'localhost' IDENTIFIED BY 'sugarrest';
GRANT ALL PRIVILEGES ON sugarcrm.* TO 'sugarrest'@'localhost';
