Namespace GlobalLibrary

    ''' <summary>
    ''' 암호화 유형. 이름은 세 세대가 섞여 있고(None/AES/SHA512/AS_GiVEN, AES_128/TEXT_PLAIN,
    ''' AES_ENC/NONE_ENC/SHA_ENC), 컨트롤이 대화상자로 같은 값을 넘기므로 같은 처리를 하는 이름은 같은 값이다:
    ''' 입력값 그대로(0, 설정하지 않은 기본값), AES 암호화/복호화(1), SHA-512 해시 - 복호화 불가, 화면에는 가림(2).
    ''' </summary>
    Public Enum Czz_Enum_CryptographyType
        TEXT_PLAIN = 0      '입력값 그대로
        AS_GiVEN = TEXT_PLAIN
        SHA_ENC = TEXT_PLAIN
        AES_128 = 1         'AES 암호화/복호화
        AES = AES_128
        AES_ENC = AES_128
        SHA512 = 2          'SHA-512 해시 (화면에는 가림)
        NONE_ENC = SHA512
        None = SHA512
        SHA256 = 3          'SHA-256 해시
    End Enum

    Public Module _Library

        ''' <summary>
        ''' 1,000 단위 구분기호(,)를 넣는다. 소수점 아래 자릿수와 부호는 그대로 둔다: "-1234567.50" → "-1,234,567.50".
        ''' 숫자가 아니면 받은 값을 그대로 돌려준다.
        ''' </summary>
        Public Function AmtCommaAdd(ByVal pValue As Object) As String
            Dim strValue As String = Convert.ToString(pValue, Globalization.CultureInfo.InvariantCulture).Replace(",", "").Trim()
            Dim decValue As Decimal
            If Not Decimal.TryParse(strValue, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, decValue) Then
                Return Convert.ToString(pValue)
            End If
            Dim intDot As Integer = strValue.IndexOf(".")
            Dim intDecimals As Integer = If(intDot < 0 Or strValue.ToUpper.Contains("E"), 0, strValue.Length - intDot - 1)
            Return decValue.ToString("N" & intDecimals, Globalization.CultureInfo.InvariantCulture)
        End Function

        ''' <summary>
        ''' 1,000 단위 구분기호(,)를 뺀다: "-1,234.5" → "-1234.5".
        ''' </summary>
        Public Function AmtCommaMinus(ByVal pValue As String) As String
            Return pValue.Replace(",", "")
        End Function

        ''' <summary>
        ''' 숫자로만 되어 있으면 True. pAllowDecimal이면 소수점 하나를, pAllowChars의 문자(예: "-")를 함께 허용한다.
        ''' 빈 값은 False.
        ''' </summary>
        Public Function CheckNumeric(ByVal pValue As String, ByVal pAllowDecimal As Boolean, ByVal pAllowChars As String) As Boolean
            Dim boolDot As Boolean = False
            If String.IsNullOrEmpty(pValue) Then Return False
            For Each chValue As Char In pValue
                If Char.IsDigit(chValue) Then Continue For
                If pAllowDecimal And chValue = "."c And Not boolDot Then
                    boolDot = True
                    Continue For
                End If
                If pAllowChars IsNot Nothing AndAlso pAllowChars.IndexOf(chValue) >= 0 Then Continue For
                Return False
            Next
            Return True
        End Function

        ''' <summary>
        ''' 숫자만 남긴다: "123-45" → "12345".
        ''' </summary>
        Public Function RetrunOnlyNumeric(ByVal pData As String) As String
            Dim RetVal As String = ""
            For ntmp As Integer = 0 To pData.Length - 1
                If Char.IsNumber(pData.Chars(ntmp)) = True Then
                    RetVal = RetVal & pData.Chars(ntmp)
                End If
            Next
            Return RetVal
        End Function

    End Module

End Namespace
