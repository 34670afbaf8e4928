-- Schema of the web service stand-in: the tables and view that the program's statements use.
create table mdp_account (account_id text primary key, account_name text, max_view_count integer default 10);
create table mdp_site (site_id text primary key, account_id text, site_name text);
create table mdp_user (site_id text, user_id text, password text, first_name text, last_name text, security_code text, permission_level text);
create view v_mdp_site_user as
  select u.site_id, u.user_id, u.password, u.first_name, u.last_name, u.security_code, u.permission_level, s.site_name, s.account_id
  from mdp_user u inner join mdp_site s on s.site_id = u.site_id;
create table mdp_view (site_id text, view_name text, state text);
create table mdp_user_message (site_id text, user_id text default '', product_id text default '', message text, user_lockout text default 'N', repeating text default 'N', active text default 'Y');
create table mdp_product (product_id text primary key, product_name text, version_major integer, version_minor integer, version_revision integer, release_date text, release_type text, active text default 'Y');
create table mdp_client_folder (row_id integer primary key autoincrement, site_id text, computer_id text, security_id text, folder text, client_application text, folder_type text);
create table mdp_ftp (site_id text, account_type text, active text, box_login text, box_password text, box_api_key text, box_authorization_ticket text);
create table mdp_license (account_id text, computer_id text, product_id text, license_id text, license_type text, expiration_date text);
create table mdp_document (site_id text, category_name text, file_name text, display text default 'Y', active text default 'Y', ready_to_delete text default 'N');

-- One demo site and user, so that a new user can log in. It holds no licence.
insert into mdp_account (account_id, account_name, max_view_count) values ('1000', 'Demo Account', 10);
insert into mdp_site (site_id, account_id, site_name) values ('802682405', '1000', 'Demo Site');
insert into mdp_user values ('802682405', 'demo@example.com', 'demo', 'Demo', 'User', '0000', 'Administrator');
insert into mdp_product values ('FSCA', 'File Share Collector Admin', 3, 2, 0, '2026-01-01', 'RELEASE', 'Y');
