-- Stored procedures called by miroZa (several are shared with DEx2Phone).
-- Parameters are in the order of the callers' "?" marks (ODBC binds by position).
-- Procedures run with the sql_mode in force when they are created: not strict, so an empty
-- or over-long value is converted or cut as the callers expect.
set sql_mode = 'NO_ENGINE_SUBSTITUTION';
delimiter //

-- Login dialog lists
drop procedure if exists spGetSQLAllACDMnu55101 //
create procedure spGetSQLAllACDMnu55101()
  select * from dtAcaMnu55101 order by MnuNm //

drop procedure if exists spGetcmpgnlstdtcfCmpg35100 //
create procedure spGetcmpgnlstdtcfCmpg35100()
  select * from dtcfCmpg35100 order by Cmpng //

drop procedure if exists spGetSttonlstdtCfcabn35115 //
create procedure spGetSttonlstdtCfcabn35115()
  select * from dtCfcabn35115 order by cab //

drop procedure if exists spGetSttonhstnamedtCfcabn35115 //
create procedure spGetSttonhstnamedtCfcabn35115(in p_hstnm varchar(80))
  select * from dtCfcabn35115 where hstnm = p_hstnm //

drop procedure if exists spGetSQLAgentAgSctylst //
create procedure spGetSQLAgentAgSctylst()
  select * from dtAgScty25100 order by usr //

-- Queue / routing
drop procedure if exists spGetSQLACDMnu55101 //
create procedure spGetSQLACDMnu55101(in p_MnuNm varchar(60))
  select * from dtAcaMnu55101 where MnuNm = p_MnuNm order by MnuNm //

drop procedure if exists spGetSQLACDRatv55102 //
create procedure spGetSQLACDRatv55102(in p_MnuNm varchar(60), in p_IdKyPd varchar(20))
  select * from dtAcRatv55102 where MnuNm = p_MnuNm and IdKyPd = p_IdKyPd //

drop procedure if exists spGetSQLdtSpDpln92001 //
create procedure spGetSQLdtSpDpln92001(in p_AccNm varchar(60))
  select * from dtSpDpln92001 where AccNm = p_AccNm //

-- Station / agent live status (dtLmSttn70101, dtLmInfo70102)
drop procedure if exists spGetSQLSttnHstnmdtLmSttn70101 //
create procedure spGetSQLSttnHstnmdtLmSttn70101(in p_hstnm varchar(80))
  select * from dtLmSttn70101 where hstnm = p_hstnm //

drop procedure if exists spInsertSQLSttnHstnmdtLmSttn70101 //
create procedure spInsertSQLSttnHstnmdtLmSttn70101(in p_hstnm varchar(80), in p_cab varchar(80), in p_slsmId varchar(6),
  in p_slsmn varchar(80), in p_dt varchar(8), in p_tM varchar(8), in p_IpAddr varchar(40), in p_MnPort varchar(10),
  in p_MnIpAddr varchar(40), in p_GrpNm varchar(80), in p_usrExt varchar(30), in p_usrtp varchar(60))
  insert into dtLmSttn70101 (hstnm, cab, slsmid, slsmn, dt, tM, IpAddr, MnPort, MnIpAddr, GrpNm, usrExt, usrtp)
  values (p_hstnm, p_cab, p_slsmId, p_slsmn, p_dt, p_tM, p_IpAddr, p_MnPort, p_MnIpAddr, p_GrpNm, p_usrExt, p_usrtp) //

drop procedure if exists spUpdateSQLSttnHstnmdtLmSttn70101 //
create procedure spUpdateSQLSttnHstnmdtLmSttn70101(in p_hstnm varchar(80), in p_cab varchar(80), in p_slsmId varchar(6),
  in p_slsmn varchar(80), in p_dt varchar(8), in p_tM varchar(8), in p_IpAddr varchar(40), in p_MnPort varchar(10),
  in p_MnIpAddr varchar(40), in p_GrpNm varchar(80), in p_usrExt varchar(30), in p_usrtp varchar(60))
  update dtLmSttn70101 set cab = p_cab, slsmid = p_slsmId, slsmn = p_slsmn, dt = p_dt, tM = p_tM, IpAddr = p_IpAddr,
    MnPort = p_MnPort, MnIpAddr = p_MnIpAddr, GrpNm = p_GrpNm, usrExt = p_usrExt, usrtp = p_usrtp
  where hstnm = p_hstnm //

