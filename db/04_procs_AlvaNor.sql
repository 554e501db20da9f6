-- Stored procedures called by AlvaNor and by its shared code (linked into miroZa, zalvoVo, DEx2Phone).
-- The generic ones take table and column names as parameters and build the statement; values
-- always go in as parameters (execute immediate ... using).
-- Procedures that the shared code calls through spGetStoredProcParams (UpdateInsertDataTableSp,
-- GetIfUpdateOrInsertDataTableSp, DisplayDataTableSp, FindIfExistFieldDataTableSp) name their
-- parameters after the form's bound columns (designer Tags), since the values are looked up by
-- those names; inside them every column is written with its table alias.
set sql_mode = 'NO_ENGINE_SUBSTITUTION';
delimiter //

-- The parameter list of a procedure: name (with "@") and the type name the callers know
-- (nvarchar, int, bigint, float, bit, smallint, datetime, text).
drop procedure if exists spGetStoredProcParams //
create procedure spGetStoredProcParams(in p_spnm varchar(254))
  select concat('@', parameter_name) as prmnm,
         case data_type when 'varchar' then 'nvarchar' when 'char' then 'nchar' when 'double' then 'float'
                        when 'longtext' then 'text' when 'mediumtext' then 'text' else data_type end as prmtp
  from information_schema.parameters
  where specific_schema = database() and specific_name = p_spnm and routine_type = 'PROCEDURE'
  order by ordinal_position //

-- Generic readers and updaters
drop procedure if exists spGetSQLTablesDetails //
create procedure spGetSQLTablesDetails(in p_tblName varchar(128), in p_tblOrder varchar(100))
  execute immediate concat('select * from ', p_tblName, if(p_tblOrder = '', '', concat(' order by ', p_tblOrder))) //

drop procedure if exists spGetSQLTablesDetailParam //
create procedure spGetSQLTablesDetailParam(in p_tblName varchar(128), in p_tblFieldWhere varchar(180),
  in p_tblValueWhere varchar(180), in p_tblOrder varchar(100))
  execute immediate concat('select * from ', p_tblName, ' where ', p_tblFieldWhere, ' = ?',
    if(p_tblOrder = '', '', concat(' order by ', p_tblOrder))) using p_tblValueWhere //

drop procedure if exists spGetSQLTablesDetailsFields //
create procedure spGetSQLTablesDetailsFields(in p_tblName varchar(128), in p_tblfields varchar(1280), in p_tblOrder varchar(128))
  execute immediate concat('select ', if(p_tblfields = '', '*', p_tblfields), ' from ', p_tblName,
    if(p_tblOrder = '', '', concat(' order by ', p_tblOrder))) //

drop procedure if exists spGetSQLTablesDetailFieldsParam //
create procedure spGetSQLTablesDetailFieldsParam(in p_tblName varchar(128), in p_tblFieldSelect varchar(1280),
  in p_tblFieldWhere varchar(128), in p_tblValueWhere varchar(160), in p_tblOrder varchar(128))
  execute immediate concat('select ', if(p_tblFieldSelect = '', '*', p_tblFieldSelect), ' from ', p_tblName,
    ' where ', p_tblFieldWhere, ' = ?', if(p_tblOrder = '', '', concat(' order by ', p_tblOrder))) using p_tblValueWhere //

-- The comparison operator comes from the caller ("=" when blank); "like" matches the text anywhere.
drop procedure if exists spGetSQLTablesDetailFieldsParamCompare //
create procedure spGetSQLTablesDetailFieldsParamCompare(in p_tblName varchar(128), in p_tblFieldSelect varchar(1280),
  in p_tblFieldWhere1 varchar(128), in p_tblValueWhere1 varchar(160), in p_tblCompareWhere1 varchar(160),
  in p_tblOrder varchar(128))
begin
  declare vop varchar(10) default '=';
  declare vval varchar(170) default p_tblValueWhere1;
  if lower(trim(p_tblCompareWhere1)) in ('<>', '<', '>', '<=', '>=', 'like') then
    set vop = lower(trim(p_tblCompareWhere1));
  end if;
  if vop = 'like' then set vval = concat('%', p_tblValueWhere1, '%'); end if;
  execute immediate concat('select ', if(p_tblFieldSelect = '', '*', p_tblFieldSelect), ' from ', p_tblName,
    ' where ', p_tblFieldWhere1, ' ', vop, ' ?', if(p_tblOrder = '', '', concat(' order by ', p_tblOrder))) using vval;
end //

drop procedure if exists spGetSQLTablesDetailFields2Param //
create procedure spGetSQLTablesDetailFields2Param(in p_tblName varchar(128), in p_tblFieldSelect varchar(1280),
  in p_tblFieldWhere1 varchar(100), in p_tblValueWhere1 varchar(100), in p_tblFieldWhere2 varchar(100),
  in p_tblValueWhere2 varchar(100), in p_tblOrder varchar(100))
  execute immediate concat('select ', if(p_tblFieldSelect = '', '*', p_tblFieldSelect), ' from ', p_tblName,
    ' where ', p_tblFieldWhere1, ' = ? and ', p_tblFieldWhere2, ' = ?',
    if(p_tblOrder = '', '', concat(' order by ', p_tblOrder))) using p_tblValueWhere1, p_tblValueWhere2 //

-- The placeholder of a value set by the two procedures below: a numeric text bound for a number or bit
-- column goes in as that number ("? + 0"), since a bit column takes any non-empty text, '0' too, as 1.
drop function if exists fnSetValuePlaceholder //
create function fnSetValuePlaceholder(p_tblName varchar(100), p_tblField varchar(100), p_tblValue varchar(200))
  returns varchar(10) reads sql data
  return if(p_tblValue regexp '^-?[0-9]+$' and exists (select 1 from information_schema.columns
    where table_schema = database() and table_name = p_tblName and column_name = p_tblField
    and numeric_precision is not null), '? + 0', '?') //

drop procedure if exists spUpdateSQLTablesWith0fldParams //
create procedure spUpdateSQLTablesWith0fldParams(in p_tblName varchar(100), in p_tblFieldset1 varchar(100),
  in p_tblValueset1 varchar(200))
begin
  declare v_set varchar(10) default fnSetValuePlaceholder(p_tblName, p_tblFieldset1, p_tblValueset1);
  execute immediate concat('update ', p_tblName, ' set ', p_tblFieldset1, ' = ', v_set) using p_tblValueset1;
