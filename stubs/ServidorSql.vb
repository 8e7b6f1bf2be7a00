' Stand-in for SQL Server (.\SQLEXPRESS): answers the SQL Browser look-up on UDP 127.0.0.1:1434 and speaks
' enough TDS on TCP 127.0.0.1:1433 for System.Data.SqlClient. It accepts any login without checking it and
' runs each SQL batch on an in-memory SQLite database made at start from northwind.sql.
Module ServidorSql
    Private ReadOnly Banco As New SqliteConnection("Data Source=:memory:")

    Sub Main()
        Banco.Open()
        Using comando As New SqliteCommand(File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "northwind.sql")), Banco)
            comando.ExecuteNonQuery()
        End Using
        Dim ouvinte As New TcpListener(IPAddress.Loopback, 1433)
        ouvinte.Start()
        Call New Thread(AddressOf AtendeNavegador) With {.IsBackground = True}.Start()
        Console.WriteLine("SQL Server stand-in: SQLEXPRESS on 127.0.0.1:1433")
        Do
            Dim cliente As TcpClient = ouvinte.AcceptTcpClient()
            Call New Thread(Sub() AtendeConexao(cliente)) With {.IsBackground = True}.Start()
        Loop
    End Sub

    ' SQL Browser: 0x04 + instance name + 0x00 gets 0x05, the text's length (2 LE) and the text.
    Private Sub AtendeNavegador()
        Dim texto As Byte() = Encoding.ASCII.GetBytes("ServerName;" & Environment.MachineName & ";InstanceName;SQLEXPRESS;IsClustered;No;Version;16.0.1000.6;tcp;1433;;")
        Dim resposta As New List(Of Byte) From {5, CByte(texto.Length And &HFF), CByte(texto.Length >> 8)}
        resposta.AddRange(texto)
        Using udp As New UdpClient(New IPEndPoint(IPAddress.Loopback, 1434))
            Do
                Dim remetente As New IPEndPoint(IPAddress.Any, 0)
                Dim pedido As Byte() = udp.Receive(remetente)
                If pedido(0) = 4 AndAlso Encoding.ASCII.GetString(pedido, 1, pedido.Length - 1).TrimEnd(ChrW(0)).Equals("SQLEXPRESS", StringComparison.OrdinalIgnoreCase) Then
                    udp.Send(resposta.ToArray(), resposta.Count, remetente)
                End If
            Loop
        End Using
    End Sub

    Private Sub AtendeConexao(cliente As TcpClient)
        Using cliente
            Dim rede As NetworkStream = cliente.GetStream()
            Dim leitor As New BinaryReader(rede)
            Try
                Do
                    ' A message is one or more packets: type, status (0x01 = last), length (2 BE), spid, id, window.
                    Dim tipo As Byte, ultimo As Boolean, dados As New List(Of Byte)
                    Do
                        Dim cabecalho As Byte() = leitor.ReadBytes(8)
                        If cabecalho.Length < 8 Then Return
                        tipo = cabecalho(0)
                        ultimo = (cabecalho(1) And 1) = 1
                        dados.AddRange(leitor.ReadBytes(cabecalho(2) * 256 + cabecalho(3) - 8))
                    Loop Until ultimo
                    Dim saida As New MemoryStream()
                    Dim w As New BinaryWriter(saida, Encoding.Unicode)
                    Select Case tipo
                        Case &H12 ' PRELOGIN: VERSION and ENCRYPTION = not supported
                            w.Write(New Byte() {0, 0, 11, 0, 6, 1, 0, 17, 0, 1, &HFF, 16, 0, 0, 0, 0, 0, 2})
                        Case &H10 ' LOGIN7: LOGINACK for TDS 7.4, then DONE
                            Dim nome As String = "SQL Server"
                            w.Write(CByte(&HAD)) : w.Write(CShort(10 + 2 * nome.Length))
                            w.Write(New Byte() {1, &H74, 0, 0, 4}) : w.Write(CByte(nome.Length)) : w.Write(nome.ToCharArray())
                            w.Write(New Byte() {16, 0, 0, 0})
                            Done(w, 0, 0)
                        Case 1 ' SQL batch: ALL_HEADERS (its first 4 bytes LE are its length), then UTF-16LE text
                            Dim lote As Byte() = dados.ToArray()
                            Dim inicio As Integer = BitConverter.ToInt32(lote, 0)
                            ExecutaLote(Encoding.Unicode.GetString(lote, inicio, lote.Length - inicio), w)
                        ' Any other message type gets no reply at all. SQL Server answers an RPC
                        ' request, which SqlClient sends for parameterized commands, and
                        ' acknowledges an attention with DONE, so such clients are left waiting
                        ' here.
                        Case Else
                            Continue Do
                    End Select
                    Envia(rede, saida.ToArray())
                Loop
            Catch ex As IOException
            End Try
        End Using
    End Sub

    Private Sub ExecutaLote(sql As String, w As BinaryWriter)
        SyncLock Banco
            Try
                Using comando As New SqliteCommand(sql, Banco), leitor As SqliteDataReader = comando.ExecuteReader()
                    Dim linhas As Long = leitor.RecordsAffected
                    If leitor.FieldCount > 0 Then
                        linhas = 0
                        ' COLMETADATA: user type, flags (nullable), INTN 4 or 8 or NVARCHAR(4000), name
                        Dim tamanhos(leitor.FieldCount - 1) As Integer
                        w.Write(CByte(&H81)) : w.Write(CShort(leitor.FieldCount))
                        For i As Integer = 0 To leitor.FieldCount - 1
                            Dim tipo As Type = leitor.GetFieldType(i)
                            ' Only integer and long columns keep their type. Every other column,
                            ' dates and decimals included, goes out as NVARCHAR text of its value,
                            ' where SQL Server would send each column's own type.
                            tamanhos(i) = If(tipo Is GetType(Integer), 4, If(tipo Is GetType(Long), 8, 0))
                            w.Write(0) : w.Write(CShort(1))
                            If tamanhos(i) > 0 Then w.Write(New Byte() {&H26, CByte(tamanhos(i))}) Else w.Write(New Byte() {&HE7, &H40, &H1F, 9, 4, &HD0, 0, &H34})
                            w.Write(CByte(leitor.GetName(i).Length)) : w.Write(leitor.GetName(i).ToCharArray())
                        Next
                        While leitor.Read()
                            w.Write(CByte(&HD1))
                            For i As Integer = 0 To leitor.FieldCount - 1
                                If leitor.IsDBNull(i) Then
                                    If tamanhos(i) > 0 Then w.Write(CByte(0)) Else w.Write(&HFFFFUS)
                                ElseIf tamanhos(i) = 4 Then
                                    w.Write(CByte(4)) : w.Write(leitor.GetInt32(i))
                                ElseIf tamanhos(i) = 8 Then
                                    w.Write(CByte(8)) : w.Write(leitor.GetInt64(i))
                                Else
                                    Dim texto As String = leitor.GetValue(i).ToString()
                                    w.Write(CUShort(2 * texto.Length)) : w.Write(texto.ToCharArray())
                                End If
                            Next
                            linhas += 1
                        End While
                    End If
                    Done(w, &H10, linhas)
                End Using
            Catch ex As SqliteException
                ' ERROR: number, state, class 16, message, server and procedure names, line; then DONE with 0x02
                w.BaseStream.SetLength(0)
                w.Write(CByte(&HAA)) : w.Write(CShort(14 + 2 * ex.Message.Length))
                ' Every SQLite error is reported as number 50000, state 1, class 16. SQL Server
                ' sends each error's own number, so code that checks SqlException.Number sees only
                ' 50000 here.
                w.Write(50000) : w.Write(New Byte() {1, 16}) : w.Write(CShort(ex.Message.Length)) : w.Write(ex.Message.ToCharArray())
                w.Write(New Byte() {0, 0}) : w.Write(1)
                Done(w, 2, 0)
            End Try
        End SyncLock
    End Sub

    Private Sub Done(w As BinaryWriter, estado As Short, linhas As Long)
        w.Write(CByte(&HFD)) : w.Write(estado) : w.Write(CShort(0)) : w.Write(linhas)
    End Sub

    ' Replies are cut into packets of at most 4096 bytes, status 0x01 only on the last.
    Private Sub Envia(rede As Stream, dados As Byte())
        Dim inicio As Integer = 0
        Do
            Dim parte As Integer = Math.Min(4088, dados.Length - inicio)
            Dim fim As Byte = If(inicio + parte = dados.Length, 1, 0)
            rede.Write(New Byte() {4, fim, CByte((parte + 8) >> 8), CByte((parte + 8) And &HFF), 0, 0, 1, 0}, 0, 8)
            rede.Write(dados, inicio, parte)
            inicio += parte
        Loop Until inicio = dados.Length
    End Sub
End Module
