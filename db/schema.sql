-- The tables that HelpModule's lookups read, with the columns they name. The year-tagged tables
-- carry the sYearTag that App.config ships (2026).
create table glref (refcode text, refdesc text, iscancel integer);
create table glprojects (projcode text, projdesc text, iscancel integer);
create table icunits (unitcode text, unitdesc text, iscancel integer);
create table glprofctrs (pctrcode text, pctrdesc text, iscancel integer);
create table adbranches (brancode integer, brandesc text, iscancel integer);
create table aduserbrans (userid text, brancode integer);
create table adusers (userid text, username text, iscancel integer, inactive integer);
create table amclasses (classcode text, classdesc text, iscancel integer);
create table icitembrands (brandcode text, branddesc text, iscancel integer);
create table glmast2026 (brancode integer, vochtype text, vochno text, vochdate date, corrcode text, remarks text, iscancel integer);
create table glaccts2026 (brancode integer, acctcode text, acctdesc text, accttype text, ctrldetl integer, iscancel integer, inactive integer);
create table glcontrols2026 (ctrlcode text, ctrldesc text, iscancel integer, inactive integer);
create table icdept2026 (brancode integer, deptcode text, deptdesc text, iscancel integer);
create table icloca2026 (brancode integer, locacode text, locadesc text, iscancel integer);
create table icitems2026 (brancode integer, itemcode text, refitemcode text, itemdesc text, aliasname1 text, aliasname2 text, aliasname3 text, aliasname4 text, iscancel integer);
create table ictran2026 (brancode integer, vochtype text, vochno text, netamnt decimal(18, 3));