end //

drop procedure if exists spUpdateSQLTablesWith1fldParams //
create procedure spUpdateSQLTablesWith1fldParams(in p_tblName varchar(100), in p_tblFieldset1 varchar(100),
  in p_tblValueset1 varchar(200), in p_tblFieldWhere varchar(100), in p_tblValueWhere varchar(160))
begin
  declare v_set varchar(10) default fnSetValuePlaceholder(p_tblName, p_tblFieldset1, p_tblValueset1);
  execute immediate concat('update ', p_tblName, ' set ', p_tblFieldset1, ' = ', v_set, ' where ', p_tblFieldWhere, ' = ?')
    using p_tblValueset1, p_tblValueWhere;
end //

-- Users (dtAgScty25100)
drop procedure if exists spGetvalidateusrnmpwddtAgScty25100 //
create procedure spGetvalidateusrnmpwddtAgScty25100(in p_usr varchar(60), in p_pass varchar(60))
  select * from dtAgScty25100 where usr = p_usr and pass = p_pass order by usr, pass //

drop procedure if exists spGetvalidateusrnmdtAgScty25100 //
create procedure spGetvalidateusrnmdtAgScty25100(in p_usr varchar(60))
  select * from dtAgScty25100 where usr = p_usr order by usr, pass //

-- Called with (fields, " where SlsmId = '…'") by the shared code (FindSalesmanPrices), and by the user
-- form with its SlsmId (bound by name).
drop procedure if exists spGetSQLTablesAgntAgSctyFldsdtAgScty25100 //
create procedure spGetSQLTablesAgntAgSctyFldsdtAgScty25100(in tblFieldSelect varchar(1280), in SlsmId varchar(1280))
begin
  if lower(trim(SlsmId)) like 'where %' then
    execute immediate concat('select ', if(tblFieldSelect = '', '*', tblFieldSelect), ' from dtAgScty25100 ', SlsmId);
  else
    execute immediate concat('select ', if(tblFieldSelect = '', '*', tblFieldSelect),
      ' from dtAgScty25100 where SlsmId = ?') using SlsmId;
  end if;
end //

drop procedure if exists spInsertSQLAgntAgSctydtAgScty25100 //
create procedure spInsertSQLAgntAgSctydtAgScty25100(in SlsmId varchar(6), in usr varchar(60), in Pass varchar(60),
  in Levl varchar(10), in slsmn varchar(80), in nm varchar(80), in dsc varchar(120), in IdEmp varchar(30),
  in cdula varchar(30), in addr varchar(160), in ph varchar(30), in cel varchar(30), in ctctph varchar(30),
  in emal varchar(120), in cab varchar(80), in tp varchar(60), in sttus varchar(60), in GrpNm varchar(80), in GrpTp int,
  in TpCm int, in TppymAm bit, in cmAmo double, in cmPerc double, in hprc double, in heprc double, in dtpym varchar(8),
  in dspstnPym int, in dspstnSttus varchar(60), in lqEnbldAId int, in lqEnbldUsrP int, in lqueuAId varchar(20),
  in lqueuUsrP varchar(20), in mnuOptDEnbld varchar(250), in mnuOptKEnbld varchar(250), in prgOptDEnbld varchar(250),
  in prgOptKEnbld varchar(250))
  insert into dtAgScty25100 (SlsmId, usr, pass, Levl, slsmn, nm, dsc, IdEmp, cdula, addr, ph, cel, ctctph, emal, cab, tp,
    sttus, GrpNm, GrpTp, TpCm, TppymAm, cmAmo, cmPerc, hprc, heprc, dtpym, dspstnPym, dspstnSttus, lqEnbldAId,
    lqEnbldUsrP, lqueuAId, lqueuUsrP, mnuOptDEnbld, mnuOptKEnbld, prgOptDEnbld, prgOptKEnbld)
  values (SlsmId, usr, Pass, Levl, slsmn, nm, dsc, IdEmp, cdula, addr, ph, cel, ctctph, emal, cab, tp,
    sttus, GrpNm, GrpTp, TpCm, TppymAm, cmAmo, cmPerc, hprc, heprc, dtpym, dspstnPym, dspstnSttus, lqEnbldAId,
    lqEnbldUsrP, lqueuAId, lqueuUsrP, mnuOptDEnbld, mnuOptKEnbld, prgOptDEnbld, prgOptKEnbld) //

drop procedure if exists spUpdateSQLAgntAgSctydtAgScty25100 //
create procedure spUpdateSQLAgntAgSctydtAgScty25100(in SlsmId varchar(6), in usr varchar(60), in Pass varchar(60),
  in Levl varchar(10), in slsmn varchar(80), in nm varchar(80), in dsc varchar(120), in IdEmp varchar(30),
  in cdula varchar(30), in addr varchar(160), in ph varchar(30), in cel varchar(30), in ctctph varchar(30),
  in emal varchar(120), in cab varchar(80), in tp varchar(60), in sttus varchar(60), in GrpNm varchar(80), in GrpTp int,
  in TpCm int, in TppymAm bit, in cmAmo double, in cmPerc double, in hprc double, in heprc double, in dtpym varchar(8),
  in dspstnPym int, in dspstnSttus varchar(60), in lqEnbldAId int, in lqEnbldUsrP int, in lqueuAId varchar(20),
  in lqueuUsrP varchar(20), in mnuOptDEnbld varchar(250), in mnuOptKEnbld varchar(250), in prgOptDEnbld varchar(250),
  in prgOptKEnbld varchar(250))
  update dtAgScty25100 t set t.usr = usr, t.pass = Pass, t.Levl = Levl, t.slsmn = slsmn, t.nm = nm, t.dsc = dsc,
    t.IdEmp = IdEmp, t.cdula = cdula, t.addr = addr, t.ph = ph, t.cel = cel, t.ctctph = ctctph, t.emal = emal, t.cab = cab,
    t.tp = tp, t.sttus = sttus, t.GrpNm = GrpNm, t.GrpTp = GrpTp, t.TpCm = TpCm, t.TppymAm = TppymAm, t.cmAmo = cmAmo,
    t.cmPerc = cmPerc, t.hprc = hprc, t.heprc = heprc, t.dtpym = dtpym, t.dspstnPym = dspstnPym,
    t.dspstnSttus = dspstnSttus, t.lqEnbldAId = lqEnbldAId, t.lqEnbldUsrP = lqEnbldUsrP, t.lqueuAId = lqueuAId,
    t.lqueuUsrP = lqueuUsrP, t.mnuOptDEnbld = mnuOptDEnbld, t.mnuOptKEnbld = mnuOptKEnbld,
    t.prgOptDEnbld = prgOptDEnbld, t.prgOptKEnbld = prgOptKEnbld
  where t.SlsmId = SlsmId //

