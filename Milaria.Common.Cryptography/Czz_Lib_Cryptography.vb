Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' 코드찾기의 암호화 컬럼과 검색어(Milaria.Common.DBCodeFind), 로그인 비밀번호(LoginWin)에 쓰는 AES 암호화/복호화와 SHA-512 해시.
''' 문자열은 UTF-8로 바꾼다. AES 암호문은 Base64, SHA-512는 16진수 대문자 128자(DB의 VARCHAR(128) 비밀번호와
''' 비교하는 값, SQL Server HASHBYTES 값을 16진 문자열로 바꾼 형식)로 돌려준다.
''' AES는 128비트 CBC로, 같은 값이 늘 같은 암호문이 되도록(DB에 저장된 값과 비교) 키와 IV를 설정
''' CryptographyKey(appSettings, 없으면 기본값)에서 만든다.
''' </summary>
Public Class Czz_Lib_Cryptography

    Private Const DefaultKey As String = "Milaria.Common.Cryptography"

    Private Shared Function CreateAes() As Aes
        Dim strKey As String = System.Configuration.ConfigurationManager.AppSettings("CryptographyKey")
        If String.IsNullOrEmpty(strKey) Then strKey = DefaultKey
        Dim abyHash() As Byte
        Using sha As SHA256 = SHA256.Create()
            abyHash = sha.ComputeHash(Encoding.UTF8.GetBytes(strKey))
        End Using
        Dim oAes As Aes = Aes.Create()
        oAes.KeySize = 128
        oAes.Mode = CipherMode.CBC
        oAes.Padding = PaddingMode.PKCS7
        oAes.Key = abyHash.Take(16).ToArray()
        oAes.IV = abyHash.Skip(16).ToArray()
        Return oAes
    End Function

    Public Shared Function GetAESEncrypt(ByVal pText As String) As String
        If String.IsNullOrEmpty(pText) Then Return ""
        Using oAes As Aes = CreateAes(), oEnc As ICryptoTransform = oAes.CreateEncryptor()
            Dim abyText() As Byte = Encoding.UTF8.GetBytes(pText)
            Return Convert.ToBase64String(oEnc.TransformFinalBlock(abyText, 0, abyText.Length))
        End Using
    End Function

    ''' <summary>
    ''' DB 값(DBNull 포함)을 그대로 받는다. 빈 값은 빈 문자열로 돌려준다.
    ''' </summary>
    Public Shared Function GetAESDecrypt(ByVal pValue As Object) As String
        If pValue Is Nothing OrElse IsDBNull(pValue) OrElse CStr(pValue) = "" Then Return ""
        Using oAes As Aes = CreateAes(), oDec As ICryptoTransform = oAes.CreateDecryptor()
            Dim abyData() As Byte = Convert.FromBase64String(CStr(pValue))
            Return Encoding.UTF8.GetString(oDec.TransformFinalBlock(abyData, 0, abyData.Length))
        End Using
    End Function

    Public Shared Function GetSHA512(ByVal pText As String) As String
        Using sha As SHA512 = SHA512.Create()
            Return BitConverter.ToString(sha.ComputeHash(Encoding.UTF8.GetBytes(If(pText, "")))).Replace("-", "")
        End Using
    End Function

End Class
