' Tracks a list of stock quotes in a grid. Codes typed into txtCode are normalised by AddEquity,
' fetched by GetEquityData, which downloads and splits the comma-separated quote text, and then
' written into columns 3 to 12 of DGV. The Timdgb timer calls View to refresh each row, recolour
' the price and play Ax1 or Ax2 when a ticked row crosses its alert prices in columns 1 and 2.
' Column 3 holds the code, and that code is the key shared by the grid, the INI save in
' FormClosing and the reload in Form1_Load. Timers compare Prove.GetNetDate against HDate and
' sDate to stop the program an hour after start, and a Ctrl+Alt hotkey shows the form again after
' it is hidden.
Imports System.Net
Public Class Form1
    ''' <summary>
    ''' GetEquityData fills this from fixed positions in the split quote text: 0 for the name, 1 to
    ''' 5 for prices, 8 and 9 for volume and turnover, and 10 and 20 for the book fields.
    ''' </summary>
    Public Structure SinaData
        Public Code As String  '代码
        Public Name As String  '名字

        Public FistRate As Single '前日收
        Public LastRate As Single '昨日收
        Public NowRate As Single '现价
        Public HighRate As Single '今最高
        Public LowRate As Single '今最低
        Public BRate1 As Single '买一
        Public SRate1 As Single '卖一
        Public Piles As Single '成交量
        Public Rental As Single '成交额
    End Structure
    ''' <summary>
    ''' The bytes are decoded with the system's default ANSI code page, not UTF-8. Any WebException
    ''' from DownloadData goes to the caller, and Finally still disposes the client.
    ''' </summary>
    Private Function GetWebText(ByVal url As String) As String
        Dim myWebClient As WebClient = New WebClient()    '建立一个Web请求实例。
        GetWebText = ""
        Try
            Dim response() As Byte = myWebClient.DownloadData(url)    '获得网站响应的数据。
            GetWebText = System.Text.Encoding.Default.GetString(response)
        Finally
            myWebClient.Dispose()
            myWebClient = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Code is always the argument. The other fields are filled only when the reply has at least 21
    ''' fields, so an unknown code leaves Name as Nothing, which AddEquity's comparison with ""
    ''' treats as empty.
    ''' </summary>
    Private Function GetEquityData(ByVal code As String) As SinaData
        Dim SinaD As SinaData

        SinaD.Code = code
        Dim rtext As String = GetWebText("http://hq.sinajs.cn/list=" & code)
        ' InStr and InStrRev are 1-based, so Substring(id, id2 - id - 1) takes exactly the text
        ' between the first and last quote. For x="ab"; id is 3 and id2 is 6, giving Substring(3,
        ' 2) = "ab".
        Dim id As Integer = InStr(rtext, """")
        Dim id2 As Integer = InStrRev(rtext, """")
        If id > 0 And id2 > id Then
            rtext = rtext.Substring(id, id2 - id - 1)
        End If
        Dim array() As String = Split(rtext, ",")
        ' Index 20 is read below, so 21 fields is the minimum that avoids an out-of-range error.
        If array.Length > 20 Then
            SinaD.Name = array(0)
            SinaD.FistRate = CSng(array(1))
            SinaD.LastRate = CSng(array(2))
            ' While l is True, NowRate is never read and stays 0.
            If Not l Then SinaD.NowRate = CSng(array(3))
            SinaD.HighRate = CSng(array(4))
            SinaD.LowRate = CSng(array(5))
            SinaD.BRate1 = CSng(array(10))
            SinaD.SRate1 = CSng(array(20))
            SinaD.Piles = CSng(array(8))
            SinaD.Rental = CSng(array(9))
        End If
        Return SinaD


    End Function
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        GetEquityData("sz1")

    End Sub

    ''' <summary>
    ''' The two boxes are kept opposite. Setting the other box raises its handler, which writes back
    ''' the same value and so ends the chain.
    ''' </summary>
    Private Sub chkSan_CheckStateChanged(sender As Object, e As EventArgs) Handles chkSan.CheckStateChanged

        ChkSen.Checked = Not chkSan.Checked
        If ChkSen.Checked Then
            Me.ToolStripSplitButton1.Text = "深证"
        Else
            Me.ToolStripSplitButton1.Text = "上证"
        End If
    End Sub

    Private Sub ChkSen_CheckStateChanged(sender As Object, e As EventArgs) Handles ChkSen.CheckStateChanged
        chkSan.Checked = Not ChkSen.Checked
        ' After the previous line this assigns ChkSen its current value, so no further event is
        ' raised.
        ChkSen.Checked = Not chkSan.Checked
        If ChkSen.Checked Then
            Me.ToolStripSplitButton1.Text = "深证"
        Else
            Me.ToolStripSplitButton1.Text = "上证"
        End If
    End Sub

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        Try
            AddEquity(Me.txtCode.Text)
        Catch ex As WebException
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub
    ''' <summary>
    ''' Input shorter than six characters is silently ignored. A bare number gets "sh" or "sz" from
    ''' chkSan, so "600000" with chkSan ticked becomes "sh600000", and the result must be exactly
    ''' eight characters.
    ''' </summary>
    Private Sub AddEquity(ByVal Code As String)
        Dim txtMa As String = Trim(Code).ToLower
        If txtMa.Length < 6 Then Exit Sub
        If txtMa.Substring(0, 2) <> "sz" And txtMa.Substring(0, 2) <> "sh" Then
            If chkSan.Checked Then
                txtMa = "sh" & txtMa
            Else
                txtMa = "sz" & txtMa
            End If
        End If
        If txtMa.Length <> 8 Then
            MsgBox("检查代码，重新填写！", MsgBoxStyle.Information)
            Exit Sub
        End If
        Dim Sina As SinaData = GetEquityData(txtMa)
        If Sina.Name = "" Then
            MsgBox("检查代码，重新填写！", MsgBoxStyle.Information)
            Exit Sub
        End If
        ' The first row whose code matches, or is blank, is reused, so adding a code again updates
        ' its row rather than duplicating it.
        Dim xRow As DataGridViewRow = Nothing
        For i = 0 To Me.DGV.Rows.Count - 1
            If Me.DGV.Rows(i).Cells(3).Value = Sina.Code Or Me.DGV.Rows(i).Cells(3).Value = "" Then
                xRow = Me.DGV.Rows(i)
                Exit For
            End If
        Next
        ' Only newly created rows get the red and green alert-column colours.
        If xRow Is Nothing Then
            xRow = Me.DGV.Rows(Me.DGV.Rows.Add())
            xRow.Cells(1).Style.ForeColor = Color.Red
            xRow.Cells(2).Style.ForeColor = Color.FromArgb(255, 0, 220, 80)
        End If
        xRow.Cells(3).Value = Sina.Code
        xRow.Cells(4).Value = Sina.Name
        xRow.Cells(5).Value = Sina.NowRate
        xRow.Cells(6).Value = Sina.LastRate
        xRow.Cells(7).Value = Sina.HighRate
        xRow.Cells(8).Value = Sina.LowRate
        ' Integer division truncates to the units named in the headers, so a volume of 12345 shows
        ' as 123.
        xRow.Cells(9).Value = Sina.Piles \ 100  '100股
        xRow.Cells(10).Value = Sina.Rental \ 10000  '万元
        xRow.Cells(11).Value = Sina.SRate1
        xRow.Cells(12).Value = Sina.BRate1
    End Sub
    Private Sub View()
        Dim Sina As SinaData
        Dim xRow As DataGridViewRow = Nothing
        ' Once the net time passes HDate, refreshing stops and TimProv takes over to close the
        ' program.
        If Prove.GetNetDate("") > HDate Then
            TimProv.Enabled = True
            Timdgb.Enabled = False
        End If
        For i = 0 To Me.DGV.Rows.Count - 1

            xRow = Me.DGV.Rows(i)
            If xRow.Cells(3).Value <> "" Then
                ' A failed download leaves the row as it was until the next refresh.
                Try
                    Sina = GetEquityData(DGV.Rows(i).Cells(3).Value)
                Catch ex As WebException
                    Continue For
                End Try

                xRow.Cells(3).Value = Sina.Code
                xRow.Cells(4).Value = Sina.Name
                xRow.Cells(5).Value = Sina.NowRate
                ' The price turns red when it is above FistRate, not LastRate, and green
                ' otherwise.
                If Val(Sina.NowRate) > Val(Sina.FistRate) Then
                    xRow.Cells(5).Style.ForeColor = Color.Red
                Else
                    xRow.Cells(5).Style.ForeColor = Color.FromArgb(255, 0, 220, 80)
                End If
                '=================================================
                If xRow.Cells(0).Value = "true" And PlaySound Then

                    If (Val(Sina.NowRate) >= Val(xRow.Cells(1).Value)) And Val(xRow.Cells(1).Value) <> 0 Then
                        Ax1.Ctlcontrols.stop()
                        Ax1.Ctlcontrols.play()
                    End If
                    If (Val(Sina.NowRate) <= Val(xRow.Cells(2).Value)) And Val(xRow.Cells(2).Value) <> 0 Then
                        Ax2.Ctlcontrols.stop()
                        Ax2.Ctlcontrols.play()
                    End If
                End If
                '=============================================
                xRow.Cells(6).Value = Sina.LastRate
                xRow.Cells(7).Value = Sina.HighRate
                xRow.Cells(8).Value = Sina.LowRate
                xRow.Cells(9).Value = Sina.Piles \ 100  '100股
                xRow.Cells(10).Value = Sina.Rental \ 10000  '万元
                xRow.Cells(11).Value = Sina.SRate1
                xRow.Cells(12).Value = Sina.BRate1

            End If
        Next
    End Sub


    ''' <summary>
    ''' Each edit is committed as soon as the cell turns dirty, so a tick in column 0 or a new alert
    ''' price reaches View on the next refresh without the user leaving the cell.
    ''' </summary>
    Private Sub DataGridView_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles DGV.CurrentCellDirtyStateChanged
        DGV.CommitEdit(DataGridViewDataErrorContexts.CurrentCellChange)
    End Sub

    Private Sub Timdgb_Tick(sender As Object, e As EventArgs) Handles Timdgb.Tick
        View()
    End Sub

    ''' <summary>
    ''' The codes are saved as one comma-separated string that Form1_Load splits and passes back to
    ''' AddEquity, which skips blank entries because they are shorter than six characters.
    ''' </summary>
    Private Sub Form1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Dim t As String = ""
        For i = 0 To Me.DGV.Rows.Count - 1
            If t <> "" Then
                t &= ","
            End If
            t &= DGV.Rows(i).Cells(3).Value

        Next
        Wordfunc.SetIniS("Tile", "Tile", t)
        UnregisterHotKey(Me.Handle, 100)
        UnregisterHotKey(Me.Handle, 200)
    End Sub
    Dim sDate As String
    ''' <summary>
    ''' This is set when the form is constructed, and Form1_Load then moves it one hour later to
    ''' make the deadline that View checks.
    ''' </summary>
    Private HDate As DateTime = Prove.GetNetDate("")
    ''' <summary>
    ''' The TimEnabled timer sets this once the net time is an hour past sDate. From then on
    ''' GetEquityData leaves NowRate at 0.
    ''' </summary>
    Private l As Boolean
    ''' <summary>
    ''' View skips alerts while this is False, and ToolStripButton3 toggles it.
    ''' </summary>
    Private PlaySound As Boolean = True
    ''' <summary>
    ''' The saved list is restored through AddEquity, so each stored code costs one download. A code
    ''' that no longer returns data shows the check-code message.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        sDate = Prove.Mima(Prove.GetNetDate("").ToString, "")

        Ax2.URL = Application.StartupPath & "\false.wav"
        Ax1.URL = Application.StartupPath & "\win.wav"
        DGV.Columns(1).HeaderText = "涨警报" & vbCrLf & "(元）"
        DGV.Columns(2).HeaderText = "跌警报" & vbCrLf & "(元）"
        DGV.Columns(5).HeaderText = "当前价格" & vbCrLf & "(元）"
        DGV.Columns(6).HeaderText = "前日收盘" & vbCrLf & "(元）"
        DGV.Columns(7).HeaderText = "今开最高" & vbCrLf & "(元）"
        DGV.Columns(8).HeaderText = "今开最低" & vbCrLf & "(元）"
        DGV.Columns(9).HeaderText = "今日成交" & vbCrLf & "(手）"
        DGV.Columns(10).HeaderText = "今日成交" & vbCrLf & "(万元）"
        DGV.Columns(11).HeaderText = "卖一" & vbCrLf & "(手）"
        DGV.Columns(12).HeaderText = "买一" & vbCrLf & "(手）"

        DGV.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Wordfunc.SetIniFile("data.ini")
        Dim t As String = Wordfunc.GetIniS("Tile", "Tile", "")
        Dim Array() As String = Split(t, ",")
        For i = 0 To Array.Length - 1
            AddEquity(Array(i))
        Next
        DGV.EnableHeadersVisualStyles = True
        HDate = DateAdd(DateInterval.Hour, 1, HDate)

        ' Id 100 is the value WndProc matches and FormClosing unregisters.
        RegisterHotKey(Me.Handle, 100, MOD_CONTROL + MOD_ALT, 120) 'F9
    End Sub

    Private Sub DGV_Click(sender As Object, e As EventArgs) Handles DGV.Click
        On Error Resume Next
        ' On Error Resume Next covers clicks made when there is no current row.
        Dim i% = DGV.CurrentRow.Index
        ' Setting txtCode raises txtCode_TextChanged, which ticks the matching exchange box.
        txtCode.Text = DGV.Rows(i).Cells(3).Value
    End Sub
    Private Sub DGV_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGV.CellContentClick

    End Sub

    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click

        ' AndAlso makes sure no row is read when there is no current row.
        If Me.DGV.CurrentRow IsNot Nothing AndAlso MsgBox("确定要移除<" & Me.DGV.Rows(Me.DGV.CurrentRow.Index).Cells(4).Value & ">吗?", MsgBoxStyle.YesNo + MsgBoxStyle.Information) = MsgBoxResult.Yes Then
            Me.DGV.Rows.Remove(Me.DGV.CurrentRow)
        End If
    End Sub

    Private Sub chkSan_Click(sender As Object, e As EventArgs) Handles chkSan.Click

    End Sub

    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        ' Button1 serves only as the holder of the two toolbar images.
        PlaySound = Not PlaySound
        If PlaySound Then
            Me.ToolStripButton3.Image = Me.Button1.BackgroundImage
            Ax1.settings.mute = False
            Ax2.settings.mute = False
        Else
            Me.ToolStripButton3.Image = Me.Button1.Image
            Ax1.settings.mute = True
            Ax2.settings.mute = True
        End If
    End Sub

    Private Sub txtCode_Click(sender As Object, e As EventArgs) Handles txtCode.Click

    End Sub

    ''' <summary>
    ''' At least two characters are needed before the prefix is read. Setting one box fires the
    ''' CheckStateChanged handlers, which clear the other box.
    ''' </summary>
    Private Sub txtCode_TextChanged(sender As Object, e As EventArgs) Handles txtCode.TextChanged
        Dim txtMa As String = Trim(Me.txtCode.Text).ToLower
        If txtMa.Length > 1 Then
            If txtMa.Substring(0, 2) = "sh" Then
                Me.chkSan.Checked = True
            ElseIf txtMa.Substring(0, 2) = "sz" Then
                Me.ChkSen.Checked = True
            End If
        End If
    End Sub

    Private Sub TimProv_Tick(sender As Object, e As EventArgs) Handles TimProv.Tick
        ' The timer is disabled first because it keeps ticking while the modal message box runs
        ' its own message loop, which would otherwise stack up further boxes.
        TimProv.Enabled = False
        MsgBox("此软件版本是测试版。" & vbCrLf & "测试时间为1小时,如果本软件对您有用,请注册使用!", MsgBoxStyle.Information)
        Application.Exit()
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles TimEnabled.Tick
        Try

            ' Any failure in Prove.Mima, the parse or the time fetch is swallowed, so the next
            ' tick tries again with l unchanged.
            Dim sD As DateTime = DateTime.Parse(Prove.Mima(sDate, ""))
            sD = DateAdd(DateInterval.Hour, 1, sD)
            Dim Has As DateTime = Prove.GetNetDate("")
            If Has > sD Then
                l = True
                TimEnabled.Enabled = False
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub ToolStripButton4_Click(sender As Object, e As EventArgs) Handles ToolStripButton4.Click
        Form2.Icon = Me.Icon
        Form2.Show(Me)
    End Sub

