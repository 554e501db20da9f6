-- The suite's tables (MariaDB), with the columns the four programs read and write.
-- Text columns are NOT NULL DEFAULT '' (the code tests them with String.IsNullOrEmpty(x.ToString)
-- and casts them to String); flags read as Boolean are BIT; dates kept as "yyyyMMdd" text stay text.

-- Agents / users
create table dtAgScty25100 (
  id int auto_increment primary key,
  SlsmId varchar(6) not null default '', usr varchar(60) not null default '', pass varchar(60) not null default '',
  Levl varchar(10) not null default '', slsmn varchar(80) not null default '', nm varchar(80) not null default '',
  dsc varchar(120) not null default '', IdEmp varchar(30) not null default '', cdula varchar(30) not null default '',
  addr varchar(160) not null default '', ph varchar(30) not null default '', cel varchar(30) not null default '',
  ctctph varchar(30) not null default '', emal varchar(120) not null default '', cab varchar(80) not null default '',
  tp varchar(60) not null default '', sttus varchar(60) not null default '', GrpNm varchar(80) not null default '',
  GrpTp int not null default 0, GrpExt varchar(20) not null default '', GrpOwnr bit not null default 0,
  GrpOwnrNm varchar(80) not null default '', Adm bit not null default 0, ESP bit not null default 0,
  TpCm int not null default 0, TppymAm bit not null default 0, cmAmo double not null default 0,
  cmPerc double not null default 0, hprc double not null default 0, heprc double not null default 0,
  dtpym varchar(8) not null default '', dspstnPym int not null default 0, dspstnSttus varchar(60) not null default '',
  lqEnbldAId int not null default 0, lqEnbldUsrP int not null default 0, lqueuAId varchar(20) not null default '',
  lqueuUsrP varchar(20) not null default '', mnuOptDEnbld varchar(250) not null default '',
  mnuOptKEnbld varchar(250) not null default '', prgOptDEnbld varchar(250) not null default '',
  prgOptKEnbld varchar(250) not null default '',
  key (SlsmId), key (usr)
);

create table dtAgQuLs25101 (
  id int auto_increment primary key,
  SlsmId varchar(6) not null default '', Slsmn varchar(80) not null default '', GrpNm varchar(80) not null default '',
  GrpExt varchar(20) not null default '', lqueuDs varchar(80) not null default '', lqueuOn varchar(20) not null default '',
  lqueuOff varchar(20) not null default '', grpTp int not null default 0
);

create table dtAgTmBk25120 (
  id int auto_increment primary key,
  slsmid varchar(6) not null default '', slsmn varchar(80) not null default '', dt varchar(8) not null default '',
  tmlft bigint not null default 0
);

create table dtAgUrls25108 (id int auto_increment primary key, url varchar(250) not null default '');
create table dtAgRles25115 (id int auto_increment primary key, Rle varchar(60) not null default '');

-- ACD: queues/menus, groups, routing, DNIS
create table dtAcaMnu55101 (
  id int auto_increment primary key,
  MnuNm varchar(60) not null default '', grpNm varchar(80) not null default '', ExtNo varchar(20) not null default '',
  ExtAuth varchar(60) not null default '', ExtPwd varchar(60) not null default '', ExtgrpQu varchar(20) not null default '',
  spAccNm varchar(60) not null default '', svcslvl int not null default 0, mnTpRtng int not null default 0,
  KyDrctRtngPth varchar(15) not null default '', EnbldPlyStr bit not null default 0, wavPlyStr varchar(254) not null default '',
  EnbldPlyHld bit not null default 0, wavPlyHld varchar(254) not null default '', TmrPlyHold int not null default 0,
  lqueuDs varchar(80) not null default '', lqueuOn varchar(20) not null default '', lqueuOff varchar(20) not null default '',
  key (MnuNm)
);

create table dtAcAGrp55106 (
  id int auto_increment primary key,
  GrpNm varchar(80) not null default '', GrpDs varchar(120) not null default '', ExtNo varchar(20) not null default '',
  OwnrId varchar(6) not null default '', OwnrNm varchar(80) not null default '', SpAccNm varchar(60) not null default '',
  lqueuDs varchar(80) not null default '', lqueuOn varchar(20) not null default '', lqueuOff varchar(20) not null default ''
);

