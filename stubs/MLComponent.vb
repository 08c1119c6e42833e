' 代替部品: プリンタメーカーの SATO.MLComponent の代わりに、Form1 が呼ぶメンバーだけを持つ小さな実装。
' ポートは LAN（TCP、ポート番号は既定 1024）と FILE（ファイルへ書き出し）が使える。USB, COM, BT, DRV は開けない。
' 送信データは STX + 文字列 + ETX。ステータス要求は ENQ + "3"（Status3）または ENQ + "4"（Status4）+ ETX。
Namespace Global.SATO.MLComponent
    Public Class MLComponent
        'ポートの種類
        Private Shared ReadOnly PortKinds() As String = {"LAN", "FILE", "USB", "COM", "BT", "DRV"}
        'プロトコルごとのステータス要求（0:Status3, 1:Status4）
        Private Shared ReadOnly StatusRequests() As String = {Chr(5) & "3", Chr(5) & "4"}

        Private _setting As String = "LAN:127.0.0.1"
        Private _layoutFile As String = ""
        Private layout As String
        Private port As System.IO.Stream

        'ステータス応答の待ち時間（秒）
        Public Timeout As Integer
        'プロトコル 0:Status3 1:Status4
        Public Protocol As Integer
        '印字データ（タブ区切りの1行）
        Public PrnData As String

        ' ポート LAN:ホスト[,ポート番号]、FILE:パス,n、USB:、COM1:…、BT:…、DRV:…
        Public Property Setting() As String
            Get
                Return _setting
            End Get
            Set(ByVal value As String)
                If Not value.Contains(":") OrElse Array.IndexOf(PortKinds, value.Split(":"c)(0).TrimEnd("0123456789".ToCharArray())) < 0 Then
                    Throw New ArgumentException("Unknown port: " & value)
                End If
                _setting = value
            End Set
        End Property

        ' レイアウトファイル（プリンタへ送る文字列、{0}, {1}… に印字データの項目が入る）
        Public Property LayoutFile() As String
            Get
                Return _layoutFile
            End Get
            Set(ByVal value As String)
                layout = System.IO.File.ReadAllText(value, System.Text.Encoding.Default)
                _layoutFile = value
            End Set
        End Property

        ' ポートを開く 0:正常 1:開けない
        Public Function OpenPort(ByVal mode As Integer) As Integer
            Dim kind As String = _setting.Substring(0, _setting.IndexOf(":"))
            Dim args() As String = _setting.Substring(kind.Length + 1).Split(","c)
            Try
                Select Case kind
                    Case "LAN"
                        port = New System.Net.Sockets.TcpClient(args(0), If(args.Length > 1, CInt(args(1)), 1024)).GetStream()
                        port.ReadTimeout = Timeout * 1000
                    Case "FILE"
                        port = System.IO.File.Create(args(0))
                    Case Else
                        Return 1
                End Select
            Catch ex As Exception
                Return 1
            End Try
            Return 0
        End Function

        ' ポートを閉じる
        Public Sub ClosePort()
            If port IsNot Nothing Then port.Close()
            port = Nothing
        End Sub

        ' 印字データの項目をレイアウトに入れて送る 0:正常 1:送れない
        Public Function Output() As Integer
            Try
                Send(Chr(2) & String.Format(layout, PrnData.Split(ControlChars.Tab)))
            Catch ex As Exception
                Return 1
            End Try
            Return 0
        End Function

        ' ステータスを要求し、ETX までの応答を s に入れる 0:正常 1:応答なし
        Public Function GetStatus(ByRef s As String) As Integer
            Dim reply As New System.Text.StringBuilder
            Dim b As Integer
            Try
                Send(StatusRequests(Protocol))
                b = port.ReadByte()
                While b >= 0 And b <> 3
                    reply.Append(ChrW(b))
                    b = port.ReadByte()
                End While
            Catch ex As Exception
                Return 1
            End Try
            If b < 0 Then Return 1
            s = reply.ToString()
            Return 0
        End Function

        ' ETX を付けてポートへ送る
        Private Sub Send(ByVal text As String)
            Dim data() As Byte = System.Text.Encoding.Default.GetBytes(text & Chr(3))
            port.Write(data, 0, data.Length)
        End Sub
    End Class
End Namespace
