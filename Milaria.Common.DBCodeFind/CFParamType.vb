Option Strict On
Option Explicit On
''' <summary>
''' Members take values 0 to 4 by position, so reordering renumbers them.
''' </summary>
Public Enum CFParamType
    TY_GUBUN   '요청구분
    CN_ROW     '행번호
    VALUE      '검색조건
    MIN_VALUE
    NONE       '해당없음
End Enum