drop procedure if exists spDeleteSQLAgntdtAgScty25100 //
create procedure spDeleteSQLAgntdtAgScty25100(in SlsmId varchar(6))
  delete t from dtAgScty25100 t where t.SlsmId = SlsmId //

-- Agent queues and groups
drop procedure if exists spGetSQLSpAgntQueuedtAgQuLs25101 //
create procedure spGetSQLSpAgntQueuedtAgQuLs25101(in p_SlsmId varchar(6))
  select SlsmId, Slsmn, GrpNm, GrpExt, lqueuDs, lqueuOn, lqueuOff, grpTp from dtAgQuLs25101 where SlsmId = p_SlsmId //

drop procedure if exists spInsertSQLAgntQueuedtAgQuLs25101 //
create procedure spInsertSQLAgntQueuedtAgQuLs25101(in p_SlsmId varchar(6), in p_Slsmn varchar(80), in p_GrpNm varchar(80),
  in p_GrpExt varchar(20), in p_lqueuDs varchar(80), in p_lqueuOn varchar(20), in p_lqueuOff varchar(20), in p_grpTp int)
  insert into dtAgQuLs25101 (SlsmId, Slsmn, GrpNm, GrpExt, lqueuDs, lqueuOn, lqueuOff, grpTp)
  values (p_SlsmId, p_Slsmn, p_GrpNm, p_GrpExt, p_lqueuDs, p_lqueuOn, p_lqueuOff, p_grpTp) //

drop procedure if exists spGetagntgrpspdtAcAGrp55106 //
create procedure spGetagntgrpspdtAcAGrp55106(in p_GrpNm varchar(80))
  select * from dtAcAGrp55106 where GrpNm = p_GrpNm //

drop procedure if exists spGetSQLTablesdtAcaMnu55101 //
create procedure spGetSQLTablesdtAcaMnu55101(in MnuNm varchar(60))
  select * from dtAcaMnu55101 t where t.MnuNm = MnuNm //

drop procedure if exists spGetagntgrpspdtAcaMnu55101 //
create procedure spGetagntgrpspdtAcaMnu55101(in p_GrpNm varchar(80))
  select * from dtAcaMnu55101 where grpNm = p_GrpNm //

-- Stations
drop procedure if exists spGetusrsttiondtCfcabn35115 //
create procedure spGetusrsttiondtCfcabn35115()
  select * from dtCfcabn35115 order by id //

drop procedure if exists spGetSQLdtCfcabn35115lst //
create procedure spGetSQLdtCfcabn35115lst()
  select * from dtCfcabn35115 order by id //

-- Campaigns
drop procedure if exists spGetcmpgninfdtcfCmpg35100 //
create procedure spGetcmpgninfdtcfCmpg35100(in p_Cmpng varchar(80))
  select * from dtcfCmpg35100 where Cmpng = p_Cmpng order by Cmpng //

drop procedure if exists spGetgrpspaccntcmpgndtcfCmpg35100 //
create procedure spGetgrpspaccntcmpgndtcfCmpg35100(in p_Cmpng varchar(80))
  select Cmpng, SpAccNm from dtcfCmpg35100 where Cmpng = p_Cmpng order by Cmpng //

-- Menu options and profiles
drop procedure if exists spGetSQLSpdtMnOpgr95001Lst //
create procedure spGetSQLSpdtMnOpgr95001Lst()
  select * from dtMnOpgr95001 order by idord //

drop procedure if exists spGetSQLSpdtMnOpls95002ByGroup //
create procedure spGetSQLSpdtMnOpls95002ByGroup(in p_grp varchar(60))
  select * from dtMnOpls95002 where grp = p_grp order by grp //

drop procedure if exists spGetSQLSpdtPfSolP35250Lst //
create procedure spGetSQLSpdtPfSolP35250Lst()
  select * from dtPfSolP35250 //

-- SIP accounts and dial plans
drop procedure if exists spGetSQLSpAccNmSrvr92101AllFlds //
create procedure spGetSQLSpAccNmSrvr92101AllFlds()
  select * from dtSpSrvr92101 order by AccNm //

drop procedure if exists spGetSQLTablesdtSpSrvr92101 //
create procedure spGetSQLTablesdtSpSrvr92101(in AccNm varchar(60))
  select * from dtSpSrvr92101 t where t.AccNm = AccNm //

drop procedure if exists SpDeleteSQLSpAccNmSrvr92101 //
create procedure SpDeleteSQLSpAccNmSrvr92101(in AccNm varchar(60))
  delete t from dtSpSrvr92101 t where t.AccNm = AccNm //

drop procedure if exists SpGetSQLDialplninfdtSpDpln92001 //
create procedure SpGetSQLDialplninfdtSpDpln92001(in dpln varchar(60), in AccNm varchar(60))
  select * from dtSpDpln92001 t where t.dpln = dpln and t.AccNm = AccNm //

-- Menu categories and items
drop procedure if exists spGetSQLSpdtRtMSze75104srclst //
create procedure spGetSQLSpdtRtMSze75104srclst()
  select * from dtRtMSze75104 order by KeyOpt //

drop procedure if exists spGetSQLSpdtRtMSze75104srcExtDsc //
create procedure spGetSQLSpdtRtMSze75104srcExtDsc(in p_Dsc varchar(120))
  select * from dtRtMSze75104 where Dsc = p_Dsc order by Dsc //

drop procedure if exists spGetSQLTablesdtRtCitm75109 //
create procedure spGetSQLTablesdtRtCitm75109(in itmcd varchar(30))
  select * from dtRtCitm75109 t where t.itmcd = itmcd //

drop procedure if exists SpInsertItmRstarntdtRtCitm75109 //
create procedure SpInsertItmRstarntdtRtCitm75109(in itmcd varchar(30), in sze varchar(30), in Itmds varchar(120),
  in Prc varchar(20), in qty varchar(20), in Grp varchar(60), in KeyOpt varchar(20), in szeId varchar(20),
  in free varchar(10), in tppng varchar(30))
  insert into dtRtCitm75109 (itmcd, sze, Itmds, Prc, qty, Grp, KeyOpt, szeId, free, tppng)
  values (itmcd, sze, Itmds, Prc, qty, Grp, KeyOpt, szeId, free, tppng) //

