-- Sample rows for the start command and a hand-run login (site TELTAVAN). Loaded by run.sh after db/*.sql;
-- REPLACE keeps it safe to load again. Users: ADMIN (one department) and HONG (three), password "milaria1".

REPLACE INTO CZZ_CORP (CD_CORP, DS_CORP) VALUES
  ('C01', '텔타반'), ('C02', '텔타반물산');

REPLACE INTO CZZ_DEPT (CD_DEPT, DS_DEPT, CD_CORP, CD_LOGIN_DEPT) VALUES
  ('D100', '경영지원팀', 'C01', 'D100'), ('D200', '영업팀', 'C01', 'D200'), ('D300', '생산팀', 'C02', 'D300');

REPLACE INTO CZZ_SECURITY (CD_SECURITY, DS_SECURITY, LN_PWD_DAYS) VALUES
  ('S1', '일반', 90), ('S9', '관리자', 30);

REPLACE INTO CZZ_USER (ID_USER, DS_HNAME, NO_PASSWORD, YN_LOGINDENY, CD_SECURITY) VALUES
  ('ADMIN', '관리자', SHA2('milaria1', 512), 'N', 'S9'),
  ('HONG',  '홍길동', SHA2('milaria1', 512), 'N', 'S1');

REPLACE INTO CZZ_USERDEPT (ID_USER, CD_DEPT, NO_ORDER) VALUES
  ('ADMIN', 'D100', 1),
  ('HONG', 'D200', 1), ('HONG', 'D100', 2), ('HONG', 'D300', 3);

REPLACE INTO CZZ_MODULE (CD_MODULE, NM_MODULE, CD_SYSTEM, NO_ORDER) VALUES
  ('CZZ', '공통', 'CZ', 1), ('CHR', '인사', 'CH', 1), ('CSD', '영업', 'CS', 1);

REPLACE INTO CZZ_EXEMODULE (CD_MODULE, buildNumber) VALUES
  ('Loginver', 1), ('UpdateProcessorVer', 1);

REPLACE INTO CZZ_COMCONFIG (CD_MODULE, NO_PORT, DS_HOST) VALUES
  ('CZZ', 80, '127.0.0.1');

REPLACE INTO CZZ_COMLIST (CD_MODULE, DS_OBJECTURI, DS_TYPE) VALUES
  ('CZZ', 'Czz_Biz_Common_Select.rem',       'Milaria.Business.Czz_Biz_Common_Select, Milaria.Business.CommonCom'),
  ('CZZ', 'Czz_Biz_Authority_Select.rem',    'Milaria.Business.Czz_Biz_Authority_Select, Milaria.Business.CommonCom'),
  ('CZZ', 'Czz_Biz_AlarmMessage_Select.rem', 'Milaria.Business.Czz_Biz_AlarmMessage_Select, Milaria.Business.CommonCom'),
  ('CZZ', 'Czz_Biz_UserAuth_Select.rem',     'Milaria.Business.Czz_Biz_UserAuth_Select, Milaria.Business.CommonCom'),
  ('CZZ', 'Czz_Biz_EisUserAuth_Select.rem',  'Milaria.Business.Czz_Biz_EisUserAuth_Select, Milaria.Business.CommonCom'),
  ('CZZ', 'Czz_Biz_GetDate_Select.rem',      'Milaria.Business.Czz_Biz_GetDate_Select, Milaria.Business.CommonCom'),
  ('CZZ', 'Czz_Biz_Config_Select.rem',       'Milaria.Business.Czz_Biz_Config_Select, Milaria.Business.CommonCom'),
  ('CZZ', 'Czz_Biz_CodeFind_Select.rem',     'Milaria.Business.Czz_Biz_CodeFind_Select, Milaria.Business.CommonCom'),
  ('CZZ', 'Czz_Biz_PostCode_Select.rem',     'Milaria.Business.Czz_Biz_PostCode_Select, Milaria.Business.CommonCom'),
  ('CZZ', 'Czz_Biz_Get_Token.rem',           'Milaria.Business.Czz_Biz_Get_Token, Milaria.Business.CommonCom'),
  ('CZZ', 'Czz_Biz_RmtObjList.rem',          'Milaria.Business.Czz_Biz_RmtObjList, Milaria.Business.RmtObjListCom'),
  ('CZZ', 'Czz_Biz_FormTrace_Save.rem',      'Milaria.Business.Czz_Biz_FormTrace_Save, Milaria.Business.TraceCom'),
  ('CZZ', 'Czz_Biz_FormTrace_Select.rem',    'Milaria.Business.Czz_Biz_FormTrace_Select, Milaria.Business.TraceCom');

REPLACE INTO CZZ_DEPLOYEMGT (CD_SYSTEM, NM_ASSEMBLY, NO_BUILD, DT_DEPLOY) VALUES
  ('DZ', 'Milaria.Forms', 1, '2024-01-02 09:00:00');

REPLACE INTO CZZ_FORM (ID_FORM, CD_MODULE, NM_FORM, NM_CAPTURE) VALUES
  ('CZZ_FRM_USER', 'CZZ', '공통/사용자 관리', '사용자관리');

REPLACE INTO CZZ_USERGROUP (ID_USER, ID_GROUP) VALUES
  ('ADMIN', 'G_ADMIN'), ('HONG', 'G_USER');

REPLACE INTO CZZ_AUTHORITY (ID_GROUP, ID_FORM, GR_SEARCH, TY_AUTH) VALUES
  ('G_ADMIN', 'CZZ_FRM_USER', 'ALL', 'W'), ('G_USER', 'CZZ_FRM_USER', 'DEPT', 'R');

-- FTP server of the file attachment (stubs/Ftp), read through the user's authority row (NO_FTPIP..NO_FTPPWD)
REPLACE INTO CZZ_USERINFO (ID_USER, CD_INFO, DS_VALUE) VALUES ('*','NO_FTPIP','127.0.0.1'),('*','NO_FTPPORT','2121'),('*','NO_FTPID','milaria'),('*','NO_FTPPWD','milaria');
