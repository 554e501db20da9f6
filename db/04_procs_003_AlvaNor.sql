-- Stored procedures called by 003_AlvaNor and by its shared code (linked into 001, 002, 004).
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

drop procedure if exists spUpdateSQLTablesWith0fldParams //
create procedure spUpdateSQLTablesWith0fldParams(in p_tblName varchar(100), in p_tblFieldset1 varchar(100),
  in p_tblValueset1 varchar(200))
  execute immediate concat('update ', p_tblName, ' set ', p_tblFieldset1, ' = ?') using p_tblValueset1 //

drop procedure if exists spUpdateSQLTablesWith1fldParams //
create procedure spUpdateSQLTablesWith1fldParams(in p_tblName varchar(100), in p_tblFieldset1 varchar(100),
  in p_tblValueset1 varchar(200), in p_tblFieldWhere varchar(100), in p_tblValueWhere varchar(160))
  execute immediate concat('update ', p_tblName, ' set ', p_tblFieldset1, ' = ? where ', p_tblFieldWhere, ' = ?')
    using p_tblValueset1, p_tblValueWhere //

-- Users (dtAgScty25100)
drop procedure if exists spGetvalidateusrnmpwddtAgScty25100 //
create procedure spGetvalidateusrnmpwddtAgScty25100(in p_usr varchar(60), in p_pass varchar(60))
  select * from dtAgScty25100 where usr = p_usr and pass = p_pass order by usr, pass //

drop procedure if exists spGetvalidateusrnmdtAgScty25100 //
create procedure spGetvalidateusrnmdtAgScty25100(in p_usr varchar(60))
  select * from dtAgScty25100 where usr = p_usr order by usr, pass //

-- Called with (fields, agent id) by the shared code, and by the user form with its SlsmId.
drop procedure if exists spGetSQLTablesAgntAgSctyFldsdtAgScty25100 //
create procedure spGetSQLTablesAgntAgSctyFldsdtAgScty25100(in tblFieldSelect varchar(1280), in SlsmId varchar(6))
  execute immediate concat('select ', if(tblFieldSelect = '', '*', tblFieldSelect),
    ' from dtAgScty25100 where SlsmId = ?') using SlsmId //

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

drop procedure if exists spGetCstmrInfPHdtCtGrCt10107 //
create procedure spGetCstmrInfPHdtCtGrCt10107(in p_ph varchar(30))
  select * from dtCtGrCt10107 where ph = p_ph //

drop procedure if exists SpUpdateCtMstrStatusinf //
create procedure SpUpdateCtMstrStatusinf(in p_Ph varchar(30), in p_sttus varchar(60))
  update dtCtMstr10101 set sttus = p_sttus where ph = p_Ph //

drop procedure if exists spDeleteUrldtAgUrls25108 //
create procedure spDeleteUrldtAgUrls25108(in p_url varchar(250))
  delete from dtAgUrls25108 where url = p_url //

delimiter ;
