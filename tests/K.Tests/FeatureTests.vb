Imports K线闹铃

''' <summary>One test for each feature of the program, through Form1 as the program starts it.</summary>
Public Class FeatureTests
    ''' <summary>
    ''' Loading a saved list of two codes must build all 13 columns, keep the rows in saved order
    ''' with names from the feed, and register hotkey id 100.
    ''' </summary>
    <Fact>
    Public Sub StartShowsTheGridAndReloadsTheSavedList()
        Dim f As Form1 = Nothing
        ' NativeErr captures what the native calls write to standard error while the form is
        ' built, which is when the hotkey is registered.
        Dim err As String = NativeErr(Sub() f = NewForm("sh600000,sz000001"))
        Assert.Equal(13, f.DGV.Columns.Count)
        ' The header text carries a CRLF, so the unit sits on a second line.
        Assert.Equal("涨警报" & vbCrLf & "(元）", f.DGV.Columns(1).HeaderText)
        Assert.Equal("买一" & vbCrLf & "(手）", f.DGV.Columns(12).HeaderText)
        Assert.Equal("sh600000,sz000001", Codes(f))
        ' The name comes from field 0 of the quotes NewForm writes; the saved list holds only
        ' codes.
        Assert.Equal("平安银行", f.DGV.Rows(1).Cells(4).Value)
        Assert.Matches("RegisterHotKey \S+ 100 3 120", err)
        f.Close()
    End Sub

    <Fact>
    Public Sub AddShowsTheShareUnderTheCheckedMarket()
        Dim f As Form1 = NewForm()
        f.txtCode.Text = "600000"
        ' With the default market ticked, the bare six digits gain the sh prefix; after the
        ' toggle, the next code gains sz.
        f.ToolStripButton1.PerformClick()
        f.ChkSen.PerformClick()
        f.txtCode.Text = "000001"
        f.ToolStripButton1.PerformClick()
        Assert.Equal("sh600000,sz000001", Codes(f))
        Assert.Equal("浦发银行", f.DGV.Rows(0).Cells(4).Value)
        ' The price column shows field 3 of the quote, 11.00, stored as a Single.
        Assert.Equal(11.0F, f.DGV.Rows(1).Cells(5).Value)
        ' With quote requests refused, the add shows a message box and leaves the list unchanged.
        QuotesDown(Sub() Assert.NotNull(Add(f, "sz000002")))
        Assert.Equal("sh600000,sz000001", Codes(f))
        f.Close()
    End Sub

    <Fact>
    Public Sub MarketMenuKeepsExactlyOneItemChecked()
        Dim f As Form1 = NewForm()
        ' Each click flips both items, so two clicks return to the first market, and the split
        ' button's text follows the checked item.
        f.ChkSen.PerformClick()
        Assert.True(f.ChkSen.Checked And Not f.chkSan.Checked)
        Assert.Equal("深证", f.ToolStripSplitButton1.Text)
        f.ChkSen.PerformClick()
        Assert.True(f.chkSan.Checked And Not f.ChkSen.Checked)
        Assert.Equal("上证", f.ToolStripSplitButton1.Text)
        ' Typing a prefix selects its market without a click, whatever the letter case.
        f.txtCode.Text = "SZ0"
        Assert.True(f.ChkSen.Checked And Not f.chkSan.Checked)
        f.txtCode.Text = "sh6"
        Assert.True(f.chkSan.Checked And Not f.ChkSen.Checked)
        Assert.Equal("上证", f.ToolStripSplitButton1.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub RemoveAsksAndOnlyYesRemoves()
        Dim f As Form1 = NewForm("sh600000,sz000001")
        ' The current row decides which share is removed, and the prompt names it in angle
        ' brackets.
        f.DGV.CurrentCell = f.DGV.Rows(1).Cells(3)
        Assert.Equal("确定要移除<平安银行>吗?", Answering(DialogResult.No, Sub() f.ToolStripButton2.PerformClick()))
        Assert.Equal("sh600000,sz000001", Codes(f))
        ' Only a Yes answer removes the row; the remaining row keeps its code.
        Answering(DialogResult.Yes, Sub() f.ToolStripButton2.PerformClick())
        Assert.Equal("sh600000", Codes(f))
        f.Close()
    End Sub

    <Fact>
    Public Sub RefreshFetchesEveryRowAgainAndColoursItsPrice()
        Dim f As Form1 = NewForm("sh600000,sz000001")
        ' Row 0 rises from 10.00 to 10.80 and turns red; row 1 stays at its open of 11.20 and
        ' takes this green.
        SetQuotes(Quote("sh600000", "浦发银行", "10.00", "10.80"), Quote("sz000001", "平安银行", "11.20", "11.20"))
        Raise(f, "Timdgb_Tick")
        Assert.Equal(10.8F, f.DGV.Rows(0).Cells(5).Value)
        Assert.Equal(11.2F, f.DGV.Rows(1).Cells(5).Value)
        Assert.Equal(Drawing.Color.Red, f.DGV.Rows(0).Cells(5).Style.ForeColor)
        Assert.Equal(Drawing.Color.FromArgb(255, 0, 220, 80), f.DGV.Rows(1).Cells(5).Style.ForeColor)
        SetQuotes(Quote("sh600000", "浦发银行", "10.00", "9.00"))
        ' A failed refresh keeps the last shown price rather than clearing it, so 9.00 never
        ' appears.
        QuotesDown(Sub() Raise(f, "Timdgb_Tick"))
        Assert.Equal(10.8F, f.DGV.Rows(0).Cells(5).Value)
        f.Close()
    End Sub

    <Fact>
    Public Sub AlarmPlaysAtEachLimit()
        Dim f As Form1 = NewForm("sh600000")
        Dim row As DataGridViewRow = f.DGV.Rows(0)
        ' Both limits equal the current 10.50 price, so each is met exactly and both sounds play:
        ' win.wav for the rise limit in column 1 and false.wav for the fall limit in column 2.
        row.Cells(0).Value = "true"
        row.Cells(1).Value = "10.5"
        row.Cells(2).Value = "10.5"
        Dim sound As String = Played(Sub() Raise(f, "Timdgb_Tick"))
        Assert.Matches("play .*\\win\.wav", sound)
        Assert.Matches("play .*\\false\.wav", sound)
        f.Close()
    End Sub

    <Fact>
    Public Sub SoundButtonMutesAndSwapsItsImage()
        Dim f As Form1 = NewForm("sh600000")
        f.DGV.Rows(0).Cells(0).Value = "true"
        f.DGV.Rows(0).Cells(1).Value = "10"
        ' The first click mutes both players and shows Button1's Image. The player writes a line
        ' on every play call, so the empty output shows that play is not called at all while
        ' muted.
        f.ToolStripButton3.PerformClick()
        Assert.Same(f.Button1.Image, f.ToolStripButton3.Image)
        Assert.True(f.Ax1.settings.mute And f.Ax2.settings.mute)
        Assert.Equal("", Played(Sub() Raise(f, "Timdgb_Tick")))
        ' A second click restores Button1's BackgroundImage and turns the sound back on.
        f.ToolStripButton3.PerformClick()
        Assert.Same(f.Button1.BackgroundImage, f.ToolStripButton3.Image)
        Assert.False(f.Ax1.settings.mute Or f.Ax2.settings.mute)
        Assert.Contains("win.wav", Played(Sub() Raise(f, "Timdgb_Tick")))
        f.Close()
    End Sub

    <Fact>
    Public Sub AboutOpensForm2OwnedByTheMainWindow()
        Dim f As Form1 = NewForm()
        ' The about box opens with the main form as owner and shares its icon. OK disposes it, and
        ' a second click opens a fresh one; Single shows that the first is gone.
        f.ToolStripButton4.PerformClick()
        Dim about As Form2 = Application.OpenForms.OfType(Of Form2).Single()
        Assert.Same(f, about.Owner)
        Assert.Same(f.Icon, about.Icon)
        Assert.True(about.Visible)
        about.btnOK.PerformClick()
        Assert.True(about.IsDisposed)
        f.ToolStripButton4.PerformClick()
        Assert.True(Application.OpenForms.OfType(Of Form2).Single().Visible)
        f.Close()
    End Sub

    <Fact>
    Public Sub BackgroundHidesAndTheHotkeyShowsAgain()
        Dim f As Form1 = NewForm()
        ' Hiding keeps the form alive. Only a hotkey message whose wParam is the registered id 100
        ' shows it again, so id 200 is ignored.
        f.ToolStripButton5.PerformClick()
        Assert.False(f.Visible)
        Raise(f, "WndProc", {Message.Create(f.Handle, Form1.WM_HOTKEY, New IntPtr(200), IntPtr.Zero)})
        Assert.False(f.Visible)
        Raise(f, "WndProc", {Message.Create(f.Handle, Form1.WM_HOTKEY, New IntPtr(100), IntPtr.Zero)})
        Assert.True(f.Visible)
        f.Close()
    End Sub

    <Fact>
    Public Sub CloseSavesTheCodesForTheNextStart()
        ' Codes are saved in the order they were added, not sorted.
        Dim f As Form1 = NewForm()
        f.txtCode.Text = "sz000001"
        f.ToolStripButton1.PerformClick()
        f.txtCode.Text = "sh600000"
        f.ToolStripButton1.PerformClick()
        ' Closing unregisters id 100 and writes the list to key Tile of section Tile; a new Form1
        ' reading the same INI file shows the list again.
        Dim err As String = NativeErr(Sub() f.Close())
        Assert.Matches("UnregisterHotKey \S+ 100", err)
        Assert.Equal("sz000001,sh600000", Wordfunc.GetIniS("Tile", "Tile"))
        Dim again As Form1 = Shown(New Form1())
        Assert.Equal("sz000001,sh600000", Codes(again))
        again.Close()
    End Sub

    <Fact>
    Public Sub ClickingARowPutsItsCodeInTheCodeBox()
        Dim f As Form1 = NewForm("sh600000,sz000001")
        ' Any cell of the row will do: column 4 holds the name, yet the code from column 3 lands
        ' in the box.
        f.DGV.CurrentCell = f.DGV.Rows(1).Cells(4)
        Raise(f.DGV, "OnClick", {EventArgs.Empty})
        Assert.Equal("sz000001", f.txtCode.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub TrialClockIsTheServersAndTheStartTimeReadsBack()
        ' With an empty URL, GetNetDate reaches the local quote server through the proxy that
        ' StartServer set. That server's Date header is this machine's UTC clock, parsed to local
        ' time, so the result lands within five seconds of Now.
        StartServer()
        Assert.InRange(Prove.GetNetDate(""), Now.AddSeconds(-5), Now.AddSeconds(5))
        Dim t As String = Now.ToString
        ' With an empty key, each character is XORed with &H5A, so the text changes and a second
        ' call restores it.
        Assert.NotEqual(t, Prove.Mima(t, ""))
        Assert.Equal(t, Prove.Mima(Prove.Mima(t, ""), ""))
    End Sub

    <Fact>
    Public Sub SkinSettingsReachTheSkinLibrary()
        Dim f As Form1 = Nothing
        ' Building the form attaches the skin and adjusts Aero with the values shown; setting
        ' TGHue afterwards passes 30 straight to AdjustHSV.
        Dim err As String = NativeErr(Sub()
                                          f = NewForm()
                                          f.TFskin1.TGHue = 30
                                      End Sub)
        Assert.Contains("SkinH_AttachEx", err)
        Assert.Contains("SkinH_AdjustAero 245 0 0 0 0 0 0 0 0", err)
        Assert.Contains("SkinH_AdjustHSV 30 0 0", err)
        f.Close()
    End Sub
End Class
