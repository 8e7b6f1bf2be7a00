''' <summary>
''' Exports a database query to a CSV file when the button is clicked: the form's inputs are
''' checked, an Exportar is built from them or with its defaults, and the text it produces from the
''' queried DataTable is written to the file.
''' </summary>
Public Class Form1
    Private Csv As Exportar
    Private Sub btnGerarCSV_Click(sender As System.Object, e As System.EventArgs) Handles btnGerarCSV.Click
        ' This fallback path is used only when validaDados fails, together with the parameterless
        ' Exportar.
        Dim Arquivo As String = "C:\dados\ArquivoTeste3.csv"
        Dim cabecalho As Boolean
        If validaDados() = True Then
            Arquivo = txtDestino.Text
            If rdbCabecalhoSim.Checked = True Then cabecalho = True Else cabecalho = False
            Csv = New Exportar(txtDelimitador.Text, txtQualificador.Text, cabecalho)
        Else
            Csv = New Exportar
        End If
        Try
            ' The Using block closes the writer before the file is offered for opening below.
            Using sw As New System.IO.StreamWriter(Arquivo)
                sw.Write(Csv.CsvDoDataTable(PegaDados))
            End Using
            If MsgBox("Geração do arquivo concluida com sucesso. Deseja exibir o arquivo gerado ? ", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                ' Opens the file with the program the shell associates with its extension.
                Process.Start(Arquivo)
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Function PegaDados() As DataTable
        Try
            Dim sqlcon As New System.Data.SqlClient.SqlConnection("Data Source=.\SQLEXPRESS;Initial Catalog=Northwind;Persist Security Info=True;Integrated Security = True")
            Dim da As New System.Data.SqlClient.SqlDataAdapter("SELECT CategoryID,CategoryName,Description FROM Categories", sqlcon)
            Dim ds As New System.Data.DataSet()
            ' Fill opens and closes the connection itself, so the connection is never opened here.
            da.Fill(ds, "Categories")
            Return ds.Tables(0)
        Catch ex As Exception
            Throw ex

        End Try
    End Function

    Public Function validaDados() As Boolean
        ' Returns True only when both the delimiter and destination boxes are non-empty.
        If txtDelimitador.Text = String.Empty Then
            Return False
        ElseIf txtDelimitador.Text = String.Empty Then
            Return False
        ElseIf txtDestino.Text = String.Empty Then
            Return False
        Else
            Return True
        End If
    End Function

End Class
