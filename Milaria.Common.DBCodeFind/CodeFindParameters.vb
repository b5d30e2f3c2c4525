' Keeps a small set of named parameters, each tagged with a CFParamType, where no two parameters
' may share a type. The public Add replaces the whole set with exactly four name/type pairs. If
' two of them share a type, it restores the previous set and throws. The private Add overloads
' append a single parameter and then check. Enumeration yields the stored CodeFindParameter
' objects in insertion order.
Option Explicit On 
Option Strict On

Public Class CodeFindParameters : Implements System.Collections.IEnumerable
    Private _Params As New System.Collections.ArrayList

    Public ReadOnly Property Count() As Integer
        Get
            Return _Params.Count
        End Get
    End Property

    Public Sub Clear()
        _Params.Clear()
    End Sub

    ''' <summary>
    ''' Appends first and validates the whole list afterwards, so the check sees the new item
    ''' alongside every existing one.
    ''' </summary>
    Private Overloads Sub Add(ByVal paramName As String, ByVal paramType As CFParamType)
        _Params.Add(New CodeFindParameter(paramName, paramType))
        If AddCheck() = False Then
            Throw New System.Exception("같은 Parameter Type일수 없습니다.")
        End If
    End Sub

    Private Overloads Sub Add(ByVal param As CodeFindParameter)
        _Params.Add(param)
        If AddCheck() = False Then
            Throw New System.Exception("같은 Parameter Type일수 없습니다.")
        End If
    End Sub

    Public Overloads Sub Add(ByVal pName1 As String, ByVal pType1 As CFParamType, ByVal pName2 As String, ByVal pType2 As CFParamType, ByVal pName3 As String, ByVal pType3 As CFParamType, ByVal pName4 As String, ByVal pType4 As CFParamType)
        ' Clone is shallow, so restoring puts back the same CodeFindParameter objects that were
        ' stored before the call.
        Dim previous As System.Collections.ArrayList = CType(_Params.Clone(), System.Collections.ArrayList)
        _Params.Clear()
        _Params.Add(New CodeFindParameter(pName1, pType1))
        _Params.Add(New CodeFindParameter(pName2, pType2))
        _Params.Add(New CodeFindParameter(pName3, pType3))
        _Params.Add(New CodeFindParameter(pName4, pType4))
        ' The check runs only after all four are stored, so when it throws, the previous
        ' set is put back first.
        If AddCheck() = False Then
            _Params.Clear()
            _Params.AddRange(previous)
            Throw New System.Exception("같은 Parameter Type일수 없습니다.")
        End If
    End Sub

    ''' <summary>
    ''' Tests each pair once with i &lt; j; for types A, B, A it returns False at i = 0, j = 2. An
    ''' empty or single-item list returns True.
    ''' </summary>
    Private Function AddCheck() As Boolean
        Dim i, j As Integer

        For i = 0 To _Params.Count - 1
            For j = i + 1 To _Params.Count - 1
                If CType(_Params.Item(i), CodeFindParameter).ParamType = CType(_Params.Item(j), CodeFindParameter).ParamType Then
                    Return False
                End If
            Next
        Next

        Return True
    End Function

    ''' <summary>
    ''' Items come back as Object and must be cast to CodeFindParameter.
    ''' </summary>
    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return _Params.GetEnumerator
    End Function

End Class

''' <summary>
''' Both properties are settable, and setting ParamType on an item already in a CodeFindParameters
''' list does not run AddCheck again.
''' </summary>
Public Class CodeFindParameter
    Private _ParamName As String
    Private _ParamType As CFParamType

    Public Property ParamName() As String
        Get
            Return _ParamName
        End Get
        Set(ByVal Value As String)
            _ParamName = Value
        End Set
    End Property

    Public Property ParamType() As CFParamType
        Get
            Return _ParamType
        End Get
        Set(ByVal Value As CFParamType)
            _ParamType = Value
        End Set
    End Property

    Public Sub New(ByVal paramName As String, ByVal paramType As CFParamType)
        _ParamName = paramName
        _ParamType = paramType
    End Sub

End Class