drop procedure if exists spUpdateSQLAgentsttsSttn70101ForAcdKeepAliveOn //
create procedure spUpdateSQLAgentsttsSttn70101ForAcdKeepAliveOn(in p_hstnm varchar(80), in p_bsy bit)
  update dtLmSttn70101 set bsy = p_bsy where hstnm = p_hstnm //

drop procedure if exists spGetSQLAgentsttsSttn70101ForAcdr2 //
create procedure spGetSQLAgentsttsSttn70101ForAcdr2(in p_GrpNm varchar(80))
  select * from dtLmSttn70101 where Sttus <> 'Off line' and oln <> 0 and GrpNm = p_GrpNm //

drop procedure if exists spGetSQLAgentsttsSttn70101ForAcdr3 //
create procedure spGetSQLAgentsttsSttn70101ForAcdr3()
  select * from dtLmSttn70101 where Sttus <> 'Off line' and oln <> 0 //

drop procedure if exists spGet70101CllIDFromCllQueue //
create procedure spGet70101CllIDFromCllQueue(in p_hstnm varchar(80), in p_usrExt varchar(30), in p_slsmId varchar(6))
  select inbcllid from dtLmSttn70101 where hstnm = p_hstnm and usrExt = p_usrExt and slsmid = p_slsmId //

drop procedure if exists spUpdate70101CllIDFromCllQueue //
create procedure spUpdate70101CllIDFromCllQueue(in p_hstnm varchar(80), in p_usrExt varchar(30), in p_slsmId varchar(6),
  in p_inbcllid varchar(160))
  update dtLmSttn70101 set inbcllid = p_inbcllid where hstnm = p_hstnm and usrExt = p_usrExt and slsmid = p_slsmId //

drop procedure if exists SpUpdatedFieldExtLmSttn //
create procedure SpUpdatedFieldExtLmSttn(in p_hstnm varchar(80), in p_usrExt varchar(30))
  update dtLmSttn70101 set usrExt = p_usrExt where hstnm = p_hstnm //

drop procedure if exists SpUpdatedFieldExtLmInfo //
create procedure SpUpdatedFieldExtLmInfo(in p_hstnm varchar(80), in p_usrExt varchar(30))
  update dtLmInfo70102 set usrExt = p_usrExt where hstnm = p_hstnm //

drop procedure if exists SpUpdatedSttsCStLmInfo //
create procedure SpUpdatedSttsCStLmInfo(in p_hstnm varchar(80), in p_usStatus varchar(60), in p_clltp varchar(120),
  in p_ph varchar(30))
  update dtLmSttn70101 set Sttus = p_usStatus, ph = p_ph, clltp = p_clltp where hstnm = p_hstnm //

drop procedure if exists SpUpdatedSttsCStLmInfov2 //
create procedure SpUpdatedSttsCStLmInfov2(in p_hstnm varchar(80), in p_usStatus varchar(60), in p_clltp varchar(120),
  in p_ph varchar(30), in p_nm varchar(80))
  update dtLmSttn70101 set Sttus = p_usStatus, ph = p_ph, clltp = p_clltp, nm = p_nm where hstnm = p_hstnm //

drop procedure if exists spGetSQLSttnHstnmdtLmInfo70102 //
create procedure spGetSQLSttnHstnmdtLmInfo70102(in p_hstnm varchar(80))
  select cab, hstnm, usrExt, IpAddr, MnPort from dtLmInfo70102 where hstnm = p_hstnm //

-- Station call-duration history
drop procedure if exists spGetDurCllSttndtDlSHst94020 //
create procedure spGetDurCllSttndtDlSHst94020(in p_HostName varchar(80))
  select * from dtDlSHst94020 where HostName = p_HostName //

