' Form1 を開き、利用者と同じように 発行 を押すテスト
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new Form1Tests for each test, so every test gets its own shown form, and
    ''' Dispose closes it again.
    ''' </summary>
    Private ReadOnly Form As New Form1
    Private ReadOnly Layout As String = Path.GetTempFileName()
    Private ReadOnly Data As String = Path.GetTempFileName()
    '表示されたメッセージ
    Private ReadOnly Messages As New List(Of String)
    ''' <summary>
    ''' Every 200 ms the timer looks for a message box. Its Closer_Tick handler records the text and
    ''' closes the box, so a test can go on past Form1's error messages.
    ''' </summary>
    Private WithEvents Closer As New Timer With {.Interval = 200, .Enabled = True}
    Private Printer As Process

    Public Sub New()
        ' The layout has two placeholders and each data line has two tab-separated fields, so the
        ' line "A", tab, "1" should print as "NAME=A PRICE=1".
        File.WriteAllText(Layout, "NAME={0} PRICE={1}")
        File.WriteAllText(Data, "A" & vbTab & "1" & vbCrLf & "B" & vbTab & "2" & vbCrLf)
        Form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Closer.Dispose()
        ' If a test fails before StopPrinter, the printer process is still running here and must
        ' be killed.
        If Printer IsNot Nothing AndAlso Not Printer.HasExited Then Printer.Kill()
        Form.Close()
        File.Delete(Layout)
        File.Delete(Data)
    End Sub

    <Fact>
    Public Sub StartOpensForm1WithPortsAndProtocols()
        Dim program As Process = Process.Start("mono", """" & GetType(Form1).Assembly.Location & """")
        ' WaitForExit returning False means the program stayed open for 3 seconds without exiting.
        Assert.False(program.WaitForExit(3000))
        program.Kill()

        Assert.Equal({"LAN:127.0.0.1", "USB:", "COM1:57600,n,8,1", "BT:000b5d3db4c2", "DRV:SATO CL4NX-J 305dpi", "FILE:C:\\sato\print.prn,0"}, Enumerable.Cast(Of String)(Find("Setting").Items))
        ' Form1 should show the component's default Setting at start.
        Assert.Equal(New SATO.MLComponent.MLComponent().Setting, Find("Setting").Text)
        Assert.Equal({"0 - Status3", "1 - Status4"}, Enumerable.Cast(Of String)(Find("Protocol").Items))
        Assert.Equal(0, Find("Protocol").SelectedIndex)
    End Sub

    <Fact>
    Public Sub PressSendsEachDataLineToPrinterOnce()
        StartPrinter()
        Dim shown As New List(Of String)
        ' This keeps every text the status box is given, because a later write could replace the
        ' status reply.
        AddHandler CType(Find("StatusText"), TextBox).TextChanged, Sub() shown.Add(Find("StatusText").Text)

        Press("LAN:127.0.0.1")
        ' Two presses of two lines each give four labels, so the port must reopen on each press
        ' and no line may be sent twice.
        Press("LAN:127.0.0.1")

        Assert.Equal({"NAME=A PRICE=1", "NAME=B PRICE=2", "NAME=A PRICE=1", "NAME=B PRICE=2"}, StopPrinter())
        Assert.Contains("S3A000000", shown)
        Assert.Empty(Messages)
    End Sub

    <Fact>
    Public Sub PressWritesLabelsToFile()
        Dim prn As String = Path.GetTempFileName()

        Press("FILE:" & prn & ",0")

        Assert.Equal(Chr(2) & "NAME=A PRICE=1" & Chr(3) & Chr(2) & "NAME=B PRICE=2" & Chr(3), File.ReadAllText(prn))
        Assert.Empty(Messages)
        File.Delete(prn)
    End Sub

    <Fact>
    Public Sub ErrorsShowForm1MessageAndNextPressWorks()
        StartPrinter()

        ' An empty name, rather than Nothing, reaches Form1, so setting the layout property fails.
        Press("LAN:127.0.0.1", layoutFile:="")
        ' Nothing listens on port 1, so OpenPort fails.
        Press("LAN:127.0.0.1,1")
        ' The printer answers only Status3, so a Status4 request gets no reply and times out.
        Press("LAN:127.0.0.1", protocol:=1)
        Press("LAN:127.0.0.1", dataFile:="")
        Press("LAN:127.0.0.1")

        Assert.Equal(4, Messages.Count)
        Assert.StartsWith("プロパティ設定で例外発生", Messages(0))
        Assert.Equal("OpenPortでエラー発生, ret=1", Messages(1))
        Assert.Equal("ステータス応答がありません。ret=1", Messages(2))
        Assert.StartsWith("データファイル読み込みで例外発生", Messages(3))
        ' Only the last press prints, which shows that none of the failing presses sent labels.
        Assert.Equal({"NAME=A PRICE=1", "NAME=B PRICE=2"}, StopPrinter())
    End Sub

    Private Function Find(ByVal name As String) As Object
        ' The search includes child controls and takes the first match; an unknown name throws.
        Return Form.Controls.Find(name, True)(0)
    End Function

    ' 画面に入力して 発行 を押す
    Private Sub Press(ByVal setting As String, Optional ByVal protocol As Integer = 0, Optional ByVal layoutFile As String = Nothing, Optional ByVal dataFile As String = Nothing)
        Find("LayoutFileName").Text = If(layoutFile, Layout)
        Find("DataFileName").Text = If(dataFile, Data)
        Find("Setting").Text = setting
        Find("Protocol").SelectedIndex = protocol
        Find("Button3").PerformClick()
    End Sub

    ' メッセージボックスが出たら、その文を残して閉じる
    Private Sub Closer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Closer.Tick
        For Each f As Form In Application.OpenForms
            If f IsNot Form Then
                ' This reads the message box's private msgbox_text field. Exit For closes one box
                ' per tick.
                Messages.Add(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f))
                f.Close()
                Exit For
            End If
        Next
    End Sub

    ' 代替プリンタを起動する
    Private Sub StartPrinter()
        ' With no arguments the printer listens on port 1024 and answers Status3.
        Dim info As New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Printer.exe") & """")
        info.UseShellExecute = False
        info.RedirectStandardOutput = True
        Printer = Process.Start(info)
        ' The wait gives the listener time to start before the first press.
        Threading.Thread.Sleep(2000)
    End Sub

    ' 代替プリンタを止め、印字したラベルを返す
    Private Function StopPrinter() As String()
        Printer.Kill()
        ' The printer writes each label with WriteLine, so splitting the output on line feeds
        ' gives the labels in print order.
        Return Printer.StandardOutput.ReadToEnd().Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
    End Function
End Class