create table dtAcRatv55102 (
  id int auto_increment primary key,
  MnuNm varchar(60) not null default '', IdKyPd varchar(20) not null default '', IdRtnKyPd varchar(15) not null default '',
  rtnOptId varchar(20) not null default '', rtnOptExt varchar(20) not null default '', rtnOptDs varchar(120) not null default ''
);

create table dtAcDnis55115 (
  id int auto_increment primary key,
  PH varchar(30) not null default '', RtnId varchar(60) not null default ''
);

create table dtAcStLs55108 (id int auto_increment primary key, st varchar(60) not null default '');

-- Configuration
create table dtCfCfgn35001 (
  id int auto_increment primary key,
  IdLngge varchar(2) not null default '', srvlse varchar(254) not null default '', SpAccntDef varchar(60) not null default '',
  idSlsmn varchar(20) not null default '', iddc varchar(20) not null default '', CltTblByCmpngOn bit not null default 0, CltTblDef varchar(60) not null default '',
  CltTblbkDef varchar(60) not null default '', CltDtilTblDef varchar(60) not null default '',
  CmpngDef varchar(80) not null default '', PymHrSls bit not null default 0
);

create table dtCfCfGr35002 (
  id int auto_increment primary key,
  tpMon int not null default 0, aMonKy varchar(60) not null default '', dshurl varchar(254) not null default '',
  tmShwSttusUsr int not null default 0, tmUpdSttusUsr int not null default 0,
  mtoCod double not null default 0, OnmtoCod bit not null default 0, TpChrgeCod int not null default 0, TpOprtnCod int not null default 0,
  mtoCrdt double not null default 0, OnmtoCrdt bit not null default 0, TpChrgeCrdt int not null default 0, TpOprtnCrdt int not null default 0,
  mtoeChk double not null default 0, OnmtoeChk bit not null default 0, TpChrgeeChk int not null default 0, TpOprtneChk int not null default 0
);

create table dtCfcabn35115 (
  id int auto_increment primary key,
  cab varchar(80) not null default '', dsc varchar(80) not null default '', hstnm varchar(80) not null default ''
);

create table dtcfCmpg35100 (
  id int auto_increment primary key,
  Cmpng varchar(80) not null default '', SpAccNm varchar(60) not null default '', iddblsnmclt varchar(60) not null default '',
  iddblsnmcltbk varchar(60) not null default '', iddblsnmcltDtil varchar(60) not null default '',
  OnWrpTm bit not null default 0, WrpTm int not null default 0, WrpTmTpCll int not null default 0
);

create table dtCfstts35108 (
  id int auto_increment primary key,
  prfle varchar(60) not null default '', sttus varchar(60) not null default '', sttusClor varchar(30) not null default ''
);

create table dtCfCpny35100 (id int auto_increment primary key, nm varchar(120) not null default '');

create table dtCmStff85125 (
  id int auto_increment primary key,
  SlsmId varchar(6) not null default '', ntmIni varchar(8) not null default '', ntmFin varchar(8) not null default '',
  hPrc double not null default 0, hePrc double not null default 0
);

create table dtDcMstr45101 (
  id int auto_increment primary key,
  IdLngge varchar(2) not null default '', fldnm varchar(60) not null default '', dsc varchar(120) not null default '',
  UsrdfndFld1 varchar(60) not null default '', UsrdfndFld2 varchar(60) not null default '', UsrdfndFld3 varchar(60) not null default '',
  UsrdfndFld4 varchar(60) not null default '', UsrdfndFld5 varchar(60) not null default '', UsrdfndFld6 varchar(60) not null default ''
);

create table dtDcCfgn90001 (id int auto_increment primary key, tblnm varchar(30) not null default '', dic text not null default '');

-- Menus / profiles
create table dtMnOpgr95001 (
  id int auto_increment primary key,
  grp varchar(60) not null default '', dsc varchar(120) not null default '', KeyOpt varchar(20) not null default '',
  idopt int not null default 0, idord int not null default 0, IdTp int not null default 0, ImgIdx int not null default 0,
  tagPrfle varchar(60) not null default ''
);

create table dtMnOpls95002 (
  id int auto_increment primary key,
  grp varchar(60) not null default '', dsc varchar(120) not null default '', KeyOpt varchar(20) not null default '',
  ImgIdx int not null default 0, tagPrfle varchar(60) not null default ''
);

