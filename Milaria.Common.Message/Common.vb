''' <summary>
''' The first seven members carry no explicit values, so they are numbered 0 to 6 in declaration
''' order. Inserting or reordering one of them shifts the value of every member after it, which
''' breaks any integer that was stored or compared. The names after OkHold are other names of a
''' button set (MsgBox style names: an icon style shows OK only); the dialog has no icon.
''' </summary>
Public Enum MsgBoxType_enum
    ''' <summary>
    ''' The values start at zero, so OKCancel is 0 and is also the value of a MsgBoxType_enum
    ''' variable that is declared but never assigned.
    ''' </summary>
    OKCancel    '확인/취소 메시지 박스
    OKOnly      '확인 메시지 박스
    RetryCancel '재시도/취소 메시지 박스
    YesNo       '예/아니오 메시지 박스
    YesNoCancel '예/아니오/취소 메시지 박스
    ''' <summary>
    ''' OpenSaveCancel is 5 and OkHold is 6; these are the last two values set by position, and
    ''' every alias below reuses one of the values 1 or 3.
    ''' </summary>
    OpenSaveCancel '열기/발송/취소 메시지 박스 
    OkHold      '확인/보류 메시지 박스
    ''' <summary>
    ''' Each alias takes its value from a member name rather than a literal, so it moves with that
    ''' member. For example, Critical is 1 because OKOnly is second, and Question_msg is 3 because
    ''' YesNo is fourth. An alias compares equal to its target, so Select Case or ToString cannot
    ''' tell Critical apart from OKOnly.
    ''' </summary>
    vbOKOnly = OKOnly           '확인 메시지 박스
    Information = OKOnly        '정보 - 확인 메시지 박스
    Info_msg = OKOnly           '정보 - 확인 메시지 박스
    Tick_Mark = OKOnly          '정보 - 확인 메시지 박스
    Critical = OKOnly           '오류 - 확인 메시지 박스
    ExceptionMsgBox = OKOnly    '오류 - 확인 메시지 박스
    Exclamation = OKOnly        '경고 - 확인 메시지 박스
    ExclamationPoint = OKOnly   '경고 - 확인 메시지 박스
    Msg_Warning = OKOnly        '경고 - 확인 메시지 박스
    W = OKOnly                  '경고 - 확인 메시지 박스
    ''' <summary>
    ''' Question_msg is the only alias of YesNo, and no alias points at OKCancel, RetryCancel,
    ''' YesNoCancel, OpenSaveCancel or OkHold.
    ''' </summary>
    Question_msg = YesNo        '질문 - 예/아니오 메시지 박스
End Enum

''' <summary>
''' Each member has an explicit value from 0 to 26, so reordering the lines leaves the values
''' unchanged. A new member needs an unused value, because a duplicate would make two names
''' compare equal.
''' </summary>
Public Enum MessageType_enum
    ''' <summary>
    ''' SELECT_OK is 0, so it is also the default of an unassigned MessageType_enum variable.
    ''' </summary>
    SELECT_OK = 0   'ok외 조회 안됨
    SELECT_ERROR = 1    '조회실패
    SAVE_OK = 2         '저장완료
    SAVE_ERROR = 3      '저장실패
    DELETE_OK = 4       '삭제완료
    DELETE_ERROR = 5    '삭제실패
    WORK_OK = 6         '작업 성공  
    WORK_ERROR = 7      '작업실패 
    USER_DEFINE_OK = 8  '관리자가 정의한 불러오기 성공 
    USER_DEFINE_ERROR = 9 '관리자가 정의한 불러오기 실패 
    CONFIRM = 10 '묻기
    TYPE_CONFLICT_ERROR = 11 '형식 오류
    CONDITION_ERROR = 12 '지정조건 오류
    ''' <summary>
    ''' Unlike the aliases in MsgBoxType_enum, Information, Info and Info_msg are three distinct
    ''' values (13, 14 and 15). Code that tests for Information will not match Info, so each name
    ''' that callers pass needs its own handling.
    ''' </summary>
    Information = 13    '알림
    Info = 14           '알림
    Info_msg = 15       '알림
    ''' <summary>
    ''' Warning (16) and Alert (17) are distinct values, and CONFIRM (10) and Question (22) are
    ''' distinct values too, even though their comments describe the same kind of message.
    ''' </summary>
    Warning = 16        '경고
    Alert = 17          '경고
    Msg_DateError = 18  '날짜 오류
    Error_ = 19         '오류
    Exception = 20      '예외
    Stop_ = 21          '중지
    Question = 22       '묻기
    YNmessage = 23      '예/아니오 묻기
    OnlyYes = 24        '확인
    ProgramsConstruct = 25  '프로그램 구성(성능 측정)
    ''' <summary>
    ''' The highest value is 26, so a new member that takes the next free number would get 27.
    ''' </summary>
    PurchasePrice_Price_Confirm = 26 '입력값 확인