drop procedure if exists SpDeleteItmRstarntdtRtCitm75109 //
create procedure SpDeleteItmRstarntdtRtCitm75109(in itmcd varchar(30))
  delete t from dtRtCitm75109 t where t.itmcd = itmcd //

drop procedure if exists spGetSQLTablesdtRtOpGr75103 //
create procedure spGetSQLTablesdtRtOpGr75103(in KeyOpt varchar(20))
  select * from dtRtOpGr75103 t where t.KeyOpt = KeyOpt //

drop procedure if exists SpUpdateItmRstarntdtRtCitm75109 //
create procedure SpUpdateItmRstarntdtRtCitm75109(in itmcd varchar(30), in sze varchar(30), in Itmds varchar(120),
  in Prc varchar(20), in qty varchar(20), in Grp varchar(60), in KeyOpt varchar(20), in szeId varchar(20),
  in free varchar(10), in tppng varchar(30))
  update dtRtCitm75109 t set t.sze = sze, t.Itmds = Itmds, t.Prc = Prc, t.qty = qty, t.Grp = Grp, t.KeyOpt = KeyOpt,
    t.szeId = szeId, t.free = free, t.tppng = tppng
  where t.itmcd = itmcd //

-- Activation keys (mode 3). The table holds no key: these only read and write what the
-- activation code itself stores.
drop procedure if exists spGetActKeyInfodtSgstky98010 //
create procedure spGetActKeyInfodtSgstky98010(in p_MAddr varchar(150))
  select * from dtSgstky98010 where MAddr = p_MAddr //

drop procedure if exists SpInsertKyActInfdtSgstky98010 //
create procedure SpInsertKyActInfdtSgstky98010(in p_MAddr varchar(150), in p_MAddrCvrtd varchar(150),
  in p_rndKey varchar(150), in p_IntKey varchar(150))
  insert into dtSgstky98010 (MAddr, MAddrCvrtd, rndKey, IntKey) values (p_MAddr, p_MAddrCvrtd, p_rndKey, p_IntKey) //

drop procedure if exists SpUpdatedKyActInfdtSgstky98010 //
create procedure SpUpdatedKyActInfdtSgstky98010(in p_MAddr varchar(150), in p_MAddrCvrtd varchar(150),
  in p_rndKey varchar(150), in p_IntKey varchar(150))
  update dtSgstky98010 set MAddrCvrtd = p_MAddrCvrtd, rndKey = p_rndKey, IntKey = p_IntKey where MAddr = p_MAddr //

drop procedure if exists SpUpdatedIDKeydtSgstky98010 //
create procedure SpUpdatedIDKeydtSgstky98010(in p_MAddr varchar(150), in p_IdKey varchar(150))
  update dtSgstky98010 set IdKey = p_IdKey where MAddr = p_MAddr //

-- Customer import and status
drop procedure if exists spGettblstrcturedtDcCfgn90001 //
create procedure spGettblstrcturedtDcCfgn90001(in p_tblnm varchar(30))
  select * from dtDcCfgn90001 where tblnm = p_tblnm //

drop procedure if exists spGetCstmerImprtTmpdtCtMsTm10101 //
create procedure spGetCstmerImprtTmpdtCtMsTm10101()
  select * from dtCtMsTm10101 //

drop procedure if exists spGetCntCstmerImprtTmpdtCtMsTm10101 //
create procedure spGetCntCstmerImprtTmpdtCtMsTm10101()
  select count(*) from dtCtMsTm10101 //

-- The import's "phone already there" check, as its text twin: the customer table.
drop procedure if exists spGetCstmrInfPHdtCtGrCt10107 //
create procedure spGetCstmrInfPHdtCtGrCt10107(in p_ph varchar(30))
  select ph from dtCtMstr10101 where ph = p_ph //

drop procedure if exists SpUpdateCtMstrStatusinf //
create procedure SpUpdateCtMstrStatusinf(in p_Ph varchar(30), in p_sttus varchar(60))
  update dtCtMstr10101 set sttus = p_sttus where ph = p_Ph //

drop procedure if exists spDeleteUrldtAgUrls25108 //
create procedure spDeleteUrldtAgUrls25108(in p_url varchar(250))
  delete from dtAgUrls25108 where url = p_url //

-- Agent queues: update and delete of one agent's row of one group (positional).
drop procedure if exists spUpdateSQLAgntQueuedtAgQuLs25101 //
create procedure spUpdateSQLAgntQueuedtAgQuLs25101(in p_SlsmId varchar(6), in p_Slsmn varchar(80), in p_GrpNm varchar(80),
  in p_GrpExt varchar(20), in p_lqueuDs varchar(80), in p_lqueuOn varchar(20), in p_lqueuOff varchar(20), in p_grpTp int)
  update dtAgQuLs25101 set Slsmn = p_Slsmn, GrpExt = p_GrpExt, lqueuDs = p_lqueuDs, lqueuOn = p_lqueuOn,
    lqueuOff = p_lqueuOff, grpTp = p_grpTp
  where SlsmId = p_SlsmId and GrpNm = p_GrpNm //

drop procedure if exists spDeleteSQLAgntQueuedtAgQuLs25101 //
create procedure spDeleteSQLAgntQueuedtAgQuLs25101(in p_SlsmId varchar(6), in p_GrpNm varchar(80))
  delete from dtAgQuLs25101 where SlsmId = p_SlsmId and GrpNm = p_GrpNm //

-- CRM call-backs (frmCrmCallBack, dtCrAtty60100, key iddc).
drop procedure if exists spGetSQLCrAttydtCrAtty60100lst //
create procedure spGetSQLCrAttydtCrAtty60100lst()
  select * from dtCrAtty60100 order by iddc //

drop procedure if exists spGetSQLTablesdtCrAtty60100 //
create procedure spGetSQLTablesdtCrAtty60100(in iddc varchar(30))
  select * from dtCrAtty60100 t where t.iddc = iddc //

