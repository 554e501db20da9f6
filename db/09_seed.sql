-- The plainest data with which each program reaches its main screen.
-- db/setup adds the station row for this machine's host name (dtCfcabn35115, dtLmInfo70102,
-- dtLgnVopHstNm). No licence key row (dtSgstky98010 stays empty).

-- One agent (log in as ADMIN / ADMIN), group SALES, station ST01
insert into dtAgScty25100 (SlsmId, IdEmp, usr, pass, Levl, slsmn, nm, emal, cab, tp, sttus, GrpNm, GrpTp, GrpExt,
  GrpOwnr, GrpOwnrNm, Adm, ESP, hprc, heprc)
values ('001', '001', 'ADMIN', 'ADMIN', '20', 'Admin Agent', 'Admin Agent', 'admin@localhost', 'ST01', 'Agent', 'Active',
  'SALES', 0, '600', 1, 'Admin Agent', 1, 0, 10, 15);
insert into dtAgQuLs25101 (SlsmId, Slsmn, GrpNm, GrpExt, lqueuDs, lqueuOn, lqueuOff, grpTp)
values ('001', 'Admin Agent', 'SALES', '600', 'SALES', '*45', '*46', 0);
insert into dtAgRles25115 (Rle) values ('Agent'), ('Supervisor'), ('Administrator');

-- Queue / ACD menu, its group, routing path and DNIS
insert into dtAcaMnu55101 (MnuNm, grpNm, ExtNo, ExtAuth, ExtPwd, ExtgrpQu, spAccNm, svcslvl, mnTpRtng, KyDrctRtngPth,
  lqueuDs, lqueuOn, lqueuOff)
values ('MENU1', 'SALES', '600', '600', '600', '600', 'LOCAL', 20, 1, 'K1', 'SALES', '*45', '*46');
insert into dtAcAGrp55106 (GrpNm, GrpDs, ExtNo, OwnrId, OwnrNm, SpAccNm, lqueuDs, lqueuOn, lqueuOff)
values ('SALES', 'Sales group', '600', '001', 'Admin Agent', 'LOCAL', 'SALES', '*45', '*46');
insert into dtAcRatv55102 (MnuNm, IdKyPd, IdRtnKyPd, rtnOptId, rtnOptExt, rtnOptDs)
values ('MENU1', '1', 'K1', '1', '101', 'Press 1 for sales'),
       ('MENU1', '2', 'K1', '2', '600', 'Press 2 for the queue');
insert into dtAcDnis55115 (PH, RtnId) values ('5550100', 'K1'), ('5550100', 'MENU1'), ('5550101', 'MENU1');
insert into dtAcStLs55108 (st) values ('NY'), ('FL');

-- Configuration rows the start-ups read
insert into dtCfCfgn35001 (IdLngge, srvlse, SpAccntDef, idSlsmn, iddc, CltTblByCmpngOn, CltTblDef, CltTblbkDef,
  CltDtilTblDef, CmpngDef, PymHrSls)
values ('01', '', 'LOCAL', '1', '1', 0, 'dtCtMstr10101', 'dtCtBckp10102', 'dtCtMstP10110', 'SALES', 0);
insert into dtCfCfGr35002 (tpMon, aMonKy, dshurl, tmShwSttusUsr, tmUpdSttusUsr) values (0, '', '', 5, 5);
-- The campaign carries its group's name: the desks write their campaign into their station row's GrpNm, which the
-- boards (zalvoVo's of the menu's group, miroZa's of the agent's group) match with the group
insert into dtcfCmpg35100 (Cmpng, SpAccNm, iddblsnmclt, iddblsnmcltbk, iddblsnmcltDtil)
values ('SALES', 'LOCAL', 'dtCtMstr10101', 'dtCtBckp10102', 'dtCtMstP10110');
insert into dtCfCpny35100 (nm) values ('Call Center');
insert into dtCmStff85125 (SlsmId, ntmIni, ntmFin, hPrc, hePrc) values ('001', '08:00:00', '17:00:00', 10, 15);

-- Status profile (dispositions); the programs read the profile '' unless a campaign sets one
insert into dtCfstts35108 (prfle, sttus, sttusClor)
values ('', 'SALE', '65280'), ('', 'NO ANSWER', '255'), ('', 'CALL BACK', '16776960');

