-- Procedures of the common controls (MariaDB): the code find (Milaria.Common.DBCodeFind Czz_Ctl_DBCodeFind_Ctl), the paged code find
-- (Milaria.Common.DBCodeFind Czz_Ctl_DBPGCodeFind_Ctl) and the DB combo (Milaria.Common.DBCombo Czz_Ctl_DBCombo). Parameters are named as the controls pass
-- them, without '@'. Rows are written by the callers (tests insert their own). Safe to load again.

-- 공통 코드 (CD_GROUP 별 코드/명칭, DS_ENC = 암호화된 명칭, YN_USE 사용여부, DT_REG 등록일 yyyyMMdd)
CREATE TABLE IF NOT EXISTS CZZ_CTL_CODE (
  CD_GROUP      VARCHAR(10)  NOT NULL,
  CD_CODE       VARCHAR(20)  NOT NULL,
  DS_CODE       VARCHAR(100) NOT NULL,
  DS_ENC        VARCHAR(200) NOT NULL DEFAULT '',
  YN_USE        CHAR(1)      NOT NULL DEFAULT 'Y',
  DT_REG        CHAR(8)      NOT NULL DEFAULT '',
  PRIMARY KEY (CD_GROUP, CD_CODE)
);

DELIMITER //

-- 코드 찾기: TY_GUBUN 1 = 코드 앞부분, 2 = 명칭 포함; CN_ROW 건씩; MIN_VALUE = 다음찾기 기준(코드, 또는 명칭+코드)
DROP PROCEDURE IF EXISTS SCZZ_CODEFIND_SELECT //
CREATE PROCEDURE SCZZ_CODEFIND_SELECT(IN TY_GUBUN INT, IN CN_ROW INT, IN VALUE VARCHAR(100), IN MIN_VALUE VARCHAR(200),
                                      IN CD_GROUP VARCHAR(10))
BEGIN
  SELECT c.CD_CODE, c.DS_CODE, c.DS_ENC
    FROM CZZ_CTL_CODE c
   WHERE c.CD_GROUP = CD_GROUP
     AND ((TY_GUBUN = 1 AND c.CD_CODE LIKE CONCAT(IFNULL(VALUE, ''), '%')
                        AND c.CD_CODE > IFNULL(MIN_VALUE, ''))
       OR (TY_GUBUN = 2 AND c.DS_CODE LIKE CONCAT('%', IFNULL(VALUE, ''), '%')
                        AND CONCAT(c.DS_CODE, c.CD_CODE) > IFNULL(MIN_VALUE, '')))
   ORDER BY CASE WHEN TY_GUBUN = 1 THEN c.CD_CODE ELSE CONCAT(c.DS_CODE, c.CD_CODE) END
   LIMIT CN_ROW;
END //

-- 페이지 코드 찾기: TYPE_TY 'C' = 전체 건수, 'L' = PAGE_NO 페이지의 PAGE_SZ 건; CHK_YN 'Y' = 사용 코드만;
-- FR_DATE ~ TO_DATE (yyyyMMdd) 등록일 범위
DROP PROCEDURE IF EXISTS SCZZ_PGCODEFIND_SELECT //
CREATE PROCEDURE SCZZ_PGCODEFIND_SELECT(IN GUBUN_TY VARCHAR(1), IN TYPE_TY CHAR(1), IN PAGE_SZ INT, IN PAGE_NO INT,
                                        IN VALUE VARCHAR(100), IN CHK_YN CHAR(1), IN FR_DATE CHAR(8), IN TO_DATE CHAR(8))
BEGIN
  DECLARE nSkip INT DEFAULT (GREATEST(IFNULL(PAGE_NO, 1), 1) - 1) * PAGE_SZ;
  IF TYPE_TY = 'C' THEN
    SELECT COUNT(*) AS CT_CNT
      FROM CZZ_CTL_CODE c
     WHERE c.CD_GROUP = 'PG'
       AND (c.CD_CODE LIKE CONCAT(IFNULL(VALUE, ''), '%') OR c.DS_CODE LIKE CONCAT('%', IFNULL(VALUE, ''), '%'))
       AND (IFNULL(CHK_YN, '') <> 'Y' OR c.YN_USE = 'Y')
       AND c.DT_REG BETWEEN IFNULL(NULLIF(FR_DATE, ''), '00000000') AND IFNULL(NULLIF(TO_DATE, ''), '99999999');
  ELSE
    SELECT c.CD_CODE, c.DS_CODE, c.DT_REG
      FROM CZZ_CTL_CODE c
     WHERE c.CD_GROUP = 'PG'
       AND (c.CD_CODE LIKE CONCAT(IFNULL(VALUE, ''), '%') OR c.DS_CODE LIKE CONCAT('%', IFNULL(VALUE, ''), '%'))
       AND (IFNULL(CHK_YN, '') <> 'Y' OR c.YN_USE = 'Y')
       AND c.DT_REG BETWEEN IFNULL(NULLIF(FR_DATE, ''), '00000000') AND IFNULL(NULLIF(TO_DATE, ''), '99999999')
     ORDER BY c.CD_CODE
     LIMIT nSkip, PAGE_SZ;
  END IF;
END //

-- 콤보 목록: 0번 컬럼 코드, 1번 컬럼 명칭
DROP PROCEDURE IF EXISTS SCZZ_COMBO_SELECT //
CREATE PROCEDURE SCZZ_COMBO_SELECT(IN CD_GROUP VARCHAR(10))
BEGIN
  SELECT c.CD_CODE, c.DS_CODE
    FROM CZZ_CTL_CODE c
   WHERE c.CD_GROUP = CD_GROUP AND c.YN_USE = 'Y'
   ORDER BY c.CD_CODE;
END //

DELIMITER ;
