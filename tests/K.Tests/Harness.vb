Imports System.IO
Imports System.Net
Imports System.Reflection
Imports K线闹铃

''' <summary>
''' What the tests share: the quote-feed stand-in started once on a free port, its data file, a
''' shown Form1, and ways to answer a message box and to read what the stand-ins write.
''' </summary>
Module Harness
    ReadOnly Dir As String = Path.GetDirectoryName(GetType(Form1).Assembly.Location)
    Private started As Boolean

    Private Declare Function dup Lib "libc" (ByVal fd As Integer) As Integer
    Private Declare Function dup2 Lib "libc" (ByVal fd As Integer, ByVal fd2 As Integer) As Integer
    Private Declare Function open Lib "libc" (ByVal path As String, ByVal flags As Integer, ByVal mode As Integer) As Integer
    Private Declare Function close Lib "libc" (ByVal fd As Integer) As Integer

    Sub StartServer()
        If started Then Return
        Dim probe As New Sockets.TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Dim port As Integer = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        Dim main As MethodInfo = Assembly.LoadFrom(Path.Combine(Dir, "QuoteServer.exe")).EntryPoint
        Dim server As New Threading.Thread(Sub() main.Invoke(Nothing, {New String() {port.ToString}}))
        server.IsBackground = True
        server.Start()
        WebRequest.DefaultWebProxy = New WebProxy("127.0.0.1", port)
        For i As Integer = 1 To 100
            Try
                Prove.GetNetDate("")
                Exit For
            Catch ex As WebException When i < 100
                Threading.Thread.Sleep(50)
            End Try
        Next
        started = True
    End Sub

    ''' <summary>Runs action while quote requests fail to connect; the clock still reads from the stand-in.</summary>
    Sub QuotesDown(ByVal action As Action)
        Dim feed As IWebProxy = WebRequest.DefaultWebProxy
        WebRequest.DefaultWebProxy = New DownFeed(feed)
        Try
            action()
        Finally
            WebRequest.DefaultWebProxy = feed
        End Try
    End Sub

    Private Class DownFeed
        Implements IWebProxy
        ReadOnly feed As IWebProxy
        Sub New(ByVal feed As IWebProxy)
            Me.feed = feed
        End Sub
        Public Property Credentials As ICredentials Implements IWebProxy.Credentials
        Public Function GetProxy(ByVal destination As Uri) As Uri Implements IWebProxy.GetProxy
            ' Nothing listens on port 1, so a quote request is refused.
            Return If(destination.AbsolutePath.StartsWith("/list="), New Uri("http://127.0.0.1:1"), feed.GetProxy(destination))
        End Function
        Public Function IsBypassed(ByVal host As Uri) As Boolean Implements IWebProxy.IsBypassed
            Return False
        End Function
    End Class

    ''' <summary>Writes the feed's data file, one share a line.</summary>
    Sub SetQuotes(ByVal ParamArray lines() As String)
        File.WriteAllLines(Path.Combine(Dir, "quotes.txt"), lines)
    End Sub

    ''' <summary>A share whose field i is (i + 1) * 111111, but for its name, open and price.</summary>
    Function Quote(ByVal code As String, ByVal name As String, ByVal open As String, ByVal price As String, Optional ByVal count As Integer = 32) As String
        Dim fields(count - 1) As String
        For i As Integer = 0 To count - 1
            fields(i) = ((i + 1) * 111111).ToString
        Next
        fields(0) = name
        fields(1) = open
        fields(3) = price
        Return code & "=" & String.Join(",", fields)
    End Function

    ''' <summary>A shown Form1 whose saved watch list holds codes, against two known shares.</summary>
    Function NewForm(Optional ByVal codes As String = "") As Form1
        StartServer()
        SetQuotes(Quote("sh600000", "浦发银行", "10.00", "10.50"), Quote("sz000001", "平安银行", "11.50", "11.00"))
        Wordfunc.SetIniFile("data.ini")
        Wordfunc.SetIniS("Tile", "Tile", codes)
        Return Shown(New Form1())
    End Function

    Function Shown(ByVal form As Form1) As Form1
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    Function Codes(ByVal form As Form1) As String
        Return String.Join(",", form.DGV.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(3).Value))
    End Function

    ''' <summary>Runs a handler or method that is not public, as its event or message would.</summary>
    Sub Raise(ByVal target As Object, ByVal name As String, Optional ByVal args() As Object = Nothing)
        Dim method As MethodInfo = target.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance)
        method.Invoke(target, If(args, New Object() {Nothing, EventArgs.Empty}))
    End Sub

    Sub SetField(ByVal target As Object, ByVal name As String, ByVal value As Object)
        target.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(target, value)
    End Sub

    ''' <summary>Runs action, answers the message box it shows, and gives back the box's text.</summary>
    Function Answering(ByVal answer As DialogResult, ByVal action As Action) As String
        Dim text As String = Nothing
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick,
            Sub()
                Dim box As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm")
                If box Is Nothing Then Return
                timer.Stop()
                text = box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)
                box.DialogResult = answer
            End Sub
        timer.Start()
        action()
        timer.Dispose()
        Return text
    End Function

    ''' <summary>Types code into the code box, clicks 添加, and gives back the text of the message box it shows.</summary>
    Function Add(ByVal f As Form1, ByVal code As String) As String
        f.txtCode.Text = code
        Return Answering(DialogResult.OK, Sub() f.ToolStripButton1.PerformClick())
    End Function

    ''' <summary>What the media-player stand-in writes to Console.Error while action runs.</summary>
    Function Played(ByVal action As Action) As String
        Dim saved As TextWriter = Console.Error
        Dim writer As New StringWriter()
        Console.SetError(writer)
        Try
            action()
        Finally
            Console.SetError(saved)
        End Try
        Return writer.ToString()
    End Function

    ''' <summary>What the native stand-in writes to standard error while action runs.</summary>
    Function NativeErr(ByVal action As Action) As String
        Dim file As String = Path.GetTempFileName()
        Dim fd As Integer = open(file, &H241, &H1A4) ' O_WRONLY | O_CREAT | O_TRUNC, 0644
        Dim saved As Integer = dup(2)
        dup2(fd, 2)
        Try
            action()
        Finally
            dup2(saved, 2)
            close(saved)
            close(fd)
        End Try
        Return IO.File.ReadAllText(file)
    End Function
End Module
