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
End Class
