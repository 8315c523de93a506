-- EVENT: the cameras' live event state. Built by the project into EVENT.mdc (sqlite3).
-- el_rec: 0 recording, 1 not recording.
create table Event_Live (el_cam_sqno integer, el_ch_id integer, el_dev_title text, el_type integer, el_smtp integer, el_ftp integer, el_rec integer default 1);

create table Cam_Event (el_cam_sqno integer, el_ch_id integer);
