-- Stored procedures called by zalvoVo (the ACD); DEx2Phone calls the last three too.
set sql_mode = 'NO_ENGINE_SUBSTITUTION';
delimiter //

drop procedure if exists spGetSQLAgentsttsSttn70101ForAcd //
create procedure spGetSQLAgentsttsSttn70101ForAcd(in p_GrpNm varchar(80))
  select * from dtLmSttn70101 where Sttus <> 'Off line' and oln <> 0 and GrpNm = p_GrpNm //

drop procedure if exists spGetSQLlstdtCfstts35108 //
create procedure spGetSQLlstdtCfstts35108(in p_prfle varchar(60))
  select prfle, sttus, sttusClor from dtCfstts35108 where prfle = p_prfle order by sttus //

drop procedure if exists spGetSQLSpAcRatv55102 //
create procedure spGetSQLSpAcRatv55102(in p_IdRtnKyPd varchar(15))
  select * from dtAcRatv55102 where IdRtnKyPd = p_IdRtnKyPd //

drop procedure if exists spGetSQLSpDnis55115 //
create procedure spGetSQLSpDnis55115(in p_RtnId varchar(60))
  select * from dtAcDnis55115 where RtnId = p_RtnId //

delimiter ;
