' 代替プリンタ: ラベルプリンタ（機器）の代わりに 発行 を試すための簡単なコンソールプログラム。
' 127.0.0.1 で待ち受け、受け取ったラベルを標準出力に書き、起動時のプロトコルのステータス要求に
' 印字可能（A000000）を返す。別のプロトコルの要求には答えない。
' 使い方: mono Printer.exe [ポート番号（既定 1024）] [プロトコル 0:Status3（既定） 1:Status4]
Module Printer
    Sub Main(ByVal args() As String)
        Dim port As Integer = 1024
        Dim status As String = "3"
        Dim b As Integer
        If args.Length > 0 Then port = CInt(args(0))
        If args.Length > 1 AndAlso args(1) = "1" Then status = "4"

        Dim listener As New System.Net.Sockets.TcpListener(System.Net.IPAddress.Loopback, port)
        listener.Start()
        Do
            Dim stream As System.IO.Stream = listener.AcceptTcpClient().GetStream()
            Dim bytes As New System.IO.MemoryStream
            b = stream.ReadByte()
            While b >= 0
                If b <> 3 Then
                    bytes.WriteByte(CByte(b))
                Else
                    'ETX まで受け取ったら、ラベルは印字、ステータス要求には応答する
                    Dim text As String = System.Text.Encoding.Default.GetString(bytes.ToArray())
                    If text = Chr(5) & status Then
                        Dim reply() As Byte = System.Text.Encoding.Default.GetBytes("S" & status & "A000000" & Chr(3))
                        stream.Write(reply, 0, reply.Length)
                    ElseIf text.StartsWith(Chr(2)) Then
                        Console.WriteLine(text.Substring(1))
                    End If
                    bytes.SetLength(0)
                End If
                b = stream.ReadByte()
            End While
            stream.Close()
        Loop
    End Sub
End Module