#Region "热键"
    ''' <summary>
    ''' The id passed to RegisterHotKey comes back as the WParam of WM_HOTKEY. The modifiers are bit
    ''' flags, so MOD_CONTROL + MOD_ALT is 3.
    ''' </summary>
    Public Declare Function RegisterHotKey Lib "User32.dll" (ByVal hwnd As IntPtr, ByVal id As Integer, ByVal fsModifiers As Integer, ByVal vk As Integer) As Integer
    Public Declare Function UnregisterHotKey Lib "user32.dll" (ByVal hwnd As IntPtr, ByVal id As Integer) As Integer
    Public Const MOD_ALT As Integer = 1
    Private Const MOD_CONTROL As Integer = 2
    Public Const WM_HOTKEY As Integer = &H312

    ''' <summary>
    ''' Only hotkey id 100 is acted on. Every message, hotkeys included, still goes to the base
    ''' WndProc.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As Message)
        If m.Msg = WM_HOTKEY Then
            Select Case m.WParam.ToString
                Case "100"

                    Show()
            End Select

        End If
        MyBase.WndProc(m)
    End Sub
#End Region

    ''' <summary>
    ''' The form is only hidden, not closed, so FormClosing does not run and the hotkey registered
    ''' in Form1_Load stays active to bring it back.
    ''' </summary>
    Private Sub ToolStripButton5_Click(sender As Object, e As EventArgs) Handles ToolStripButton5.Click
        Me.Hide()

    End Sub
End Class
