-- Test-only code-find procedure for tests/Milaria.Tests.VB/ControlTests.vb: the code column DS_ENC holds AES
-- ciphertext (CD_GROUP's rows of CZZ_CTL_CODE), searched and paged by the encrypted @VALUE and @MIN_VALUE.
DELIMITER //
DROP PROCEDURE IF EXISTS SCZZ_TEST_ENC_CODEFIND //
CREATE PROCEDURE SCZZ_TEST_ENC_CODEFIND(IN TY_GUBUN INT, IN CN_ROW INT, IN VALUE VARCHAR(200), IN MIN_VALUE VARCHAR(200),
                                        IN CD_GROUP VARCHAR(10))
BEGIN
  SELECT c.DS_ENC, c.DS_CODE FROM CZZ_CTL_CODE c
   WHERE c.CD_GROUP = CD_GROUP AND c.DS_ENC LIKE CONCAT(IFNULL(VALUE, ''), '%') AND c.DS_ENC > IFNULL(MIN_VALUE, '')
   ORDER BY c.DS_ENC LIMIT CN_ROW;
END //
DELIMITER ;
