Option Strict On
Option Explicit On
''' <summary>
''' Values run 0 to 5 by position; inserting members shifts later ones.
''' </summary>
Public Enum NewCFParamType
    GUBUN_TY '검색항목
    TYPE_TY  '검색구분(On Change Key, Button Click)
    PAGE_SZ  '페이지 크기
    PAGE_NO  '페이지 번호
    VALUE    '검색조건
    NONE
End Enum
