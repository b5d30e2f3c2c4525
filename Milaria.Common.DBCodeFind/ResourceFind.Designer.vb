Option Strict On
Option Explicit On

Namespace My.Resources
'''<summary>
'''  A strongly-typed resource class, for looking up localized strings, etc.
'''</summary>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"), _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
Friend Class ResourceFind

    Private Shared resourceMan As Global.System.Resources.ResourceManager

    Private Shared resourceCulture As Global.System.Globalization.CultureInfo

    <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
    Friend Sub New()
        MyBase.New()
    End Sub

    '''<summary>
    '''  Returns the cached ResourceManager instance used by this class.
    '''</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
        Get
            If Object.ReferenceEquals(resourceMan, Nothing) Then
                Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Milaria.Common.Resources", GetType(ResourceFind).Assembly)
                resourceMan = temp
            End If
            Return resourceMan
        End Get
    End Property

    '''<summary>
    '''  Overrides the current thread's CurrentUICulture property for all
    '''  resource lookups using this strongly typed resource class.
    '''</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
        Get
            Return resourceCulture
        End Get
        Set(ByVal value As Global.System.Globalization.CultureInfo)
            resourceCulture = value
        End Set
    End Property

    Friend Shared ReadOnly Property 배경_팝업_코드파인더() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("배경_팝업_코드파인더", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property 배경_팝업_코드파인더_bottom() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("배경_팝업_코드파인더_bottom", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property 배경_팝업_코드파인더_mid() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("배경_팝업_코드파인더_mid", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property 배경_팝업_코드파인더_top() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("배경_팝업_코드파인더_top", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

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

    Friend Shared ReadOnly Property 버튼_팝업_취소() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("버튼_팝업_취소", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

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

    Friend Shared ReadOnly Property 버튼_페이지전환_우1() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("버튼_페이지전환_우1", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property 버튼_페이지전환_우1_오버() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("버튼_페이지전환_우1_오버", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property 버튼_페이지전환_우2() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("버튼_페이지전환_우2", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property 버튼_페이지전환_우2_오버() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("버튼_페이지전환_우2_오버", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property 버튼_페이지전환_좌1() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("버튼_페이지전환_좌1", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property 버튼_페이지전환_좌1_오버() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("버튼_페이지전환_좌1_오버", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property 버튼_페이지전환_좌2() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("버튼_페이지전환_좌2", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property 버튼_페이지전환_좌2_오버() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("버튼_페이지전환_좌2_오버", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property 이미지_팝업_돋보기() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("이미지_팝업_돋보기", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
End Class
End Namespace
