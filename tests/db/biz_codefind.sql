-- Test-only code-find procedure for tests/Milaria.Tests.VB/BusinessRemotingTests.vb (Czz_Biz_CodeFind_Select),
-- following the code-find protocol: @TY_GUBUN (1 = by code, 2 = by name), @CN_ROW rows per page, @VALUE search text,
-- @MIN_VALUE next-page key (last code, or name + code), then the caller's own filters; col 1 = code, col 2 = name.
DELIMITER //
DROP PROCEDURE IF EXISTS SCZZ_TEST_DEPT_CODEFIND //
CREATE PROCEDURE SCZZ_TEST_DEPT_CODEFIND(IN TY_GUBUN VARCHAR(1), IN CN_ROW INT, IN VALUE VARCHAR(100), IN MIN_VALUE VARCHAR(100), IN CD_CORP VARCHAR(10))
BEGIN
  IF TY_GUBUN = '2' THEN
    SELECT d.CD_CORP, d.CD_DEPT, d.DS_DEPT FROM CZZ_DEPT d
     WHERE d.CD_CORP = CD_CORP AND d.DS_DEPT LIKE CONCAT('%', VALUE, '%') AND CONCAT(d.DS_DEPT, d.CD_DEPT) > IFNULL(MIN_VALUE, '')
     ORDER BY d.DS_DEPT, d.CD_DEPT LIMIT CN_ROW;
  ELSE
    SELECT d.CD_CORP, d.CD_DEPT, d.DS_DEPT FROM CZZ_DEPT d
     WHERE d.CD_CORP = CD_CORP AND d.CD_DEPT LIKE CONCAT(VALUE, '%') AND d.CD_DEPT > IFNULL(MIN_VALUE, '')
     ORDER BY d.CD_DEPT LIMIT CN_ROW;
  END IF;
END //
DELIMITER ;
