Imports System.Data.SqlClient
Imports Milaria.Library
Imports Xunit

' WinForms under Mono takes one UI thread at a time: the test classes run one after another.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' The parameter XML that clsParamBuilder renders, read back by DatabaseProcess as every business call does.
Public Class ParamXmlTests

    Private Shared Function Section(ByVal kind As clsParamBuilder.BuilderParamType, ByVal ParamArray values() As String) As String
        Dim b As New clsParamBuilder(kind)
        b.Add("@CD", ParameterDirection.Input, , , 10, SqlDbType.VarChar, values(0))
        b.Add("@AMT", ParameterDirection.InputOutput, 18, 2, 9, SqlDbType.Decimal, values(1))
        Dim xml As String = b.Render()
        Return xml.Substring("<ParametersInfo>".Length, xml.Length - "<ParametersInfo></ParametersInfo>".Length)
    End Function

    <Fact>
    Public Sub SelectSectionGivesTypedParametersWithValuesAndDbNull()
        ' "A<&>1" checks that markup characters come back unchanged after rendering, and the
        ' DBNULL text is expected back as DBNull.Value.
        Dim xml As String = "<ParametersInfo>" & Section(clsParamBuilder.BuilderParamType.Params, "A<&>1", "DBNULL") & "</ParametersInfo>"
        Using dp As New DatabaseProcess
            ' The result is keyed by section type, then holds one list per row, each a list of
            ' SqlParameter in the order they were added.
            Dim rows = dp.XMLtoParametersCollectionAssembly(xml, ParameterTypeEnum.Select)(ParameterTypeEnum.Select)
            Assert.Equal(1, rows.Count)
            Dim p As SqlParameter = rows(0)(0)
            Assert.Equal("@CD", p.ParameterName)
            Assert.Equal(SqlDbType.VarChar, p.SqlDbType)
            Assert.Equal(10, p.Size)
            Assert.Equal("A<&>1", p.Value)
            Dim amt As SqlParameter = rows(0)(1)
            Assert.Equal(ParameterDirection.InputOutput, amt.Direction)
            Assert.Equal(CByte(18), amt.Precision)
            Assert.Equal(CByte(2), amt.Scale)
            Assert.Equal(DBNull.Value, amt.Value)
        End Using
    End Sub

    <Fact>
    Public Sub SaveSectionsAreReadOnlyWhenAsked()
        Dim xml As String = "<ParametersInfo>" &
            Section(clsParamBuilder.BuilderParamType.InsertParameters, "I1", "1") &
            Section(clsParamBuilder.BuilderParamType.DeleteParameters, "D1", "2") &
            Section(clsParamBuilder.BuilderParamType.UpdateParameters, "U1", "3") & "</ParametersInfo>"
        Using dp As New DatabaseProcess
            ' The section flags are summed so that one call reads all three save sections, and
            ' each is checked through its first parameter.
            Dim all = dp.XMLtoParametersCollectionAssembly(xml, ParameterTypeEnum.Insert + ParameterTypeEnum.Delete + ParameterTypeEnum.Update)
            Assert.Equal("I1", all(ParameterTypeEnum.Insert)(0)(0).Value)
            Assert.Equal("D1", all(ParameterTypeEnum.Delete)(0)(0).Value)
            Assert.Equal("U1", all(ParameterTypeEnum.Update)(0)(0).Value)
            ' Asking for Delete alone leaves the other keys empty: Insert comes back as Nothing
            ' even though the XML holds it.
            Dim onlyDelete = dp.XMLtoParametersCollectionAssembly(xml, ParameterTypeEnum.Delete)
            Assert.Null(onlyDelete(ParameterTypeEnum.Insert))
            ' The value of @AMT in the delete section is compared as the string "2", the text it
            ' was added with.
            Assert.Equal("2", onlyDelete(ParameterTypeEnum.Delete)(0)(1).Value)
        End Using
    End Sub

    <Fact>
    Public Sub EmptyParametersInfoGivesNoSection()
        Using dp As New DatabaseProcess
            ' An empty wrapper yields Nothing, not an empty collection.
            Assert.Null(dp.XMLtoParametersCollectionAssembly("<ParametersInfo/>", ParameterTypeEnum.Select))
        End Using
    End Sub

    <Fact>
    Public Sub OutParamValuesAreReadFromTheSection()
        Dim b As New clsParamBuilder(clsParamBuilder.BuilderParamType.PType_Save)
        b.Add("@ID_USER", ParameterDirection.Input, , , 15, SqlDbType.VarChar, "kim")
        b.Add("@NO_SEQ", ParameterDirection.Output, , , 4, SqlDbType.Int, "77")
        Using dp As New DatabaseProcess
            ' A PType_Save render is read here as the Insert section. With no index every
            ' parameter's value comes back in order, inputs included; index 1 gives only
            ' @NO_SEQ's.
            Assert.Equal(New String() {"kim", "77"}, dp.GetOutParamValue(b.Render, ParameterTypeEnum.Insert))
            Assert.Equal("77", dp.GetOutParamValue(b.Render, ParameterTypeEnum.Insert, 1))
        End Using
    End Sub

End Class