create table dtPfSolP35250 (id int auto_increment primary key, tagprfle varchar(60) not null default '', enbld bit not null default 0);

-- Customers / contacts
create table dtCtMstr10101 (
  id int auto_increment primary key,
  ph varchar(30) not null default '', nm varchar(80) not null default '', slttn varchar(30) not null default '',
  Ttle varchar(30) not null default '', Sex varchar(10) not null default '', Dob varchar(10) not null default '',
  Heigth varchar(10) not null default '', Weigth varchar(10) not null default '', Mrrd bit not null default 0,
  Chldrn bit not null default 0, Fthr varchar(80) not null default '', Mthr varchar(80) not null default '',
  FmneNm varchar(80) not null default '', MlneNm varchar(80) not null default '', Qfmne varchar(10) not null default '',
  Qmlne varchar(10) not null default '', wfeHbndNm varchar(80) not null default '', RltdPrsn varchar(80) not null default '',
  ScrtyId varchar(30) not null default '', PrsnlId varchar(30) not null default '', celPh varchar(30) not null default '',
bperPh varchar(30) not null default '', OffcePh varchar(30) not null default '',
  Rsdtlph varchar(30) not null default '', OthrPh1 varchar(30) not null default '', OthrPh2 varchar(30) not null default '',
  fxno varchar(30) not null default '', fxno2 varchar(30) not null default '', eml varchar(120) not null default '',
  eml2 varchar(120) not null default '', addr varchar(160) not null default '', cty varchar(60) not null default '',
  st varchar(60) not null default '', zpcd varchar(10) not null default '', zne varchar(60) not null default '',
  Rgn varchar(60) not null default '', Cntry varchar(60) not null default '', SlsRgn varchar(60) not null default '',
  ctgry varchar(60) not null default '', grp varchar(80) not null default '', tpct varchar(60) not null default '',
  Cmpny varchar(80) not null default '', CmpnyAsstnt varchar(80) not null default '', CmpnyBss varchar(80) not null default '',
  CmpnyDpto varchar(80) not null default '', CmpnyPstn varchar(80) not null default '', Ocptn varchar(80) not null default '',
  Prfssn varchar(80) not null default '', Rprsttv varchar(80) not null default '', Slsprsn varchar(80) not null default '',
  AcdGrpNm varchar(80) not null default '', AcdGrpExt varchar(20) not null default '', ExtNo varchar(20) not null default '',
  Slsmn varchar(80) not null default '', SlsmnExt varchar(20) not null default '',
  CdIntCt varchar(30) not null default '', accntNo varchar(30) not null default '', Cntrto varchar(30) not null default '',
  anvsry varchar(10) not null default '', LmtCr double not null default 0, Bce double not null default 0,
  BcePdte double not null default 0, DctoPdte double not null default 0, DctoVcdo double not null default 0,
  MntlyPmnt double not null default 0, MtoPgdo double not null default 0, MtoVcdo double not null default 0,
  YrPmnt double not null default 0, mto030 double not null default 0, mto3160 double not null default 0,
  mto6190 double not null default 0, mto91120 double not null default 0, mtoM120 double not null default 0,
  mtott double not null default 0, Cntct1 varchar(80) not null default '', Cntct2 varchar(80) not null default '',
  Cntct3 varchar(80) not null default '', OnCntct1 bit not null default 0, OnCntct2 bit not null default 0,
  OnCntct3 bit not null default 0, OnCntctTm bit not null default 0, CntctIniTm varchar(8) not null default '',
  CntctFinTm varchar(8) not null default '', UsrdfndFld1 varchar(120) not null default '',
  UsrdfndFld2 varchar(120) not null default '', UsrdfndFld3 varchar(120) not null default '',
  UsrdfndFld4 varchar(120) not null default '', UsrdfndFld5 varchar(120) not null default '',
  UsrdfndFld6 varchar(120) not null default '', UsrdfndFldMto1 double not null default 0,
  UsrdfndFldMto2 double not null default 0, UsrdfndFldMto3 double not null default 0,
  UsrdfndFldMto4 double not null default 0, UsrdfndFldMto5 double not null default 0,
  UsrdfndFldMto6 double not null default 0, Phto varchar(254) not null default '', sttus varchar(60) not null default '',
  lstdtcll varchar(30) not null default '',
  key (ph)
);
create table dtCtBckp10102 like dtCtMstr10101;
create table dtCtMstP10110 like dtCtMstr10101;
create table dtCtMsTm10101 like dtCtMstr10101;

