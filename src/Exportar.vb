''' <summary>
''' Turns a DataTable into CSV text: an optional header line of column names, then one line per row.
''' Each line is built by Linha, which wraps every value in the qualifier and joins the values with
''' the delimiter. The three settings are fixed at construction, and the parameterless constructor
''' uses comma, double quote and a header.
''' </summary>
Public Class Exportar
    Private ReadOnly delimitador As String
    Private ReadOnly qualificador As String
    Private ReadOnly cabecalho As Boolean

    Public Sub New()
        Me.New(",", """", True)
    End Sub

    Public Sub New(delimitador As String, qualificador As String, cabecalho As Boolean)
        Me.delimitador = delimitador
        Me.qualificador = qualificador
        Me.cabecalho = cabecalho
    End Sub

    Public Function CsvDoDataTable(tabela As DataTable) As String
        Dim texto As New System.Text.StringBuilder()
        If cabecalho Then
            Dim nomes As New List(Of Object)
            For Each coluna As DataColumn In tabela.Columns
                nomes.Add(coluna.ColumnName)
            Next
            texto.AppendLine(Linha(nomes.ToArray()))
        End If
        For Each registro As DataRow In tabela.Rows
            texto.AppendLine(Linha(registro.ItemArray))
        Next
        Return texto.ToString()
    End Function

    Private Function Linha(valores As Object()) As String
        Dim campos As New List(Of String)
        For Each valor As Object In valores
            ' A DBNull value becomes an empty field that still gets both qualifiers, so with
            ' qualifier ' a null Description gives ''.
            campos.Add(qualificador & If(IsDBNull(valor), "", valor.ToString()) & qualificador)
        Next
        Return String.Join(delimitador, campos)
    End Function
End Class