drop procedure if exists spInsertSQLCrAttydtCrAtty60100 //
create procedure spInsertSQLCrAttydtCrAtty60100(
  in iddc varchar(30), in Sbjct varchar(160), in Nte text, in tpRlted varchar(60),
  in RltedNm varchar(80), in ph varchar(30), in nm varchar(80), in sttus varchar(60),
  in NtfTp varchar(60), in slsmn varchar(80))
  insert into dtCrAtty60100 (iddc, Sbjct, Nte, tpRlted, RltedNm, ph, nm, sttus,
    NtfTp, slsmn)
  values (iddc, Sbjct, Nte, tpRlted, RltedNm, ph, nm, sttus,
    NtfTp, slsmn) //

drop procedure if exists spUpdateSQLCrAttydtCrAtty60100 //
create procedure spUpdateSQLCrAttydtCrAtty60100(
  in iddc varchar(30), in Sbjct varchar(160), in Nte text, in tpRlted varchar(60),
  in RltedNm varchar(80), in ph varchar(30), in nm varchar(80), in sttus varchar(60),
  in NtfTp varchar(60), in slsmn varchar(80))
  update dtCrAtty60100 t set t.Sbjct = Sbjct, t.Nte = Nte, t.tpRlted = tpRlted, t.RltedNm = RltedNm, t.ph = ph,
    t.nm = nm, t.sttus = sttus, t.NtfTp = NtfTp, t.slsmn = slsmn
  where t.iddc = iddc //

drop procedure if exists spDeleteSQLCrAttydtCrAtty60100 //
create procedure spDeleteSQLCrAttydtCrAtty60100(in iddc varchar(30))
  delete t from dtCrAtty60100 t where t.iddc = iddc //

-- SIP accounts: save of frmSipServerSettings / frmSipSettingslte (dtSpSrvr92101, key AccNm).
drop procedure if exists SpInsertSQLSpAccNmSrvr92101 //
create procedure SpInsertSQLSpAccNmSrvr92101(
  in AccNm varchar(60), in SpAccntDef varchar(60), in Locdom varchar(120), in DomPrt varchar(10),
  in SpPrt int(11), in rptPrt int(11), in LgUsr varchar(60), in Pwd varchar(60),
  in DplyNm varchar(80), in vopSpPxy varchar(120), in vopSpOPxy varchar(120), in CallRecPath varchar(254),
  in MsgRecPath varchar(254), in FileWavPB varchar(254), in MsgPckup varchar(20), in msgPly varchar(20),
  in msgNxt varchar(20), in msgDlt varchar(20), in msgRpt varchar(20), in TtGrlLn varchar(10),
  in TtRngsToHngpOutss varchar(10), in LgUsrAcd varchar(60), in PwdAcd varchar(60), in TtGrlLnAcd varchar(10),
  in LgUsrBro varchar(60), in PwdBro varchar(60), in TtGrlLnBro varchar(10), in LgUsrpre varchar(60),
  in Pwdpre varchar(60), in TtGrlLnpre varchar(10), in ExtOnMltplCllsInb varchar(20), in SingDetMonTp varchar(20),
  in ActnOnMltplCllsInb bit, in OnMltplCllsInb bit, in AnsMshOn bit, in AnsOn bit,
  in DlrPBx bit, in OnDplyNmGrl bit, in OnGrlUsrSip bit, in OnGrlvopSpPxy bit,
  in OnHgupDiscnnt bit, in OnHngpOutss bit, in OnRgstrSipPxy bit, in cdcG711A bit,
  in cdcG711U bit, in cdcGSM610 bit, in cdcILBC bit, in vopAGC bit,
  in vopEchoCncl bit, in vopMicBoost bit, in vopNDisturb bit, in done bit)
  insert into dtSpSrvr92101 (AccNm, SpAccntDef, Locdom, DomPrt, SpPrt, rptPrt, LgUsr, Pwd,
    DplyNm, vopSpPxy, vopSpOPxy, CallRecPath, MsgRecPath, FileWavPB, MsgPckup, msgPly,
    msgNxt, msgDlt, msgRpt, TtGrlLn, TtRngsToHngpOutss, LgUsrAcd, PwdAcd, TtGrlLnAcd,
    LgUsrBro, PwdBro, TtGrlLnBro, LgUsrpre, Pwdpre, TtGrlLnpre, ExtOnMltplCllsInb, SingDetMonTp,
    ActnOnMltplCllsInb, OnMltplCllsInb, AnsMshOn, AnsOn, DlrPBx, OnDplyNmGrl, OnGrlUsrSip, OnGrlvopSpPxy,
    OnHgupDiscnnt, OnHngpOutss, OnRgstrSipPxy, cdcG711A, cdcG711U, cdcGSM610, cdcILBC, vopAGC,
    vopEchoCncl, vopMicBoost, vopNDisturb, done)
  values (AccNm, SpAccntDef, Locdom, DomPrt, SpPrt, rptPrt, LgUsr, Pwd,
    DplyNm, vopSpPxy, vopSpOPxy, CallRecPath, MsgRecPath, FileWavPB, MsgPckup, msgPly,
    msgNxt, msgDlt, msgRpt, TtGrlLn, TtRngsToHngpOutss, LgUsrAcd, PwdAcd, TtGrlLnAcd,
    LgUsrBro, PwdBro, TtGrlLnBro, LgUsrpre, Pwdpre, TtGrlLnpre, ExtOnMltplCllsInb, SingDetMonTp,
    ActnOnMltplCllsInb, OnMltplCllsInb, AnsMshOn, AnsOn, DlrPBx, OnDplyNmGrl, OnGrlUsrSip, OnGrlvopSpPxy,
    OnHgupDiscnnt, OnHngpOutss, OnRgstrSipPxy, cdcG711A, cdcG711U, cdcGSM610, cdcILBC, vopAGC,
    vopEchoCncl, vopMicBoost, vopNDisturb, done) //

