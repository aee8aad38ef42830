' Tests the typed dataset TydsVariableDHP: its two tables and their column counts, typed row
' properties, Copy, Clone and an XML round trip, and null handling on tblDHPTemp rows. AddRow
' fills five columns of one tblVariableDHP row, and the read-back tests check those same five
' values through the typed properties.
Imports System.IO
Imports PelraRo

Public Class TydsVariableDHPTests
    Private Shared Function AddRow(ByVal ds As TydsVariableDHP) As TydsVariableDHP.tblVariableDHPRow
        Dim row = ds.tblVariableDHP.NewtblVariableDHPRow()
        row.CFMs = 1200
        ' Rowse holds a string, so 6 is stored and compared as text.
        row.Rowse = "6"
        row.Qcc = 45000
        row.CPo = 0.24
        row.SNHE = 1234.5
        ds.tblVariableDHP.AddtblVariableDHPRow(row)
        Return row
    End Function

    <Fact>
    Public Sub NewDataSetHoldsBothTablesWithAllColumns()
        Dim ds As New TydsVariableDHP()
        Assert.Equal(2, ds.Tables.Count)
        Assert.Equal(177, ds.tblVariableDHP.Columns.Count)
        Assert.Equal(35, ds.tblDHPTemp.Columns.Count)
        ' Typed column properties must return the very column objects found by name.
        Assert.Same(ds.tblVariableDHP.Columns("SNHE"), ds.tblVariableDHP.SNHEColumn)
        Assert.Same(ds.tblVariableDHP.Columns("Rowse"), ds.tblVariableDHP.RowseColumn)
        Assert.Same(ds.tblDHPTemp.Columns("TA"), ds.tblDHPTemp.TAColumn)
    End Sub

    <Fact>
    Public Sub RowReadsBackThroughEachPartsTypedProperties()
        Dim ds As New TydsVariableDHP()
        AddRow(ds)
        Dim row = ds.tblVariableDHP(0)
        Assert.Equal(1, ds.tblVariableDHP.Count)
        Assert.Equal(1200, row.CFMs)
        Assert.Equal("6", row.Rowse)
        Assert.Equal(45000, row.Qcc)
        Assert.Equal(0.24, row.CPo)
        Assert.Equal(1234.5, row.SNHE)
    End Sub

    <Fact>
    Public Sub CopyAndXmlRoundTripKeepTheRows()
        Dim ds As New TydsVariableDHP()
        AddRow(ds)
        ' Copy keeps schema and rows, while Clone keeps only the schema, hence zero rows.
        Dim copy = CType(ds.Copy(), TydsVariableDHP)
        Assert.Equal(1234.5, copy.tblVariableDHP(0).SNHE)
        Assert.Equal("6", copy.tblVariableDHP(0).Rowse)
        Assert.Equal(1200, copy.tblVariableDHP(0).CFMs)
        Assert.Equal(0, CType(ds.Clone(), TydsVariableDHP).tblVariableDHP.Count)

        Dim xml As New StringWriter()
        ' The XML holds data only; it reads back because the new typed set already defines every
        ' column.
        ds.WriteXml(xml)
        Dim read As New TydsVariableDHP()
        read.ReadXml(New StringReader(xml.ToString()))
        Assert.Equal(1, read.tblVariableDHP.Count)
        Assert.Equal(45000, read.tblVariableDHP(0).Qcc)
        Assert.Equal(1234.5, read.tblVariableDHP(0).SNHE)
    End Sub

    <Fact>
    Public Sub DHPTempRowSetsAndTellsItsNulls()
        Dim ds As New TydsVariableDHP()
        Dim row = ds.tblDHPTemp.NewtblDHPTempRow()
        row.RunTime = 8760
        ' Writes through the untyped indexer still clear the null state reported by IsSCFMrNull,
        ' while Vri, never set, stays null.
        row("SCFMr") = 1000
        row("TA") = 3
        ds.tblDHPTemp.Rows.Add(row)
        Assert.False(row.IsSCFMrNull())
        Assert.True(row.IsVriNull())
        ' Nulling SCFMr and TA leaves RunTime untouched.
        row.SetSCFMrNull()
        row.SetTANull()
        Assert.True(row.IsSCFMrNull())
        Assert.True(row.IsTANull())
        Assert.Equal(8760, row.RunTime)
    End Sub
End Class
