' Keeps an ordered list of NewCodeFindParameter objects in which no two entries may share a
' ParamType. The public five-pair Add replaces the whole list at once and then calls AddCheck,
' restoring the earlier list when a type repeats. Count, Clear and enumeration read or reset the
' same ArrayList. Enumeration yields entries in insertion order, so callers see the first through
' fifth pair in the order they were passed.
Imports System
Imports System.Collections
Imports Microsoft.VisualBasic


Public Class NewCodeFindParameters
    Implements IEnumerable
        Private _Params As ArrayList

        Public Sub New()
            _Params = New ArrayList()
        End Sub

        Public ReadOnly Property Count() As Integer
            Get
                Return _Params.Count
            End Get
        End Property

        Public Sub Clear()
            _Params.Clear()
        End Sub

        Private Sub Add(ByVal paramName As String, ByVal paramType As NewCFParamType)
            _Params.Add(New NewCodeFindParameter(paramName, paramType))

            If AddCheck() = False Then Throw New Exception("같은 Parameter Type일수 없습니다.")
        End Sub

        Private Sub Add(ByVal param As NewCodeFindParameter)
            _Params.Add(param)

            If AddCheck() = False Then Throw New Exception("같은 Parameter Type일수 없습니다.")
        End Sub

        Public Sub Add(ByVal pName1 As String, ByVal pType1 As NewCFParamType, _
                       ByVal pName2 As String, ByVal pType2 As NewCFParamType, _
                       ByVal pName3 As String, ByVal pType3 As NewCFParamType, _
                       ByVal pName4 As String, ByVal pType4 As NewCFParamType, _
                       ByVal pName5 As String, ByVal pType5 As NewCFParamType)
            ' A shallow copy of the current list is taken before clearing, so a rejected call
            ' leaves the collection as it was.
            Dim previous As ArrayList = CType(_Params.Clone(), ArrayList)
            _Params.Clear()
            _Params.Add(New NewCodeFindParameter(pName1, pType1))
            _Params.Add(New NewCodeFindParameter(pName2, pType2))
            _Params.Add(New NewCodeFindParameter(pName3, pType3))
            _Params.Add(New NewCodeFindParameter(pName4, pType4))
            _Params.Add(New NewCodeFindParameter(pName5, pType5))

            ' For example, passing the same type as pType2 and pType4 makes AddCheck return False,
            ' so the old list is put back and the exception is raised.
            If AddCheck() = False Then
                _Params = previous
                Throw New Exception("같은 Parameter Type일수 없습니다.")
            End If
        End Sub

        ''' <summary>
        ''' Compares every pair once, with I2 starting after I1, so five entries take ten
        ''' comparisons; an empty or single-entry list returns True.
        ''' </summary>
        Private Function AddCheck() As Boolean
            Dim I1 As Integer
            Dim I2 As Integer

            For I1 = 0 To _Params.Count - 1
                For I2 = I1 + 1 To _Params.Count - 1
                    If CType(_Params(I1), NewCodeFindParameter).ParamType = CType(_Params(I2), NewCodeFindParameter).ParamType Then
                        Return False
                    End If
                Next
            Next

            Return True
        End Function

        Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
            Return _Params.GetEnumerator()
        End Function

    End Class
