-- Stand-in for a Primavera P6 database on SQL Server: P6's project and task tables, with the
-- columns the program reads, typed as P6 has them, and a small sample project.
create table project (proj_id integer primary key, proj_short_name text, update_date datetime);
create table task (task_id integer primary key, proj_id integer, task_code text, task_name text, phys_complete_pct real, target_start_date datetime, target_end_date datetime, early_start_date datetime, early_end_date datetime, act_start_date datetime, act_end_date datetime);

insert into project values (1, 'TOWER', '2009-03-15');
insert into task values (1, 1, 'A100', 'Foundations', 100, '2009-01-05', '2009-02-01', '2009-01-05', '2009-02-01', '2009-01-06', '2009-02-03');
insert into task values (2, 1, 'A200', 'Frame', 40, '2009-02-01', '2009-05-01', '2009-02-05', '2009-05-10', '2009-02-10', null);
insert into task values (3, 1, 'A300', 'Roof', 0, '2009-03-01', '2009-04-01', '2009-03-20', '2009-04-20', null, null);