End Enum

''' <summary>
''' The GeneratedCode attribute marks the class as produced by the resource builder tool, and
''' DebuggerNonUserCode makes the debugger step over its members.
''' </summary>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"), _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
Class Resources

    ''' <summary>
    ''' The manager is created lazily on the first read of ResourceManager and is then reused by
    ''' every bitmap property. There is no lock, so two threads reading it for the first time may
    ''' each build one, and the later assignment is the one kept; both load the same base name.
    ''' </summary>
    Private Shared resourceMan As Global.System.Resources.ResourceManager

    ''' <summary>
    ''' The culture stays Nothing until Culture is set, and ResourceManager.GetObject treats a
    ''' Nothing culture as the current UI culture.
    ''' </summary>
    Private Shared resourceCulture As Global.System.Globalization.CultureInfo

    ''' <summary>
    ''' Every other member is Shared, so an instance is never needed to read a resource.
    ''' </summary>
    Friend Sub New()
        MyBase.New()
    End Sub

    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
        Get
            If Object.ReferenceEquals(resourceMan, Nothing) Then
                ' The base name must match the name of the embedded .resources file in this
                ' assembly. If it does not, the first GetObject call throws
                ' MissingManifestResourceException rather than returning Nothing.
                Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Milaria.Common.Resources", GetType(Resources).Assembly)
                resourceMan = temp
            End If
            Return resourceMan
        End Get
    End Property

    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
        Get
            Return resourceCulture
        End Get
        Set(ByVal value As Global.System.Globalization.CultureInfo)
            ' Because the field is Shared, a new culture applies to every later lookup by every
            ' property in the class, not just to one caller.
            resourceCulture = value
        End Set
    End Property

    Friend Shared ReadOnly Property 알림창_배경() As System.Drawing.Bitmap
        Get
            ' GetObject returns Nothing when the key is absent, and CType then passes Nothing
            ' through. If the entry exists but is not a Bitmap, CType throws InvalidCastException.
            Dim obj As Object = ResourceManager.GetObject("알림창_배경", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    ''' <summary>
    ''' The lookup key is the string literal, not the property name, so renaming the property leaves
    ''' the lookup unchanged, while changing the literal needs a matching resource entry.
    ''' </summary>
    Friend Shared ReadOnly Property 메시지박스_스몰() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("메시지박스_스몰", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    ''' <summary>
    ''' The names in this block come in pairs, such as 팝업버튼_자세히 and 팝업버튼_자세히_오버. Each name of a pair
    ''' reads its own key, so a missing entry for one leaves the other unaffected.
    ''' </summary>
    Friend Shared ReadOnly Property 팝업버튼_자세히() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("팝업버튼_자세히", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend Shared ReadOnly Property 팝업버튼_자세히_오버() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("팝업버튼_자세히_오버", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend Shared ReadOnly Property 팝업버튼_간단히() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("팝업버튼_간단히", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend Shared ReadOnly Property 팝업버튼_간단히_오버() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("팝업버튼_간단히_오버", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    ''' <summary>
    ''' 팝업버튼_발송 and 팝업버튼_발송_오버 read different keys from 팝업버튼_발송1 and 팝업버튼_발송_오버1 further down, so an
    ''' image replaced under one key does not change what the other property returns.
    ''' </summary>
    Friend Shared ReadOnly Property 팝업버튼_발송() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("팝업버튼_발송", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend Shared ReadOnly Property 팝업버튼_발송_오버() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("팝업버튼_발송_오버", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend Shared ReadOnly Property 팝업버튼_예() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("팝업버튼_예", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend Shared ReadOnly Property 팝업버튼_예_오버() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("팝업버튼_예_오버", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend Shared ReadOnly Property 팝업버튼_아니오() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("팝업버튼_아니오", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend Shared ReadOnly Property 팝업버튼_아니오_오버() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("팝업버튼_아니오_오버", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    ''' <summary>
    ''' This is the last pair that starts with 팝업버튼_ before the 버튼_팝업_ pairs begin; the two sets use
    ''' different keys even where the words after the prefix are alike.
    ''' </summary>
    Friend Shared ReadOnly Property 팝업버튼_다시시도() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("팝업버튼_다시시도", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend Shared ReadOnly Property 팝업버튼_다시시도_오버() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("팝업버튼_다시시도_오버", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    ''' <summary>
    ''' Like the 팝업버튼_ properties, each 버튼_팝업_ property here has a matching _오버 property with its
    ''' own key.
    ''' </summary>
    Friend Shared ReadOnly Property 버튼_팝업_검색하기() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("버튼_팝업_검색하기", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend Shared ReadOnly Property 버튼_팝업_검색하기_오버() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("버튼_팝업_검색하기_오버", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend Shared ReadOnly Property 버튼_팝업_보류() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("버튼_팝업_보류", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend Shared ReadOnly Property 버튼_팝업_보류_오버() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("버튼_팝업_보류_오버", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend Shared ReadOnly Property 버튼_팝업_취소() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("버튼_팝업_취소", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    ''' <summary>
    ''' Each Get calls GetObject again and keeps nothing in a field of this class, so what one call
    ''' returns is not stored here for the next.
    ''' </summary>
    Friend Shared ReadOnly Property 버튼_팝업_취소_오버() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("버튼_팝업_취소_오버", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend Shared ReadOnly Property 버튼_팝업_확인() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("버튼_팝업_확인", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend Shared ReadOnly Property 버튼_팝업_확인_오버() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("버튼_팝업_확인_오버", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend Shared ReadOnly Property 버튼_팝업_닫기() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("버튼_팝업_닫기", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend Shared ReadOnly Property 버튼_팝업_닫기_오버() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("버튼_팝업_닫기_오버", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    ''' <summary>
    ''' 배경_팝업_코드파인더 and 배경 are single entries with no _오버 counterpart.
    ''' </summary>
    Friend Shared ReadOnly Property 배경_팝업_코드파인더() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("배경_팝업_코드파인더", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property 배경() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("배경", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    ''' <summary>
    ''' The suffix 1 is part of the key string, so this property and 팝업버튼_발송_오버 look up two separate
    ''' entries.
    ''' </summary>
    Friend Shared ReadOnly Property 팝업버튼_발송_오버1() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("팝업버튼_발송_오버1", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    Friend Shared ReadOnly Property 팝업버튼_발송1() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("팝업버튼_발송1", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    ''' <summary>
    ''' 팝업버튼_오류전송 and 팝업버튼_오류전송_오버 follow the same pattern: a missing key gives Nothing, and an
    ''' entry of the wrong type throws InvalidCastException.
    ''' </summary>
    Friend Shared ReadOnly Property 팝업버튼_오류전송() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("팝업버튼_오류전송", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
    ''' <summary>
    ''' This property ends the class; a new image needs both a resource entry and a property whose
    ''' literal matches that entry's key.
    ''' </summary>
    Friend Shared ReadOnly Property 팝업버튼_오류전송_오버() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("팝업버튼_오류전송_오버", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
End Class