drop procedure if exists spSQLInsertDurCllSttndtDlSHst94020 //
create procedure spSQLInsertDurCllSttndtDlSHst94020(in p_Station varchar(80), in p_hostname varchar(80),
  in p_dplynm varchar(160), in p_loginuser varchar(160), in p_extnmto varchar(160), in p_dt datetime, in p_onln bit,
  in p_status varchar(120), in p_tmcllst datetime, in p_tmcllen datetime, in p_clldur varchar(80), in p_slsmid varchar(6),
  in p_slsmn varchar(80), in p_ttdur int, in p_prmdur varchar(80))
  insert into dtDlSHst94020 (Station, HostName, DplyNm, LoginUser, ExtNmTo, dt, Onln, status, TmCllSt, TmCllEn, CllDur,
    SlsmId, slsmn, ttDur, prmDur)
  values (p_Station, p_hostname, p_dplynm, p_loginuser, p_extnmto, p_dt, p_onln, p_status, p_tmcllst, p_tmcllen, p_clldur,
    p_slsmid, p_slsmn, p_ttdur, p_prmdur) //

drop procedure if exists spSQLUpdateDurCllSttndtDlSHst94020 //
create procedure spSQLUpdateDurCllSttndtDlSHst94020(in p_Station varchar(80), in p_hostname varchar(80),
  in p_dplynm varchar(160), in p_loginuser varchar(160), in p_extnmto varchar(160), in p_dt datetime, in p_onln bit,
  in p_status varchar(120), in p_tmcllst datetime, in p_tmcllen datetime, in p_clldur varchar(80), in p_slsmid varchar(6),
  in p_slsmn varchar(80), in p_ttdur int, in p_prmdur varchar(80))
  update dtDlSHst94020 set Station = p_Station, DplyNm = p_dplynm, LoginUser = p_loginuser, ExtNmTo = p_extnmto, dt = p_dt,
    Onln = p_onln, status = p_status, TmCllSt = p_tmcllst, TmCllEn = p_tmcllen, CllDur = p_clldur, SlsmId = p_slsmid,
    slsmn = p_slsmn, ttDur = p_ttdur, prmDur = p_prmdur
  where HostName = p_hostname //

-- Last dialed list position
drop procedure if exists spGetLstNmbrDlddtDlLstD94001 //
create procedure spGetLstNmbrDlddtDlLstD94001(in p_cab varchar(80), in p_GrpSt varchar(80), in p_sttus varchar(60),
  in p_SlsmId varchar(6), in p_St varchar(60), in p_Cmpng varchar(80))
  select * from dtDlLstD94001 where cab = p_cab and GrpSt = p_GrpSt and sttus = p_sttus and SlsmId = p_SlsmId
    and St = p_St and Cmpng = p_Cmpng //

drop procedure if exists spInsertSQLLstNmbrDlddtDlLstD94001 //
create procedure spInsertSQLLstNmbrDlddtDlLstD94001(in p_lstNo int, in p_dt datetime, in p_ttLst double,
  in p_ttClled double, in p_ttPdte double, in p_lstPgnTt int, in p_cab varchar(80), in p_GrpSt varchar(80),
  in p_sttus varchar(60), in p_SlsmId varchar(6), in p_St varchar(60), in p_Cmpng varchar(80))
  insert into dtDlLstD94001 (lstNo, dt, ttLst, ttClled, ttPdte, lstPgnTt, cab, GrpSt, sttus, SlsmId, St, Cmpng)
  values (p_lstNo, p_dt, p_ttLst, p_ttClled, p_ttPdte, p_lstPgnTt, p_cab, p_GrpSt, p_sttus, p_SlsmId, p_St, p_Cmpng) //

drop procedure if exists spUpdateSQLLstNmbrDlddtDlLstD94001 //
create procedure spUpdateSQLLstNmbrDlddtDlLstD94001(in p_lstNo int, in p_dt datetime, in p_ttLst double,
  in p_ttClled double, in p_ttPdte double, in p_lstPgnTt int, in p_cab varchar(80), in p_GrpSt varchar(80),
  in p_sttus varchar(60), in p_SlsmId varchar(6), in p_St varchar(60), in p_Cmpng varchar(80))
  update dtDlLstD94001 set lstNo = p_lstNo, dt = p_dt, ttLst = p_ttLst, ttClled = p_ttClled, ttPdte = p_ttPdte,
    lstPgnTt = p_lstPgnTt
  where cab = p_cab and GrpSt = p_GrpSt and sttus = p_sttus and SlsmId = p_SlsmId and St = p_St and Cmpng = p_Cmpng //