create table dtCtGrCt10107 (id int auto_increment primary key, ph varchar(30) not null default '', nm varchar(80) not null default '', grp varchar(80) not null default '');
create table dtCtMnbr10119 (id int auto_increment primary key, ph varchar(30) not null default '');

create table dtCtDobG10111 (
  id int auto_increment primary key,
  ph varchar(30) not null default '', mm int not null default 0, dd int not null default 0,
  dne bit not null default 0, yy varchar(4) not null default ''
);

create table dtCtFrwd10901 (
  id int auto_increment primary key,
  Ph varchar(30) not null default '', ExtNo varchar(20) not null default '', grp varchar(80) not null default '',
  enbld int not null default 0
);

create table dtCrAtty60100 (
  id int auto_increment primary key,
  iddc varchar(30) not null default '', Sbjct varchar(160) not null default '', Nte text not null default '', tpRlted varchar(60) not null default '',
  RltedNm varchar(80) not null default '', ph varchar(30) not null default '', nm varchar(80) not null default '',
  sttus varchar(60) not null default '', NtfTp varchar(60) not null default '', slsmn varchar(80) not null default ''
);

create table dtCrHlDt60234 (
  id int auto_increment primary key,
  yy varchar(4) not null default '', mm varchar(2) not null default '', dd varchar(2) not null default '',
  Prptl bit not null default 0, dt varchar(8) not null default '', dsc varchar(120) not null default ''
);

-- Dialer / call history
create table dtDlLstD94001 (
  id int auto_increment primary key,
  cab varchar(80) not null default '', GrpSt varchar(80) not null default '', sttus varchar(60) not null default '',
  SlsmId varchar(6) not null default '', slsmn varchar(80) not null default '', St varchar(60) not null default '',
  Cmpng varchar(80) not null default '', lstNo int not null default 0, dt datetime null,
  ttLst double not null default 0, ttClled double not null default 0, ttPdte double not null default 0,
  lstPgnTt int not null default 0
);

create table dtDlSHst94020 (
  id int auto_increment primary key,
  HostName varchar(80) not null default '', Station varchar(80) not null default '', DplyNm varchar(160) not null default '',
  LoginUser varchar(160) not null default '', ExtNmTo varchar(160) not null default '', dt datetime null,
  Onln bit not null default 0, status varchar(120) not null default '', TmCllSt datetime null, TmCllEn datetime null,
  CllDur varchar(80) not null default '', SlsmId varchar(6) not null default '', slsmn varchar(80) not null default '',
  ttCll int not null default 0, ttDur int not null default 0, prmDur varchar(80) not null default ''
);

-- Live monitoring
create table dtLmSttn70101 (
  id int auto_increment primary key,
  cab varchar(80) not null default '', hstnm varchar(80) not null default '', slsmid varchar(6) not null default '',
  slsmn varchar(80) not null default '', dt datetime null, tM varchar(8) not null default '',
  IpAddr varchar(40) not null default '', MnPort varchar(10) not null default '', MnIpAddr varchar(40) not null default '',
  usrExt varchar(30) not null default '', GrpNm varchar(80) not null default '', usrtp varchar(60) not null default '',
  Sttus varchar(60) not null default '', ph varchar(30) not null default '', nm varchar(80) not null default '',
  clltp varchar(120) not null default '', bsy bit not null default 0, oln bit not null default 0,
  inbcllid varchar(160) not null default '',
  key (hstnm)
);

create table dtLmInfo70102 (
  id int auto_increment primary key,
  hstnm varchar(80) not null default '', cab varchar(80) not null default '', usrExt varchar(30) not null default '',
  IpAddr varchar(40) not null default '', MnPort varchar(10) not null default '', MonOn bit not null default 0,
  MnProt varchar(10) not null default '', MnPortLstn varchar(10) not null default '', MnIpAddr varchar(40) not null default '',
  trnfrExt varchar(30) not null default '', trnfrCll varchar(160) not null default '', trnfrCllMnOn bit not null default 0
);

