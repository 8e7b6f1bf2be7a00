''' <summary>
''' Drives Form1 through its controls. A theory expects validaDados to reject an empty delimiter or
''' an empty destination and to accept an empty qualifier. Two facts click the generate button
''' through Clica and read back the file that was written.
''' </summary>
Public Class Form1Tests
    <Theory>
    <InlineData("", """", "/tmp/a.csv", False)>
    <InlineData(",", """", "", False)>
    <InlineData(",", "", "/tmp/a.csv", True)>
    Public Sub ValidaDados(delimitador As String, qualificador As String, destino As String, esperado As Boolean)
        Using form As New Form1()
            form.txtDelimitador.Text = delimitador
            form.txtQualificador.Text = qualificador
            form.txtDestino.Text = destino
            Assert.Equal(esperado, form.validaDados())
        End Using
    End Sub

    <Fact>
    Public Sub GerarCsvGravaAsCategorias()
        Dim destino As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString() & ".csv")
        Using form As New Form1()
            form.txtDelimitador.Text = ";"
            form.txtQualificador.Text = """"
            form.rdbCabecalhoNao.Checked = True
            form.txtDestino.Text = destino
            Clica(form)
        End Using
        Dim linhas As String() = IO.File.ReadAllLines(destino)
        IO.File.Delete(destino)
        ' Eight lines with the header off, against nine with it on in the next test, means eight
        ' data rows.
        Assert.Equal(8, linhas.Length)
        Assert.Equal("""1"";""Beverages"";""Soft drinks, coffees, teas, beers, and ales""", linhas(0))
    End Sub

    <Fact>
    Public Sub DelimitadorVazioUsaOExportarPadrao()
        Using form As New Form1()
            form.txtDelimitador.Text = ""
            form.txtDestino.Text = "nunca.csv"
            Clica(form)
        End Using
        ' Without MONO_IOMAP, Mono writes the fallback path as a file of that name in the working directory.
        Dim linhas As String() = IO.File.ReadAllLines("C:\dados\ArquivoTeste3.csv")
        IO.File.Delete("C:\dados\ArquivoTeste3.csv")
        ' With an empty delimiter, the test expects txtDestino to be ignored. The file goes to the
        ' fixed path in the default format, header included, and nunca.csv must not appear.
        Assert.False(IO.File.Exists("nunca.csv"))
        Assert.Equal(9, linhas.Length)
        Assert.Equal("""CategoryID"",""CategoryName"",""Description""", linhas(0))
    End Sub

    ' Shows the form, clicks the button and answers "No" to the message box that offers to open the file.
    Private Shared Sub Clica(form As Form1)
        form.Show()
        ' This timer ticks through the message loop that a modal dialog keeps running, so the
        ' handler acts while PerformClick is still blocked.
        Using relogio As New Timer With {.Interval = 200}
            AddHandler relogio.Tick, Sub()
                                         ' ToArray takes a snapshot, so the loop never walks
                                         ' OpenForms while forms are closing.
                                         For Each aberta As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                             If aberta IsNot form Then aberta.DialogResult = DialogResult.No
                                         Next
                                     End Sub
            relogio.Start()
            form.btnGerarCSV.PerformClick()
        End Using
    End Sub
End Class