-- Call records (dtLmCRcd70110) and queue call records (dtLmCRQu70112)
drop procedure if exists spInsertSQLTable70110CllRcdngr2 //
create procedure spInsertSQLTable70110CllRcdngr2(in p_ph varchar(30), in p_nm varchar(80), in p_CllTp varchar(60),
  in p_slsmId varchar(6), in p_slsmn varchar(80), in p_cab varchar(80), in p_Grp varchar(80), in p_sttus varchar(60),
  in p_Cmpng varchar(80), in p_usrAcc varchar(80), in p_dt varchar(8), in p_tm varchar(8), in p_tmIni varchar(8),
  in p_tmFin varchar(8), in p_tmDur varchar(50), in p_hh varchar(2), in p_mm varchar(2), in p_ss varchar(2),
  in p_Pthflenm varchar(254), in p_InctmIni varchar(8), in p_InctmFin varchar(8), in p_InctmDur varchar(50),
  in p_Incsttus varchar(60), in p_cllid varchar(160))
  insert into dtLmCRcd70110 (ph, nm, CllTp, slsmId, slsmn, cab, Grp, sttus, Cmpng, usrAcc, dt, tm, tmIni, tmFin, tmDur,
    hh, mm, ss, Pthflenm, InctmIni, InctmFin, InctmDur, Incsttus, cllid)
  values (p_ph, p_nm, p_CllTp, p_slsmId, p_slsmn, p_cab, p_Grp, p_sttus, p_Cmpng, p_usrAcc, p_dt, p_tm, p_tmIni, p_tmFin,
    p_tmDur, p_hh, p_mm, p_ss, p_Pthflenm, p_InctmIni, p_InctmFin, p_InctmDur, p_Incsttus, p_cllid) //

drop procedure if exists spInsertSQLTable70112CllQueuer3 //
create procedure spInsertSQLTable70112CllQueuer3(in p_ph varchar(30), in p_Nm varchar(80), in p_CllTp varchar(60),
  in p_Grp varchar(80), in p_sttus varchar(60), in p_Cmpng varchar(80), in p_usrAcc varchar(80), in p_dt datetime,
  in p_tm datetime, in p_InctmIni datetime, in p_Incsttus varchar(60), in p_cllid varchar(160), in p_ani varchar(30),
  in p_QueueEnbld int, in p_Intcll int, in p_svcslvlcfg bigint)
  insert into dtLmCRQu70112 (ph, Nm, CllTp, Grp, sttus, Cmpng, usrAcc, dt, tm, InctmIni, Incsttus, cllid, ani,
    QueueEnbld, Intcll, svcslvlcfg)
  values (p_ph, p_Nm, p_CllTp, p_Grp, p_sttus, p_Cmpng, p_usrAcc, p_dt, p_tm, p_InctmIni, p_Incsttus, p_cllid, p_ani,
    p_QueueEnbld, p_Intcll, p_svcslvlcfg) //

-- compareTp 0: the call is found by phone, transferred extension and agent; otherwise by call id.
drop procedure if exists spUpdateSQLTable70112CllQueueAgentAcc //
create procedure spUpdateSQLTable70112CllQueueAgentAcc(in p_ph varchar(30), in p_ExtTrnsfrd varchar(30),
  in p_slsmId varchar(6), in p_usrAcc varchar(80), in p_sttus varchar(60), in p_InctmusrFin varchar(8),
  in p_svcslvl bigint, in p_cllid varchar(160), in p_compareTp int)
  update dtLmCRQu70112 set usrAcc = p_usrAcc, sttus = p_sttus, InctmusrFin = p_InctmusrFin, svcslvl = p_svcslvl
  where (p_compareTp = 0 and ph = p_ph and ExtTrnsfrd = p_ExtTrnsfrd and slsmId = p_slsmId)
     or (p_compareTp <> 0 and cllid = p_cllid) //