drop procedure if exists SpUpdateSQLSpAccNmSrvr92101 //
create procedure SpUpdateSQLSpAccNmSrvr92101(
  in AccNm varchar(60), in SpAccntDef varchar(60), in Locdom varchar(120), in DomPrt varchar(10),
  in SpPrt int(11), in rptPrt int(11), in LgUsr varchar(60), in Pwd varchar(60),
  in DplyNm varchar(80), in vopSpPxy varchar(120), in vopSpOPxy varchar(120), in CallRecPath varchar(254),
  in MsgRecPath varchar(254), in FileWavPB varchar(254), in MsgPckup varchar(20), in msgPly varchar(20),
  in msgNxt varchar(20), in msgDlt varchar(20), in msgRpt varchar(20), in TtGrlLn varchar(10),
  in TtRngsToHngpOutss varchar(10), in LgUsrAcd varchar(60), in PwdAcd varchar(60), in TtGrlLnAcd varchar(10),
  in LgUsrBro varchar(60), in PwdBro varchar(60), in TtGrlLnBro varchar(10), in LgUsrpre varchar(60),
  in Pwdpre varchar(60), in TtGrlLnpre varchar(10), in ExtOnMltplCllsInb varchar(20), in SingDetMonTp varchar(20),
  in ActnOnMltplCllsInb bit, in OnMltplCllsInb bit, in AnsMshOn bit, in AnsOn bit,
  in DlrPBx bit, in OnDplyNmGrl bit, in OnGrlUsrSip bit, in OnGrlvopSpPxy bit,
  in OnHgupDiscnnt bit, in OnHngpOutss bit, in OnRgstrSipPxy bit, in cdcG711A bit,
  in cdcG711U bit, in cdcGSM610 bit, in cdcILBC bit, in vopAGC bit,
  in vopEchoCncl bit, in vopMicBoost bit, in vopNDisturb bit, in done bit)
  update dtSpSrvr92101 t set t.SpAccntDef = SpAccntDef, t.Locdom = Locdom, t.DomPrt = DomPrt, t.SpPrt = SpPrt, t.rptPrt = rptPrt,
    t.LgUsr = LgUsr, t.Pwd = Pwd, t.DplyNm = DplyNm, t.vopSpPxy = vopSpPxy, t.vopSpOPxy = vopSpOPxy,
    t.CallRecPath = CallRecPath, t.MsgRecPath = MsgRecPath, t.FileWavPB = FileWavPB, t.MsgPckup = MsgPckup, t.msgPly = msgPly,
    t.msgNxt = msgNxt, t.msgDlt = msgDlt, t.msgRpt = msgRpt, t.TtGrlLn = TtGrlLn, t.TtRngsToHngpOutss = TtRngsToHngpOutss,
    t.LgUsrAcd = LgUsrAcd, t.PwdAcd = PwdAcd, t.TtGrlLnAcd = TtGrlLnAcd, t.LgUsrBro = LgUsrBro, t.PwdBro = PwdBro,
    t.TtGrlLnBro = TtGrlLnBro, t.LgUsrpre = LgUsrpre, t.Pwdpre = Pwdpre, t.TtGrlLnpre = TtGrlLnpre, t.ExtOnMltplCllsInb = ExtOnMltplCllsInb,
    t.SingDetMonTp = SingDetMonTp, t.ActnOnMltplCllsInb = ActnOnMltplCllsInb, t.OnMltplCllsInb = OnMltplCllsInb, t.AnsMshOn = AnsMshOn, t.AnsOn = AnsOn,
    t.DlrPBx = DlrPBx, t.OnDplyNmGrl = OnDplyNmGrl, t.OnGrlUsrSip = OnGrlUsrSip, t.OnGrlvopSpPxy = OnGrlvopSpPxy, t.OnHgupDiscnnt = OnHgupDiscnnt,
    t.OnHngpOutss = OnHngpOutss, t.OnRgstrSipPxy = OnRgstrSipPxy, t.cdcG711A = cdcG711A, t.cdcG711U = cdcG711U, t.cdcGSM610 = cdcGSM610,
    t.cdcILBC = cdcILBC, t.vopAGC = vopAGC, t.vopEchoCncl = vopEchoCncl, t.vopMicBoost = vopMicBoost, t.vopNDisturb = vopNDisturb,
    t.done = done
  where t.AccNm = AccNm //

-- Station SIP logins (frmSipUserDetails, dtLgnVopHstNm, key hstnm); the form binds text boxes only.
drop procedure if exists spGetSQLTablesdtLgnVopHstNm //
create procedure spGetSQLTablesdtLgnVopHstNm(in hstnm varchar(80))
  select * from dtLgnVopHstNm t where t.hstnm = hstnm //

drop procedure if exists spInsertSQLdtLgnVopHstNm //
create procedure spInsertSQLdtLgnVopHstNm(
  in hstnm varchar(80), in lgusr varchar(60), in pwd varchar(60), in lgauth varchar(60),
  in vopdom varchar(120), in vopsppxy varchar(120), in vopspopxy varchar(120), in accnm varchar(60),
  in dplynm varchar(80), in spprt varchar(10), in rptprt varchar(10))
  insert into dtLgnVopHstNm (hstnm, lgusr, pwd, lgauth, vopdom, vopsppxy, vopspopxy, accnm,
    dplynm, spprt, rptprt)
  values (hstnm, lgusr, pwd, lgauth, vopdom, vopsppxy, vopspopxy, accnm,
    dplynm, spprt, rptprt) //

drop procedure if exists spUpdateSQLdtLgnVopHstNm //
create procedure spUpdateSQLdtLgnVopHstNm(
  in hstnm varchar(80), in lgusr varchar(60), in pwd varchar(60), in lgauth varchar(60),
  in vopdom varchar(120), in vopsppxy varchar(120), in vopspopxy varchar(120), in accnm varchar(60),
  in dplynm varchar(80), in spprt varchar(10), in rptprt varchar(10))
  update dtLgnVopHstNm t set t.lgusr = lgusr, t.pwd = pwd, t.lgauth = lgauth, t.vopdom = vopdom, t.vopsppxy = vopsppxy,
    t.vopspopxy = vopspopxy, t.accnm = accnm, t.dplynm = dplynm, t.spprt = spprt, t.rptprt = rptprt
  where t.hstnm = hstnm //


-- Contacts (frmContacts, table dtctMstr10101, key ph): one parameter per column the form binds.
drop procedure if exists spGetSQLTablesdtctMstr10101 //
create procedure spGetSQLTablesdtctMstr10101(in ph varchar(30))
  select * from dtCtMstr10101 t where t.ph = ph //

