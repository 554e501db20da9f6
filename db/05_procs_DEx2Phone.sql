-- Stored procedures called only by DEx2Phone (the others are in the miroZa and zalvoVo files).
set sql_mode = 'NO_ENGINE_SUBSTITUTION';
delimiter //

drop procedure if exists spGetSQLLstdtAcDnis55115 //
create procedure spGetSQLLstdtAcDnis55115()
  select PH, RtnId from dtAcDnis55115 //

drop procedure if exists spGetlogdurcllsttonMondtLmSttc70103 //
create procedure spGetlogdurcllsttonMondtLmSttc70103(in p_hstnm varchar(80), in p_dt varchar(8))
  select hstnm, tmLgSt, tmLgEn, tmLgDur, ttlg, ttlgDur, prmlgDur, dt, id from dtLmSttc70103
  where hstnm = p_hstnm and dt = p_dt //

drop procedure if exists SpUpdatedLgnDurCStLm //
create procedure SpUpdatedLgnDurCStLm(in p_hstnm varchar(80), in p_dt varchar(8), in p_tmLgSt varchar(8),
  in p_tmLgEn varchar(8), in p_tmLgDur varchar(8), in p_ttlg int, in p_ttlgDur varchar(8), in p_prmlgDur varchar(8))
  update dtLmSttc70103 set tmLgSt = p_tmLgSt, tmLgEn = p_tmLgEn, tmLgDur = p_tmLgDur, ttlg = p_ttlg,
    ttlgDur = p_ttlgDur, prmlgDur = p_prmlgDur
  where hstnm = p_hstnm and dt = p_dt //

-- Holidays: every year's (Prptl set) or one year's.
drop procedure if exists spGetSQLHllydaysdtCrHlDt60234 //
create procedure spGetSQLHllydaysdtCrHlDt60234(in p_dd varchar(2), in p_mm varchar(2), in p_Prptl bit)
  select yy, mm, dd, Prptl, dt from dtCrHlDt60234 where dd = p_dd and mm = p_mm and Prptl = p_Prptl //

drop procedure if exists spGetSQLHllydays2yydtCrHlDt60234 //
create procedure spGetSQLHllydays2yydtCrHlDt60234(in p_dd varchar(2), in p_mm varchar(2), in p_yy varchar(4))
  select yy, mm, dd, Prptl, dt from dtCrHlDt60234 where dd = p_dd and mm = p_mm and yy = p_yy //

delimiter ;