-- Queue statistics: rows of the day range (yyyyMMdd), of one status and queue when given,
-- and within the hours tmIni..tmFin when UseTm is 1.
drop procedure if exists spGetSQLCallRecordeddtLmCRQu70112QStatistics //
create procedure spGetSQLCallRecordeddtLmCRQu70112QStatistics(in p_dt1 varchar(8), in p_dt2 varchar(8),
  in p_sttus varchar(60), in p_Grp varchar(80), in p_tmIni varchar(8), in p_tmFin varchar(8), in p_UseTm int)
  select count(*) from dtLmCRQu70112
  where date_format(dt, '%Y%m%d') between p_dt1 and p_dt2
    and (p_sttus = '' or sttus = p_sttus) and (p_Grp = '' or Grp = p_Grp)
    and (p_UseTm = 0 or hour(tm) between hour(p_tmIni) and hour(p_tmFin)) //

drop procedure if exists spGetSQLCallRecordeddtLmCRQu70112QStatistics3Sttus //
create procedure spGetSQLCallRecordeddtLmCRQu70112QStatistics3Sttus(in p_dt1 varchar(8), in p_dt2 varchar(8),
  in p_sttus1 varchar(60), in p_sttus2 varchar(60), in p_sttus3 varchar(60), in p_Grp varchar(80),
  in p_tmIni varchar(8), in p_tmFin varchar(8), in p_UseTm int)
  select count(*) from dtLmCRQu70112
  where date_format(dt, '%Y%m%d') between p_dt1 and p_dt2
    and sttus in (p_sttus1, p_sttus2, p_sttus3) and (p_Grp = '' or Grp = p_Grp)
    and (p_UseTm = 0 or hour(tm) between hour(p_tmIni) and hour(p_tmFin)) //

drop procedure if exists spGetSQLCallRecordeddtLmCRQu70112QStatistics4Sttus //
create procedure spGetSQLCallRecordeddtLmCRQu70112QStatistics4Sttus(in p_dt1 varchar(8), in p_dt2 varchar(8),
  in p_sttus1 varchar(60), in p_sttus2 varchar(60), in p_sttus3 varchar(60), in p_sttus4 varchar(60),
  in p_Grp varchar(80), in p_tmIni varchar(8), in p_tmFin varchar(8), in p_UseTm int)
  select count(*) from dtLmCRQu70112
  where date_format(dt, '%Y%m%d') between p_dt1 and p_dt2
    and sttus in (p_sttus1, p_sttus2, p_sttus3, p_sttus4) and (p_Grp = '' or Grp = p_Grp)
    and (p_UseTm = 0 or hour(tm) between hour(p_tmIni) and hour(p_tmFin)) //

-- As above, only the calls answered after the queue's service level.
drop procedure if exists spGetSQLCallRecordeddtLmCRQu70112QStatistics4SttusSrvsLvl //
create procedure spGetSQLCallRecordeddtLmCRQu70112QStatistics4SttusSrvsLvl(in p_dt1 varchar(8), in p_dt2 varchar(8),
  in p_sttus1 varchar(60), in p_sttus2 varchar(60), in p_sttus3 varchar(60), in p_sttus4 varchar(60),
  in p_Grp varchar(80), in p_tmIni varchar(8), in p_tmFin varchar(8), in p_UseTm int)
  select count(*) from dtLmCRQu70112
  where date_format(dt, '%Y%m%d') between p_dt1 and p_dt2 and svcslvl < svcslvlcfg
    and sttus in (p_sttus1, p_sttus2, p_sttus3, p_sttus4) and (p_Grp = '' or Grp = p_Grp)
    and (p_UseTm = 0 or hour(tm) between hour(p_tmIni) and hour(p_tmFin)) //