drop procedure if exists spInsertSQLCtMstrdtctMstr10101 //
create procedure spInsertSQLCtMstrdtctMstr10101(
  in ph varchar(30), in accntNo varchar(30), in AcdGrpExt varchar(20), in AcdGrpNm varchar(80),
  in addr varchar(160), in anvsry varchar(10), in Bce double, in BcePdte double,
  in bperPh varchar(30), in CdIntCt varchar(30), in celPh varchar(30), in Chldrn bit,
  in Cmpny varchar(80), in CmpnyAsstnt varchar(80), in CmpnyBss varchar(80), in CmpnyDpto varchar(80),
  in CmpnyPstn varchar(80), in Cntct1 varchar(80), in Cntct2 varchar(80), in Cntct3 varchar(80),
  in CntctFinTm varchar(8), in CntctIniTm varchar(8), in Cntrto varchar(30), in Cntry varchar(60),
  in ctgry varchar(60), in cty varchar(60), in DctoPdte double, in DctoVcdo double,
  in Dob varchar(10), in eml varchar(120), in eml2 varchar(120), in ExtNo varchar(20),
  in FmneNm varchar(80), in Fthr varchar(80), in fxno varchar(30), in fxno2 varchar(30),
  in grp varchar(80), in Heigth varchar(10), in LmtCr double, in MlneNm varchar(80),
  in MntlyPmnt double, in Mrrd bit, in Mthr varchar(80), in mto030 double,
  in mto3160 double, in mto6190 double, in mto91120 double, in mtoM120 double,
  in MtoPgdo double, in mtott double, in MtoVcdo double, in nm varchar(80),
  in Ocptn varchar(80), in OffcePh varchar(30), in OnCntct1 bit, in OnCntct2 bit,
  in OnCntct3 bit, in OnCntctTm bit, in OthrPh1 varchar(30), in OthrPh2 varchar(30),
  in Phto varchar(254), in Prfssn varchar(80), in PrsnlId varchar(30), in Qfmne varchar(10),
  in Qmlne varchar(10), in Rgn varchar(60), in RltdPrsn varchar(80), in Rprsttv varchar(80),
  in Rsdtlph varchar(30), in ScrtyId varchar(30), in Sex varchar(10), in Slsprsn varchar(80),
  in SlsRgn varchar(60), in slttn varchar(30), in st varchar(60), in tpct varchar(60),
  in Ttle varchar(30), in UsrdfndFld1 varchar(120), in UsrdfndFld2 varchar(120), in UsrdfndFld3 varchar(120),
  in UsrdfndFld4 varchar(120), in UsrdfndFld5 varchar(120), in UsrdfndFld6 varchar(120), in UsrdfndFldMto1 double,
  in UsrdfndFldMto2 double, in UsrdfndFldMto3 double, in UsrdfndFldMto4 double, in UsrdfndFldMto5 double,
  in UsrdfndFldMto6 double, in Weigth varchar(10), in wfeHbndNm varchar(80), in YrPmnt double,
  in zne varchar(60), in zpcd varchar(10))
  insert into dtCtMstr10101 (ph, accntNo, AcdGrpExt, AcdGrpNm, addr, anvsry, Bce, BcePdte,
    bperPh, CdIntCt, celPh, Chldrn, Cmpny, CmpnyAsstnt, CmpnyBss, CmpnyDpto,
    CmpnyPstn, Cntct1, Cntct2, Cntct3, CntctFinTm, CntctIniTm, Cntrto, Cntry,
    ctgry, cty, DctoPdte, DctoVcdo, Dob, eml, eml2, ExtNo,
    FmneNm, Fthr, fxno, fxno2, grp, Heigth, LmtCr, MlneNm,
    MntlyPmnt, Mrrd, Mthr, mto030, mto3160, mto6190, mto91120, mtoM120,
    MtoPgdo, mtott, MtoVcdo, nm, Ocptn, OffcePh, OnCntct1, OnCntct2,
    OnCntct3, OnCntctTm, OthrPh1, OthrPh2, Phto, Prfssn, PrsnlId, Qfmne,
    Qmlne, Rgn, RltdPrsn, Rprsttv, Rsdtlph, ScrtyId, Sex, Slsprsn,
    SlsRgn, slttn, st, tpct, Ttle, UsrdfndFld1, UsrdfndFld2, UsrdfndFld3,
    UsrdfndFld4, UsrdfndFld5, UsrdfndFld6, UsrdfndFldMto1, UsrdfndFldMto2, UsrdfndFldMto3, UsrdfndFldMto4, UsrdfndFldMto5,
    UsrdfndFldMto6, Weigth, wfeHbndNm, YrPmnt, zne, zpcd)
  values (ph, accntNo, AcdGrpExt, AcdGrpNm, addr, anvsry, Bce, BcePdte,
    bperPh, CdIntCt, celPh, Chldrn, Cmpny, CmpnyAsstnt, CmpnyBss, CmpnyDpto,
    CmpnyPstn, Cntct1, Cntct2, Cntct3, CntctFinTm, CntctIniTm, Cntrto, Cntry,
    ctgry, cty, DctoPdte, DctoVcdo, Dob, eml, eml2, ExtNo,
    FmneNm, Fthr, fxno, fxno2, grp, Heigth, LmtCr, MlneNm,
    MntlyPmnt, Mrrd, Mthr, mto030, mto3160, mto6190, mto91120, mtoM120,
    MtoPgdo, mtott, MtoVcdo, nm, Ocptn, OffcePh, OnCntct1, OnCntct2,
    OnCntct3, OnCntctTm, OthrPh1, OthrPh2, Phto, Prfssn, PrsnlId, Qfmne,
    Qmlne, Rgn, RltdPrsn, Rprsttv, Rsdtlph, ScrtyId, Sex, Slsprsn,
    SlsRgn, slttn, st, tpct, Ttle, UsrdfndFld1, UsrdfndFld2, UsrdfndFld3,
    UsrdfndFld4, UsrdfndFld5, UsrdfndFld6, UsrdfndFldMto1, UsrdfndFldMto2, UsrdfndFldMto3, UsrdfndFldMto4, UsrdfndFldMto5,
    UsrdfndFldMto6, Weigth, wfeHbndNm, YrPmnt, zne, zpcd) //