create table dtLmSttc70103 (
  id int auto_increment primary key,
  hstnm varchar(80) not null default '', dt varchar(8) not null default '', tmLgSt varchar(8) not null default '',
  tmLgEn varchar(8) not null default '', tmLgDur varchar(8) not null default '', ttlg int not null default 0,
  ttlgDur varchar(8) not null default '', prmlgDur varchar(8) not null default ''
);

create table dtLmCRcd70110 (
  id int auto_increment primary key,
  ph varchar(30) not null default '', nm varchar(80) not null default '', CllTp varchar(60) not null default '',
  slsmId varchar(6) not null default '', slsmn varchar(80) not null default '', cab varchar(80) not null default '',
  Grp varchar(80) not null default '', sttus varchar(60) not null default '', Cmpng varchar(80) not null default '',
  usrAcc varchar(80) not null default '', dt varchar(8) not null default '', tm varchar(8) not null default '',
  tmIni varchar(8) not null default '', tmFin varchar(8) not null default '', tmDur varchar(50) not null default '',
  hh varchar(2) not null default '', mm varchar(2) not null default '', ss varchar(2) not null default '',
  Pthflenm varchar(254) not null default '', InctmIni varchar(8) not null default '', InctmFin varchar(8) not null default '',
  InctmDur varchar(50) not null default '', Incsttus varchar(60) not null default '', cllid varchar(160) not null default ''
);

create table dtLmCRQu70112 (
  id int auto_increment primary key,
  ph varchar(30) not null default '', Nm varchar(80) not null default '', CllTp varchar(60) not null default '',
  Grp varchar(80) not null default '', sttus varchar(60) not null default '', Cmpng varchar(80) not null default '',
  usrAcc varchar(80) not null default '', dt datetime null, tm datetime null,
  InctmIni datetime null, InctmFin varchar(8) not null default '', InctmusrFin varchar(8) not null default '',
  Incsttus varchar(60) not null default '', cllid varchar(160) not null default '', ani varchar(30) not null default '',
  QueueEnbld int not null default 0, Intcll int not null default 0, svcslvl bigint not null default 0,
  svcslvlcfg bigint not null default 0, ExtTrnsfrd varchar(30) not null default '', slsmId varchar(6) not null default ''
);

create table dtLmLgTm70125 (
  id int auto_increment primary key,
  SlsmId varchar(6) not null default '', slsmn varchar(80) not null default '', Cab varchar(80) not null default '',
  dt datetime null, tM datetime null, tmIni datetime null, tmFin datetime null,
  tmDur varchar(20) not null default '', hh varchar(2) not null default '', mm varchar(2) not null default '',
  ss varchar(2) not null default '', tmeDur varchar(20) not null default '', ehh varchar(2) not null default '',
  emm varchar(2) not null default '', ess varchar(2) not null default '', tmtDur varchar(20) not null default '',
  thh varchar(2) not null default '', tmm varchar(2) not null default '', tss varchar(2) not null default '',
  hPrc double not null default 0, hePrc double not null default 0, hmto double not null default 0,
  hemto double not null default 0, ttMto double not null default 0
);

-- SIP
create table dtSpSrvr92101 (
  id int auto_increment primary key,
  AccNm varchar(60) not null default '', SpAccntDef varchar(60) not null default '', Locdom varchar(120) not null default '',
  DomPrt varchar(10) not null default '', SpPrt int not null default 0, rptPrt int not null default 0,
  LgUsr varchar(60) not null default '', Pwd varchar(60) not null default '', DplyNm varchar(80) not null default '',
  vopSpPxy varchar(120) not null default '', vopSpOPxy varchar(120) not null default '',
  CallRecPath varchar(254) not null default '', MsgRecPath varchar(254) not null default '', FileWavPB varchar(254) not null default '',
  MsgPckup varchar(20) not null default '', msgPly varchar(20) not null default '', msgNxt varchar(20) not null default '',
  msgDlt varchar(20) not null default '', msgRpt varchar(20) not null default '', TtGrlLn varchar(10) not null default '',
  TtRngsToHngpOutss varchar(10) not null default '',
  LgUsrAcd varchar(60) not null default '', PwdAcd varchar(60) not null default '', TtGrlLnAcd varchar(10) not null default '',
  LgUsrBro varchar(60) not null default '', PwdBro varchar(60) not null default '', TtGrlLnBro varchar(10) not null default '',
  LgUsrpre varchar(60) not null default '', Pwdpre varchar(60) not null default '', TtGrlLnpre varchar(10) not null default '',
  ExtOnMltplCllsInb varchar(20) not null default '', ActnOnMltplCllsInb bit not null default 0, OnMltplCllsInb bit not null default 0,
  AnsMshOn bit not null default 0, AnsOn bit not null default 0, DlrPBx bit not null default 0, OnDplyNmGrl bit not null default 0,
  OnGrlUsrSip bit not null default 0, OnGrlvopSpPxy bit not null default 0, OnHgupDiscnnt bit not null default 0,
  OnHngpOutss bit not null default 0, OnRgstrSipPxy bit not null default 0, SingDetMonTp varchar(20) not null default '',
  cdcG711A bit not null default 0, cdcG711U bit not null default 0, cdcGSM610 bit not null default 0, cdcILBC bit not null default 0,
  vopAGC bit not null default 0, vopEchoCncl bit not null default 0, vopMicBoost bit not null default 0, vopNDisturb bit not null default 0,
  done bit not null default 0,
  key (AccNm)
);