drop procedure if exists spGetSQLCallRecordeddtLmCRQu70112QStatisticsSrvsLvl //
create procedure spGetSQLCallRecordeddtLmCRQu70112QStatisticsSrvsLvl(in p_dt1 varchar(8), in p_dt2 varchar(8),
  in p_sttus varchar(60), in p_Grp varchar(80), in p_tmIni varchar(8), in p_tmFin varchar(8), in p_UseTm int)
  select count(*) from dtLmCRQu70112
  where date_format(dt, '%Y%m%d') between p_dt1 and p_dt2 and svcslvl < svcslvlcfg
    and (p_sttus = '' or sttus = p_sttus) and (p_Grp = '' or Grp = p_Grp)
    and (p_UseTm = 0 or hour(tm) between hour(p_tmIni) and hour(p_tmFin)) //

-- The rows themselves (the caller averages InctmIni..InctmFin).
drop procedure if exists spGetSQLCallRecordeddtLmCRQu70112QStatisticsPromDur //
create procedure spGetSQLCallRecordeddtLmCRQu70112QStatisticsPromDur(in p_dt1 varchar(8), in p_dt2 varchar(8),
  in p_sttus varchar(60), in p_Grp varchar(80), in p_tmIni varchar(8), in p_tmFin varchar(8), in p_UseTm int)
  select * from dtLmCRQu70112
  where date_format(dt, '%Y%m%d') between p_dt1 and p_dt2
    and (p_sttus = '' or sttus = p_sttus) and (p_Grp = '' or Grp = p_Grp)
    and (p_UseTm = 0 or hour(tm) between hour(p_tmIni) and hour(p_tmFin)) //

drop procedure if exists spGetSQLCallRecordeddtLmCRQu70112QStatisticsCllDurSecSttus //
create procedure spGetSQLCallRecordeddtLmCRQu70112QStatisticsCllDurSecSttus(in p_dt1 varchar(8), in p_dt2 varchar(8),
  in p_sttus varchar(60), in p_Grp varchar(80), in p_tmIni varchar(8), in p_tmFin varchar(8), in p_UseTm int)
  select a.dt, a.sttus, a.cllid, a.tm, b.cllid, b.InctmIni, b.InctmFin, a.Grp
  from dtLmCRQu70112 a inner join dtLmCRcd70110 b on a.cllid = b.cllid
  where date_format(a.dt, '%Y%m%d') between p_dt1 and p_dt2
    and (p_sttus = '' or a.sttus = p_sttus) and (p_Grp = '' or a.Grp = p_Grp)
    and (p_UseTm = 0 or hour(a.tm) between hour(p_tmIni) and hour(p_tmFin)) //

drop procedure if exists spGetSQLCallRecordeddtLmCRcd70110QStatisticsPromDur //
create procedure spGetSQLCallRecordeddtLmCRcd70110QStatisticsPromDur(in p_dt1 varchar(8), in p_dt2 varchar(8),
  in p_sttus varchar(60), in p_Grp varchar(80), in p_tmIni varchar(8), in p_tmFin varchar(8), in p_UseTm int)
  select dt, sttus, tm, tmIni, tmFin, InctmIni, InctmFin from dtLmCRcd70110
  where dt between p_dt1 and p_dt2
    and (p_sttus = '' or sttus = p_sttus) and (p_Grp = '' or Grp = p_Grp)
    and (p_UseTm = 0 or left(tm, 2) between left(p_tmIni, 2) and left(p_tmFin, 2)) //

drop procedure if exists spGetSQLCallRecordeddtLmCRcd70110QUEUEQStatistics //
create procedure spGetSQLCallRecordeddtLmCRcd70110QUEUEQStatistics(in p_dt1 varchar(8), in p_dt2 varchar(8),
  in p_slsmid varchar(6), in p_cllTp varchar(60), in p_usracc varchar(80), in p_tmIni varchar(8), in p_tmFin varchar(8),
  in p_UseTm int)
  select count(*) from dtLmCRcd70110
  where dt between p_dt1 and p_dt2
    and (p_slsmid = '' or slsmId = p_slsmid) and (p_cllTp = '' or CllTp = p_cllTp)
    and (p_usracc = '' or usrAcc = p_usracc)
    and (p_UseTm = 0 or left(tm, 2) between left(p_tmIni, 2) and left(p_tmFin, 2)) //

