''' <summary>
''' Holds one search parameter as a name paired with a NewCFParamType. The constructor sets both
''' values and the properties allow either to be replaced later. NewCodeFindParameters stores these
''' objects and compares their ParamType values to reject duplicates.
''' </summary>
Public Class NewCodeFindParameter

    Private _ParamName As String
    Private _ParamType As NewCFParamType

    Public Property ParamName() As String
        Get
            Return _ParamName
        End Get
        Set(ByVal value As String)
            _ParamName = value
        End Set
    End Property
    Public Property ParamType() As NewCFParamType
        Get
            Return _ParamType
        End Get
        Set(ByVal value As NewCFParamType)
            _ParamType = value
        End Set
    End Property
    Public Sub New(ByVal paramName As String, ByVal paramType As NewCFParamType)
        _ParamName = paramName
        _ParamType = paramType
    End Sub


End Class
