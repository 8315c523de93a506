-- AHERA: settings, users, devices and cameras. Built by the project into AHERA.mdc (sqlite3).
create table systeminfo (syslan text, sysname text, sysdno integer, systxt text, nvrver text, Syscmpno text, sysno text, sysdate text, website text);
insert into systeminfo values ('0', 'English', 30, '80', '0', 'nap', '1.0.0', '2010/01/01', 'http://www.example.com');

create table kc_user (user_id text primary key, pswd text, User_Nm text, ln_udefine text);
insert into kc_user values ('admin', 'admin', 'Administrator', '');

create table carduser (Userid text primary key, UserName text, Password text, Userno integer, departmentid integer, ln_udefine text);

create table SYSLOG (sl_sqno integer primary key autoincrement, sl_user text, sl_fun text, sl_date text);

create table CMD_ALST (cl_sqno integer);

create table CMD_REC (cr_cl_sqno integer, cr_cameraid integer, cr_nvrcam integer, cr_rec_type integer, cr_rec_path text, cr_ip text, cr_wport text, cr_tport text, cr_acc text, cr_pwd text, cr_crt_date text, cr_crt_su integer, cr_upd_date text, cr_upd_su integer, cr_txt1 text, cr_txt2 text, cr_sensitivity1 integer, cr_sensitivity2 integer, cr_sensitivity3 integer);

create table DEVICEBRAND (db_sqno integer primary key autoincrement, db_title text, db_status text);
insert into DEVICEBRAND (db_title, db_status) values ('Generic', '2');

create table EVENT_WEEKLY (ew_sqno integer primary key autoincrement, ew_title text);

-- deviceinfo and camerainfo share deviceid, nvrcam, inputdate, inputuser and remark.
create table deviceinfo (deviceid integer primary key autoincrement, dv_db_sqno integer, dv_dm_sqno integer, cameranum integer, Devicename text, Deviceip text, Webport text, Tcpport text, Account text, Passwd text, nvrtype text, nvrcam integer, cstatus integer, inputdate text, inputuser text, dno integer, remark text);

create table camerainfo (cameraid integer primary key autoincrement, Deviceid integer, Camerano integer, Cameraname text, nvrcam integer, rec_status integer, cam_format integer, inputdate text, inputuser text, rec_type integer, sensitivity1 integer, sensitivity2 integer, sensitivity3 integer, remark text);

create table groupcamera (cameraid integer);
create table UserCamera (cameraid integer);
create table EMAPSET (ms_camid integer);
create table definecamera (cameraid integer);
create table DEV_AB_REL (dar_dev_sqno integer);
create table DEV_EW_REL (der_cam_sqno integer, der_ch_id integer, der_ew_sqno integer);

-- The saved query over the three tables; as Jet does, a column that two tables share is named
-- "table.column".
create view vDeviceCamera as
select camerainfo.cameraid, camerainfo.Deviceid as "camerainfo.Deviceid", camerainfo.Camerano, camerainfo.Cameraname,
  camerainfo.nvrcam as "camerainfo.nvrcam", camerainfo.rec_status, camerainfo.cam_format,
  camerainfo.inputdate as "camerainfo.inputdate", camerainfo.inputuser as "camerainfo.inputuser", camerainfo.rec_type,
  camerainfo.sensitivity1, camerainfo.sensitivity2, camerainfo.sensitivity3, camerainfo.remark as "camerainfo.remark",
  deviceinfo.deviceid as "deviceinfo.deviceid", deviceinfo.dv_db_sqno, deviceinfo.dv_dm_sqno, deviceinfo.cameranum,
  deviceinfo.Devicename, deviceinfo.Deviceip, deviceinfo.Webport, deviceinfo.Tcpport, deviceinfo.Account, deviceinfo.Passwd,
  deviceinfo.nvrtype, deviceinfo.nvrcam as "deviceinfo.nvrcam", deviceinfo.cstatus,
  deviceinfo.inputdate as "deviceinfo.inputdate", deviceinfo.inputuser as "deviceinfo.inputuser", deviceinfo.dno,
  deviceinfo.remark as "deviceinfo.remark",
  DEVICEBRAND.db_sqno, DEVICEBRAND.db_title, DEVICEBRAND.db_status
from (camerainfo inner join deviceinfo on camerainfo.Deviceid = deviceinfo.deviceid)
  inner join DEVICEBRAND on deviceinfo.dv_db_sqno = DEVICEBRAND.db_sqno;
