' Prints label data from a Windows Forms screen. The user picks a layout file and a text data
' file, then chooses a connection setting and a status protocol. On issue, the handler configures
' the MLComponent created at load and opens its port. It then reads every line of the data file
' into RecDatas and sends each line through Output, calling PrinterReadyWait before each send and
' once after the last. Any failure closes the port and shows a message.
Imports SATO.MLComponent

Public Class Form1
    'MLComponentコントロール
    Private MLComponent As SATO.MLComponent.MLComponent
    'レコードデータ（ファイルから読み込んだ内容）
    Private RecDatas As ArrayList


    ' [参照]ボタンをクリック　レイアウトファイル設定
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        OpenFileDialog1.Filter = "MLV5レイアウトファイル (*.mllayx)|*.mllayx|すべてのファイル (*.*)|*.*"
        ' Clearing FileName keeps the dialog, which both buttons share, from proposing the other
        ' button's last choice.
        OpenFileDialog1.FileName = ""
        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            LayoutFileName.Text = OpenFileDialog1.FileName
        End If
    End Sub

    ' [参照]ボタンをクリック　印字データファイル設定
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        OpenFileDialog1.Filter = "テキストファイル (*.txt)|*.txt|すべてのファイル (*.*)|*.*"
        OpenFileDialog1.FileName = ""
        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            DataFileName.Text = OpenFileDialog1.FileName
        End If
    End Sub

    ' データファイルの読み込み処理
    Private Sub ReadDataFile()
        ' Appends lines to RecDatas, so the caller must have created it first. Lines are decoded
        ' with the system default code page. Exceptions reach the caller, which closes the port.
        Dim fs As System.IO.Stream = System.IO.File.OpenRead(DataFileName.Text)
        Dim sr As New System.IO.StreamReader(fs, System.Text.Encoding.Default)

        sr.BaseStream.Seek(0, System.IO.SeekOrigin.Begin)

        ' Peek returns -1 only at end of stream, so blank lines are still added as empty records.
        While sr.Peek() > -1
            RecDatas.Add(sr.ReadLine)
        End While
        sr.Close()
    End Sub

    '発行
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        Dim ret As Long
        Dim i As Long

        'MLComponentのプロパティを設定する
        Try
            ' The properties are set inside Try so that a value the component rejects stops
            ' issuing before any port is opened.
            MLComponent.Setting = Setting.Text
            MLComponent.Timeout = 3
            ' Index 0 or 1 matches the Status3 or Status4 entries added in Form1_Load.
            MLComponent.Protocol = Protocol.SelectedIndex
            MLComponent.LayoutFile = LayoutFileName.Text
        Catch ex As Exception
            MsgBox("プロパティ設定で例外発生 " & ex.Message.Replace(vbCrLf, " "))
            Return
        End Try

        ' Only a return of 0 counts as success, and any other value is shown to the user.
        ret = MLComponent.OpenPort(1)
        If ret = 0 Then
            RecDatas = New ArrayList  '印字データの読み込み
            Try
                ReadDataFile()
            Catch ex As Exception
                MLComponent.ClosePort()
                MsgBox("データファイル読み込みで例外発生 " & ex.Message.Replace(vbCrLf, " "))
                Return
            End Try

            StatusText.Text = ""
            ' The loop is 1-based, hence the i - 1 index below. An empty file skips straight to
            ' the final wait.
            For i = 1 To RecDatas.Count
                'ステータス確認
                If PrinterReadyWait() = False Then
                    MLComponent.ClosePort()
                    Return
                End If
                'Output 
                MLComponent.PrnData = RecDatas.Item(i - 1)

                'ステータス更新
                StatusText.Text = "印字中"
                ret = MLComponent.Output()
                If ret <> 0 Then
                    MLComponent.ClosePort()
                    MsgBox("Output Error, ret=" & ret)
                    Return
                End If
                My.Application.DoEvents()
            Next

            RecDatas = Nothing

            'ステータス確認
            Call PrinterReadyWait()

            MLComponent.ClosePort()

            StatusText.Text = ""
        Else
            MsgBox("OpenPortでエラー発生, ret=" & ret)
        End If
    End Sub

    ' プリンタ動作待ち
    Private Function PrinterReadyWait() As Boolean
        Dim s As String
        Dim ret As Integer
        'プリンタのモデルによってステータス取得コマンド発行がある場合プリンタ動作待ちをする
        Select Case MLComponent.Setting.Substring(0, 4)
            Case "DRV:", "FILE"
                'なにもしない
            Case Else
                s = ""
                While s <> "A000000" And s <> "B000000"
                    ret = MLComponent.GetStatus(s)
                    If ret = 0 Then
                        StatusText.Text = s
                    Else
                        MsgBox("ステータス応答がありません。ret=" & ret)
                        Return False
                    End If
                    ' Keeps seven characters from index 2, so a reply "xxA000000…" becomes
                    ' "A000000" and ends the loop.
                    s = s.Substring(2, 7)
                    My.Application.DoEvents()
                End While
        End Select
        Return True
    End Function

    '初期処理
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '動的にMLComponentオブジェクトを生成
        MLComponent = New SATO.MLComponent.MLComponent

        '初期値設定
        Setting.Items.Add("LAN:127.0.0.1")
        Setting.Items.Add("USB:")
        Setting.Items.Add("COM1:57600,n,8,1")
        Setting.Items.Add("BT:000b5d3db4c2")
        Setting.Items.Add("DRV:SATO CL4NX-J 305dpi")
        Setting.Items.Add("FILE:C:\\sato\print.prn,0")
        ' Shows the component's current setting instead of any preset.
        Setting.Text = MLComponent.Setting

        Protocol.Items.Add("0 - Status3")
        Protocol.Items.Add("1 - Status4")
        Protocol.SelectedIndex = 0
    End Sub


End Class
