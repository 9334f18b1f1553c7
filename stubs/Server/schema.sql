-- Stand-in for the OBVOBEX server's SQL Server database: its schema in SQLite, tables named as the
-- program's SQL names them, and the seed (one user and the config).
create table dorlelio_users (user_id integer primary key, user_full_name text, user_email text, password text, login_count_obvobex integer default 0);
create table OBVOBEX_projects (project_id integer primary key, project_name text, project_data_date datetime default '2000-01-01', autocad_status integer default 0, primavera_status integer default 0, user_id integer, xmin real default 0, ymin real default 0, xmax real default 100, ymax real default 100, project_start_date datetime, project_finish_date datetime, process_status integer default 0, locked integer default 0, autocad_object_limit integer default 10000, dwg_size_limit real default 10);
create table OBVOBEX_layers (project_id integer, activity_id text, pct real, activity_description text, e_s datetime, e_f datetime, p_s datetime, p_f datetime, a_s datetime, a_f datetime);
create table OBVOBEX_lines (project_id integer, activity_id text, x1 real, y1 real, x2 real, y2 real);
create table OBVOBEX_arcs (project_id integer, activity_id text, c_x real, c_y real, s_angle real, e_angle real, radius real);
create table OBVOBEX_text (project_id integer, activity_id text, x real, y real, content text, ht real, rotation real);
create table OBVOBEX_monitor_users (project_id integer, his_user_id integer);
create table config (max_projects integer, ftp_url text, ftp_user text, ftp_password text, latest_version text);

insert into dorlelio_users (user_full_name, user_email, password) values ('Demo Planner', 'planner@example.com', 'planner');
insert into config values (5, 'ftp://localhost:2121/', 'obvobex', 'obvobex-ftp', '1.0');