drop procedure if exists spUpdateSQLCtMstrdtctMstr10101 //
create procedure spUpdateSQLCtMstrdtctMstr10101(
  in ph varchar(30), in accntNo varchar(30), in AcdGrpExt varchar(20), in AcdGrpNm varchar(80),
  in addr varchar(160), in anvsry varchar(10), in Bce double, in BcePdte double,
  in bperPh varchar(30), in CdIntCt varchar(30), in celPh varchar(30), in Chldrn bit,
  in Cmpny varchar(80), in CmpnyAsstnt varchar(80), in CmpnyBss varchar(80), in CmpnyDpto varchar(80),
  in CmpnyPstn varchar(80), in Cntct1 varchar(80), in Cntct2 varchar(80), in Cntct3 varchar(80),
  in CntctFinTm varchar(8), in CntctIniTm varchar(8), in Cntrto varchar(30), in Cntry varchar(60),
  in ctgry varchar(60), in cty varchar(60), in DctoPdte double, in DctoVcdo double,
  in Dob varchar(10), in eml varchar(120), in eml2 varchar(120), in ExtNo varchar(20),
  in FmneNm varchar(80), in Fthr varchar(80), in fxno varchar(30), in fxno2 varchar(30),
  in grp varchar(80), in Heigth varchar(10), in LmtCr double, in MlneNm varchar(80),
  in MntlyPmnt double, in Mrrd bit, in Mthr varchar(80), in mto030 double,
  in mto3160 double, in mto6190 double, in mto91120 double, in mtoM120 double,
  in MtoPgdo double, in mtott double, in MtoVcdo double, in nm varchar(80),
  in Ocptn varchar(80), in OffcePh varchar(30), in OnCntct1 bit, in OnCntct2 bit,
  in OnCntct3 bit, in OnCntctTm bit, in OthrPh1 varchar(30), in OthrPh2 varchar(30),
  in Phto varchar(254), in Prfssn varchar(80), in PrsnlId varchar(30), in Qfmne varchar(10),
  in Qmlne varchar(10), in Rgn varchar(60), in RltdPrsn varchar(80), in Rprsttv varchar(80),
  in Rsdtlph varchar(30), in ScrtyId varchar(30), in Sex varchar(10), in Slsprsn varchar(80),
  in SlsRgn varchar(60), in slttn varchar(30), in st varchar(60), in tpct varchar(60),
  in Ttle varchar(30), in UsrdfndFld1 varchar(120), in UsrdfndFld2 varchar(120), in UsrdfndFld3 varchar(120),
  in UsrdfndFld4 varchar(120), in UsrdfndFld5 varchar(120), in UsrdfndFld6 varchar(120), in UsrdfndFldMto1 double,
  in UsrdfndFldMto2 double, in UsrdfndFldMto3 double, in UsrdfndFldMto4 double, in UsrdfndFldMto5 double,
  in UsrdfndFldMto6 double, in Weigth varchar(10), in wfeHbndNm varchar(80), in YrPmnt double,
  in zne varchar(60), in zpcd varchar(10))
  update dtCtMstr10101 t set t.accntNo = accntNo, t.AcdGrpExt = AcdGrpExt, t.AcdGrpNm = AcdGrpNm, t.addr = addr, t.anvsry = anvsry,
    t.Bce = Bce, t.BcePdte = BcePdte, t.bperPh = bperPh, t.CdIntCt = CdIntCt, t.celPh = celPh,
    t.Chldrn = Chldrn, t.Cmpny = Cmpny, t.CmpnyAsstnt = CmpnyAsstnt, t.CmpnyBss = CmpnyBss, t.CmpnyDpto = CmpnyDpto,
    t.CmpnyPstn = CmpnyPstn, t.Cntct1 = Cntct1, t.Cntct2 = Cntct2, t.Cntct3 = Cntct3, t.CntctFinTm = CntctFinTm,
    t.CntctIniTm = CntctIniTm, t.Cntrto = Cntrto, t.Cntry = Cntry, t.ctgry = ctgry, t.cty = cty,
    t.DctoPdte = DctoPdte, t.DctoVcdo = DctoVcdo, t.Dob = Dob, t.eml = eml, t.eml2 = eml2,
    t.ExtNo = ExtNo, t.FmneNm = FmneNm, t.Fthr = Fthr, t.fxno = fxno, t.fxno2 = fxno2,
    t.grp = grp, t.Heigth = Heigth, t.LmtCr = LmtCr, t.MlneNm = MlneNm, t.MntlyPmnt = MntlyPmnt,
    t.Mrrd = Mrrd, t.Mthr = Mthr, t.mto030 = mto030, t.mto3160 = mto3160, t.mto6190 = mto6190,
    t.mto91120 = mto91120, t.mtoM120 = mtoM120, t.MtoPgdo = MtoPgdo, t.mtott = mtott, t.MtoVcdo = MtoVcdo,
    t.nm = nm, t.Ocptn = Ocptn, t.OffcePh = OffcePh, t.OnCntct1 = OnCntct1, t.OnCntct2 = OnCntct2,
    t.OnCntct3 = OnCntct3, t.OnCntctTm = OnCntctTm, t.OthrPh1 = OthrPh1, t.OthrPh2 = OthrPh2, t.Phto = Phto,
    t.Prfssn = Prfssn, t.PrsnlId = PrsnlId, t.Qfmne = Qfmne, t.Qmlne = Qmlne, t.Rgn = Rgn,
    t.RltdPrsn = RltdPrsn, t.Rprsttv = Rprsttv, t.Rsdtlph = Rsdtlph, t.ScrtyId = ScrtyId, t.Sex = Sex,
    t.Slsprsn = Slsprsn, t.SlsRgn = SlsRgn, t.slttn = slttn, t.st = st, t.tpct = tpct,
    t.Ttle = Ttle, t.UsrdfndFld1 = UsrdfndFld1, t.UsrdfndFld2 = UsrdfndFld2, t.UsrdfndFld3 = UsrdfndFld3, t.UsrdfndFld4 = UsrdfndFld4,
    t.UsrdfndFld5 = UsrdfndFld5, t.UsrdfndFld6 = UsrdfndFld6, t.UsrdfndFldMto1 = UsrdfndFldMto1, t.UsrdfndFldMto2 = UsrdfndFldMto2, t.UsrdfndFldMto3 = UsrdfndFldMto3,
    t.UsrdfndFldMto4 = UsrdfndFldMto4, t.UsrdfndFldMto5 = UsrdfndFldMto5, t.UsrdfndFldMto6 = UsrdfndFldMto6, t.Weigth = Weigth, t.wfeHbndNm = wfeHbndNm,
    t.YrPmnt = YrPmnt, t.zne = zne, t.zpcd = zpcd
  where t.ph = ph //

drop procedure if exists spDeleteSQLCtMstrdtctMstr10101 //
create procedure spDeleteSQLCtMstrdtctMstr10101(in ph varchar(30))
  delete t from dtCtMstr10101 t where t.ph = ph //


delimiter ;