create table dtLgnVopHstNm (
  id int auto_increment primary key,
  hstnm varchar(80) not null default '', lgusr varchar(60) not null default '', pwd varchar(60) not null default '',
  lgauth varchar(60) not null default '', vopdom varchar(120) not null default '', vopsppxy varchar(120) not null default '',
  vopspopxy varchar(120) not null default '', accnm varchar(60) not null default '', dplynm varchar(80) not null default '',
  spprt int not null default 0, rptprt int not null default 0, fwdon bit not null default 0, fwdto varchar(30) not null default '',
  fwdbsy varchar(30) not null default '', slsmid varchar(6) not null default '', slsmn varchar(80) not null default '',
  cab varchar(80) not null default ''
);

create table dtSpDpln92001 (
  id int auto_increment primary key,
  dpln varchar(60) not null default '', AccNm varchar(60) not null default '', Enbld bit not null default 0,
  RtngDscn int not null default 0, RtnExt int not null default 0, strrtng varchar(10) not null default '',
  rtng varchar(60) not null default '', lngrtng int not null default 0, strsb varchar(10) not null default '',
  sblng int not null default 0, strtrk varchar(10) not null default '', trk varchar(20) not null default '',
  strpre varchar(10) not null default '', pre varchar(20) not null default ''
);

create table dtSpDSrc92002 (
  id int auto_increment primary key,
  src varchar(20) not null default '', FldSrc varchar(60) not null default '', FldRes varchar(60) not null default '',
  FldLng varchar(60) not null default '', result varchar(60) not null default '', leng int not null default 0,
  rdy bit not null default 0
);

-- Licence keys (mode 3): table only, no row
create table dtSgstky98010 (
  id int auto_increment primary key,
  MAddr varchar(150) not null default '', MAddrCvrtd varchar(150) not null default '', IntKey varchar(150) not null default '',
  rndKey varchar(150) not null default '', IdKey varchar(150) not null default ''
);

-- Restaurant menu items (AlvaNor frmMenuCategory)
create table dtRtCitm75109 (
  id int auto_increment primary key,
  itmcd varchar(30) not null default '', sze varchar(30) not null default '', Itmds varchar(120) not null default '',
  Prc varchar(20) not null default '', qty varchar(20) not null default '', Grp varchar(60) not null default '',
  KeyOpt varchar(20) not null default '', szeId varchar(20) not null default '', free varchar(10) not null default '',
  tppng varchar(30) not null default ''
);

create table dtRtMSze75104 (
  id int auto_increment primary key,
  Dsc varchar(120) not null default '', grp varchar(60) not null default '', KeyOpt varchar(20) not null default '',
  Idsze varchar(20) not null default '', iddc varchar(30) not null default '', RltedNm varchar(80) not null default '',
  NtfTp varchar(60) not null default ''
);

create table dtRtOpGr75103 (
  id int auto_increment primary key,
  KeyOpt varchar(20) not null default '', GRP varchar(60) not null default '', dsc varchar(120) not null default '',
  ImgIdx int not null default 0, Ingdt bit not null default 0, MnuGrVsbld bit not null default 0,
  bclor varchar(30) not null default '', fclor varchar(30) not null default '', idmnu bit not null default 0,
  ofrs bit not null default 0
);
