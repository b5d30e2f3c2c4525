Namespace My.Resources

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Milaria.Common.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property 메시지박스_스몰() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("메시지박스_스몰", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property 배경() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("배경", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property 알림창_배경() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("알림창_배경", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property 배경_팝업_코드파인더() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("배경_팝업_코드파인더", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property 버튼_팝업_검색하기() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("버튼_팝업_검색하기", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property 버튼_팝업_검색하기_오버() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("버튼_팝업_검색하기_오버", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property 버튼_팝업_닫기() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("버튼_팝업_닫기", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property 버튼_팝업_닫기_오버() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("버튼_팝업_닫기_오버", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property 버튼_팝업_취소() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("버튼_팝업_취소", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property 버튼_팝업_취소_오버() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("버튼_팝업_취소_오버", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property 버튼_팝업_확인() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("버튼_팝업_확인", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property 버튼_팝업_확인_오버() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("버튼_팝업_확인_오버", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property 팝업버튼_간단히() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("팝업버튼_간단히", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property 팝업버튼_간단히_오버() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("팝업버튼_간단히_오버", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property 팝업버튼_다시시도() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("팝업버튼_다시시도", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property 팝업버튼_다시시도_오버() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("팝업버튼_다시시도_오버", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property 팝업버튼_아니오() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("팝업버튼_아니오", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property 팝업버튼_아니오_오버() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("팝업버튼_아니오_오버", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property 팝업버튼_예() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("팝업버튼_예", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property 팝업버튼_예_오버() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("팝업버튼_예_오버", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property 팝업버튼_자세히() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("팝업버튼_자세히", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property 팝업버튼_자세히_오버() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("팝업버튼_자세히_오버", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property 팝업버튼_오류전송() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("팝업버튼_오류전송", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property 팝업버튼_오류전송_오버() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("팝업버튼_오류전송_오버", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property 팝업버튼_발송() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("팝업버튼_발송", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property 팝업버튼_발송_오버() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("팝업버튼_발송_오버", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property 버튼_팝업_보류() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("버튼_팝업_보류", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property 버튼_팝업_보류_오버() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("버튼_팝업_보류_오버", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property
    End Module

End Namespace