-- Labels for language 01
insert into dtDcMstr45101 (IdLngge, fldnm, dsc)
values ('01', 'UsrdfndFld1', 'Field 1'), ('01', 'UsrdfndFld2', 'Field 2'), ('01', 'UsrdfndFld3', 'Field 3'),
       ('01', 'UsrdfndFld4', 'Field 4'), ('01', 'UsrdfndFld5', 'Field 5'), ('01', 'UsrdfndFld6', 'Field 6'),
       ('01', 'ph', 'Phone'), ('01', 'nm', 'Name'), ('01', 'addr', 'Address'), ('01', 'cty', 'City'),
       ('01', 'st', 'State'), ('01', 'LmtCr', 'Credit limit'), ('01', 'eml', 'E-mail');
-- The data dictionary of the customer table (list import)
insert into dtDcCfgn90001 (tblnm, dic) values ('dtCtMstr10101', 'dtDcMstr45101');

-- Admin menu options and profile
insert into dtMnOpgr95001 (grp, dsc, KeyOpt, idopt, idord, IdTp, ImgIdx, tagPrfle)
values ('ADMIN', 'Administration', 'A', 1, 1, 0, 0, 'P1');
insert into dtMnOpls95002 (grp, dsc, KeyOpt, ImgIdx, tagPrfle)
values ('A', 'Users', 'A1', 0, 'P1'), ('A', 'Queues', 'A2', 0, 'P1');
insert into dtPfSolP35250 (tagprfle, enbld) values ('P1', 1);

-- SIP account pointing at this machine; its answering machine's messages go under config/messages (the programs
-- run from config/ and make the folder at start-up)
insert into dtSpSrvr92101 (AccNm, SpAccntDef, Locdom, DomPrt, SpPrt, rptPrt, LgUsr, Pwd, DplyNm, vopSpPxy, vopSpOPxy,
  MsgRecPath, TtGrlLn, TtRngsToHngpOutss, LgUsrAcd, PwdAcd, TtGrlLnAcd, OnRgstrSipPxy, cdcG711U, vopEchoCncl, done)
values ('LOCAL', 'LOCAL', '127.0.0.1', '5060', 5060, 7000, '101', '101', 'Agent 101', '127.0.0.1', '',
  '.\\messages', '4', '6', '600', '600', '4', 1, 1, 1, 1);
-- Dial-plan signs (src "open|close") and the dial-plan columns they fill; one plan as the form's example
-- "<1>(xxxxxxxxxx){9}" is stored.
insert into dtSpDSrc92002 (src, FldSrc, FldRes, FldLng)
values ('<|>', 'strrtng', 'rtng', 'lngrtng'), ('(|)', 'strsb', '', 'sblng'), ('{|}', 'strtrk', 'trk', ''),
       ('[|]', 'strpre', 'pre', '');
insert into dtSpDpln92001 (dpln, AccNm, Enbld, RtngDscn, RtnExt, strrtng, rtng, lngrtng, strsb, sblng, strtrk, trk)
values ('<1>(xxxxxxxxxx){9}', 'LOCAL', 1, 1, 0, '<|>', '1', 1, '(|)', 10, '{|}', '9');

-- One customer, one CRM call-back
insert into dtCtMstr10101 (ph, nm, addr, cty, sttus) values ('5550123', 'Test Customer', '1 Main St', 'Springfield', '');
insert into dtCrAtty60100 (iddc, Sbjct, Nte, tpRlted, RltedNm, ph, nm, sttus, NtfTp, slsmn)
values ('CB1', 'Call back', 'Call the customer back', 'Customer', 'Test Customer', '5550123', 'Test Customer', 'CALL BACK',
  'Call', 'Admin Agent');

-- Menu (AlvaNor menu categories, items and option groups)
insert into dtRtOpGr75103 (KeyOpt, GRP, dsc, ImgIdx, MnuGrVsbld) values ('M1', 'FOOD', 'Food', 0, 1);
insert into dtRtMSze75104 (Dsc, grp, KeyOpt, Idsze) values ('Pizza', 'FOOD', 'M1', 'S1');
insert into dtRtCitm75109 (itmcd, sze, Itmds, Prc, qty, Grp, KeyOpt, szeId)
values ('I1', 'Regular', 'Pizza regular', '10', '1', 'FOOD', 'M1', 'S1');