-- Agents: break time, login time and pay
drop procedure if exists SpUpdatedAgntBrkTmedtAgTmBk25120 //
create procedure SpUpdatedAgntBrkTmedtAgTmBk25120(in p_slsmn varchar(80), in p_tmlft bigint, in p_dt varchar(8),
  in p_slsmid varchar(6))
  update dtAgTmBk25120 set slsmn = p_slsmn, tmlft = p_tmlft where dt = p_dt and slsmid = p_slsmid //

drop procedure if exists spGetSQLAgentdStfftCmStff85125 //
create procedure spGetSQLAgentdStfftCmStff85125()
  select * from dtCmStff85125 //

drop procedure if exists SpInsertAgntLgTmedtLmLgTm70125 //
create procedure SpInsertAgntLgTmedtLmLgTm70125(in p_SlsmId varchar(6), in p_slsmn varchar(80), in p_dt datetime,
  in p_tm datetime, in p_cab varchar(80), in p_tmini datetime, in p_tmfin datetime, in p_tmDur varchar(20),
  in p_hh varchar(2), in p_mm varchar(2), in p_ss varchar(2), in p_tmeDur varchar(20), in p_ehh varchar(2),
  in p_emm varchar(2), in p_ess varchar(2), in p_tmtDur varchar(20), in p_thh varchar(2), in p_tmm varchar(2),
  in p_tss varchar(2), in p_hPrc double, in p_hePrc double, in p_hmto double, in p_hemto double, in p_ttMto double)
  insert into dtLmLgTm70125 (SlsmId, slsmn, dt, tM, Cab, tmIni, tmFin, tmDur, hh, mm, ss, tmeDur, ehh, emm, ess,
    tmtDur, thh, tmm, tss, hPrc, hePrc, hmto, hemto, ttMto)
  values (p_SlsmId, p_slsmn, p_dt, p_tm, p_cab, p_tmini, p_tmfin, p_tmDur, p_hh, p_mm, p_ss, p_tmeDur, p_ehh, p_emm,
    p_ess, p_tmtDur, p_thh, p_tmm, p_tss, p_hPrc, p_hePrc, p_hmto, p_hemto, p_ttMto) //

-- Customers
drop procedure if exists spGetSQLTablesOrderCustomerDetails //
create procedure spGetSQLTablesOrderCustomerDetails(in p_ph varchar(30))
  select * from dtCtMstr10101
  where ph = p_ph or Rsdtlph = p_ph or OffcePh = p_ph or celPh = p_ph or bperPh = p_ph //

drop procedure if exists spGetSQLTablesQueryHappyBirddtCtDobG10111 //
create procedure spGetSQLTablesQueryHappyBirddtCtDobG10111(in p_ph varchar(30), in p_mm int, in p_dd int)
  select * from dtCtDobG10111 where ph = p_ph and mm = p_mm and dd = p_dd //

drop procedure if exists spGetSQLCstmerCallForwarded //
create procedure spGetSQLCstmerCallForwarded(in p_ph varchar(30), in p_ExtNo varchar(20), in p_Grp varchar(80))
  select * from dtCtFrwd10901 where Ph = p_ph and ExtNo = p_ExtNo and grp = p_Grp //

drop procedure if exists SpInsertCstmerCallForwarded //
create procedure SpInsertCstmerCallForwarded(in p_Ph varchar(30), in p_ExtNo varchar(20), in p_grp varchar(80),
  in p_enbld int)
  insert into dtCtFrwd10901 (Ph, ExtNo, grp, enbld) values (p_Ph, p_ExtNo, p_grp, p_enbld) //

drop procedure if exists SpUpdateCstmerCallForwarded //
create procedure SpUpdateCstmerCallForwarded(in p_Ph varchar(30), in p_ExtNo varchar(20), in p_grp varchar(80),
  in p_enbld int)
  update dtCtFrwd10901 set enbld = p_enbld where Ph = p_Ph and ExtNo = p_ExtNo and grp = p_grp //

delimiter ;
