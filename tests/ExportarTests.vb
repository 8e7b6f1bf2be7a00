''' <summary>
''' Checks Exportar on a two-row table whose second row has a null Description: once with a user
''' delimiter, a user qualifier and no header, and once with the defaults. Every expected line ends
''' in Environment.NewLine because CsvDoDataTable uses AppendLine.
''' </summary>
Public Class ExportarTests
    Private Shared Function Tabela() As DataTable
        Dim dados As New DataTable()
        dados.Columns.Add("CategoryID", GetType(Integer))
        dados.Columns.Add("Description", GetType(String))
        dados.Rows.Add(1, "Soft drinks, coffees")
        dados.Rows.Add(2, DBNull.Value)
        Return dados
    End Function

    <Fact>
    Public Sub DelimitadorEQualificadorDoUsuarioSemCabecalho()
        Dim csv As New Exportar(";", "'", False)
        Assert.Equal("'1';'Soft drinks, coffees'" & Environment.NewLine & "'2';''" & Environment.NewLine, csv.CsvDoDataTable(Tabela()))
    End Sub

    <Fact>
    Public Sub PadraoComCabecalho()
        Dim csv As New Exportar()
        Assert.Equal("""CategoryID"",""Description""" & Environment.NewLine & """1"",""Soft drinks, coffees""" & Environment.NewLine & """2"",""""" & Environment.NewLine, csv.CsvDoDataTable(Tabela()))
    End Sub
End Class
