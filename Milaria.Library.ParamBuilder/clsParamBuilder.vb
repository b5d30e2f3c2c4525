' Collects parameter definitions through Add and serializes them with Render into one XML string.
' The output holds a Parameters list of metadata and a single Row of values, both nested under an
' element named after the chosen section. The constructor fixes the section and maps the two alias
' members onto their canonical ones. Add appends a seven-slot array to a shared list, and Render
' walks that list twice, first for metadata and then for values, so the n-th Value lines up with
' the n-th Parameter. Clear empties the list so the builder can be reused for the same section.
Imports System.Text
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient

Public Class clsParamBuilder
    ' ----------------------------------------------------------------------------------------------
    '   Interface
    ' ----------------------------------------------------------------------------------------------
    Public Enum BuilderParamType
        SelectParameters
        InsertParameters
        DeleteParameters
        UpdateParameters
        ExecuteParameters
        Params
        PType_Save
    End Enum

    ' ----------------------------------------------------------------------------------------------
    '   Local Deta
    ' ----------------------------------------------------------------------------------------------
    Private AlParamSet As ArrayList
    ''' <summary>
    ''' After construction this never holds Params or PType_Save, because New rewrites them. Its
    ''' member name becomes the section element tag.
    ''' </summary>
    Private TargetType As BuilderParamType
    Private Const ucME As String = "@Milaria.Library.clsParamBuilder]"

    ' ----------------------------------------------------------------------------------------------
    '   Name        : New
    '   Interface   : Public Sub New(ByVal pParamType As BuilderParamType)
    ' ----------------------------------------------------------------------------------------------
    Public Sub New(ByVal pParamType As BuilderParamType)
        AlParamSet = New ArrayList
        TargetType = pParamType
        ' Params and PType_Save are the older names of the select and insert sections.
        If TargetType = BuilderParamType.Params Then TargetType = BuilderParamType.SelectParameters
        ' For example, New(PType_Save) renders an InsertParameters element.
        If TargetType = BuilderParamType.PType_Save Then TargetType = BuilderParamType.InsertParameters
    End Sub

    ' ----------------------------------------------------------------------------------------------
    '   Name        : Clear
    '   Interface   : Function Clear() as void
    ' ----------------------------------------------------------------------------------------------
    Public Sub Clear()
        ' Keeps the section type and drops only the collected parameters.
        AlParamSet.Clear()
    End Sub

    ' ----------------------------------------------------------------------------------------------
    '   Name        : Add
    '   Interface   : Public Sub Add(...) as void
    ' ----------------------------------------------------------------------------------------------
    Public Sub Add(ByVal pParamName As String, _
                    ByVal pDirection As Data.ParameterDirection, _
                    Optional ByVal pPrecision As Integer = 0, _
                    Optional ByVal pScale As Integer = 0, _
                    Optional ByVal pSize As Integer = 0, _
                    Optional ByVal pSqlDbType As SqlDbType = SqlDbType.VarChar, _
                    Optional ByVal pValue As Object = Nothing)
        ' Slot order is name, direction, precision, scale, size, type, value. Render reads these
        ' fixed indices, so both must stay in step. Defaults are rendered as written, for example
        ' "0" and "VarChar".
        Dim AlParams(6) As Object
        AlParams(0) = pParamName
        AlParams(1) = pDirection
        AlParams(2) = pPrecision
        AlParams(3) = pScale
        AlParams(4) = pSize
        AlParams(5) = pSqlDbType
        AlParams(6) = pValue
        AlParamSet.Add(AlParams.Clone())
    End Sub

    ' ----------------------------------------------------------------------------------------------
    '   Name        : Render
    '   Interface   : Public Function Render() as string
    ' ----------------------------------------------------------------------------------------------
    Public Function Render() As String
        Dim iRow As Integer
        Dim sbParams As New StringBuilder
        Try
            ' 並び順は大切 サポート状況も確認すること
            sbParams.Append("<ParametersInfo><" & TargetType.ToString & "><Parameters>")
            ' Direction and SqlDbType render through enum ToString, giving member names such as
            ' Input or VarChar rather than numbers. The integer fields are not escaped.
            For iRow = 0 To AlParamSet.Count - 1
                sbParams.Append("<Parameter>" & _
                                "<ParameterName>" & EscapeXmlText(AlParamSet(iRow)(0).ToString) & "</ParameterName>" & _
                                "<Direction>" & AlParamSet(iRow)(1).ToString & "</Direction>" & _
                                "<Precision>" & AlParamSet(iRow)(2).ToString & "</Precision>" & _
                                "<Scale>" & AlParamSet(iRow)(3).ToString & "</Scale>" & _
                                "<Size>" & AlParamSet(iRow)(4).ToString & "</Size>" & _
                                "<SqlDbType>" & AlParamSet(iRow)(5).ToString & "</SqlDbType>" & _
                                "</Parameter>")
            Next
            sbParams.Append("</Parameters><Rows><Row>")
            ' Second pass over the same list in the same order. Values are tied to parameters by
            ' position only.
            For iRow = 0 To AlParamSet.Count - 1
                ' Concatenating with "" turns a Nothing value into an empty string instead of
                ' throwing. An empty list yields an empty Row element.
                sbParams.Append("<Value>" & EscapeXmlText("" & AlParamSet(iRow)(6)) & "</Value>")
            Next
            sbParams.Append("</Row></Rows></" & TargetType.ToString & "></ParametersInfo>")
            Return sbParams.ToString
        Catch ex As Exception
            ' Any failure is rethrown with the original exception kept as InnerException.
            Throw New Exception("[Render" & ucME, ex)
        Finally
            If sbParams Is Nothing Then
            Else
                sbParams = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Escapes ampersands, angle brackets, quotes and apostrophes so that names and values cannot
    ''' break the markup, and returns an empty string for Nothing.
    ''' </summary>
    Private Shared Function EscapeXmlText(ByVal pText As String) As String
        If pText Is Nothing Then
            Return String.Empty
        End If
        Return System.Security.SecurityElement.Escape(pText)
    End Function
End Class
