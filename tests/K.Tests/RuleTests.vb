Imports System.IO
Imports K线闹铃

''' <summary>The rules, branches and error paths that the features rest on, related cases together.</summary>
Public Class RuleTests
    ''' <summary>
    ''' The message box text shown whenever a code is rejected.
    ''' </summary>
    Private Const BadCode As String = "检查代码，重新填写！"

    ''' <summary>Starts a new, empty INI file "rules" and gives back its path on this machine.</summary>
    Private Shared Function NewRulesIni() As String
        ' Pointing Wordfunc at a fresh file named rules keeps these INI tests off data.ini, which
        ' NewForm uses.
        Wordfunc.SetIniFile("rules")
        ' AppProFileName gives a backslash path; turning it into slashes lets File open it, and
        ' deleting the file makes each test start with no INI.
        Dim file As String = Wordfunc.AppProFileName("rules").Replace("\", "/")
        IO.File.Delete(file)
        Return file
    End Function

    <Fact>
    Public Sub AddChecksLengthAndRejectsUnknownCodes()
        Dim f As Form1 = NewForm()
        ' The feed knows sh1234567, so the rejection of the seven-digit 1234567 comes from its
        ' length alone. A padded five-digit code shows no box and adds nothing, and sh999999 is
        ' unknown to the feed.
        SetQuotes(Quote("sh1234567", "七位代码", "10.00", "10.50"))
        Assert.Null(Add(f, " 60000 "))
        Assert.Equal(BadCode, Add(f, "1234567"))
        Assert.Equal(BadCode, Add(f, "sh999999"))
        Assert.Equal("", Codes(f))
        f.Close()
    End Sub

    <Fact>
    Public Sub AddingACodeAgainUpdatesItsRow()
        Dim f As Form1 = NewForm("sh600000")
        SetQuotes(Quote("sh600000", "浦发银行", "10.00", "9.80"))
        ' An upper-case prefix matches the existing lower-case row, so that row is refreshed to
        ' 9.80 instead of duplicated, with no message.
        Assert.Null(Add(f, "SH600000"))
        Assert.Equal("sh600000", Codes(f))
        Assert.Equal(9.8F, f.DGV.Rows(0).Cells(5).Value)
        f.Close()
    End Sub

    <Fact>
    Public Sub FeedFieldsLandInTheirColumns()
        Dim f As Form1 = NewForm("sh600000")
        ' Each Quote field i holds (i + 1) * 111111, so a value names its field: 333333 is field
        ' 2, 555555 field 4, 666666 field 5, 2333331 field 20 and 1222221 field 10.
        Dim cells As DataGridViewCellCollection = f.DGV.Rows(0).Cells
        Assert.Equal(10.5F, cells(5).Value)
        Assert.Equal(333333.0F, cells(6).Value)
        Assert.Equal(555555.0F, cells(7).Value)
        Assert.Equal(666666.0F, cells(8).Value)
        ' The two Long columns match field 8 (999999) divided by 100 and field 9 (1111110) divided
        ' by 10000, with the fractions dropped.
        Assert.Equal(9999L, cells(9).Value)
        Assert.Equal(111L, cells(10).Value)
        Assert.Equal(2333331.0F, cells(11).Value)
        Assert.Equal(1222221.0F, cells(12).Value)
        f.Close()
    End Sub

    <Fact>
    Public Sub AReplyWithTooFewFieldsIsAnUnknownCode()
        Dim f As Form1 = NewForm()
        ' A reply cut to 20 fields is rejected like an unknown code.
        SetQuotes(Quote("sh600000", "浦发银行", "10.00", "10.50", 20))
        Assert.Equal(BadCode, Add(f, "600000"))
        Assert.Equal("", Codes(f))
        f.Close()
    End Sub

    <Fact>
    Public Sub AlarmIsOffForBlankOrZeroLimitsUnreachedLimitsAndUntickedRows()
        Dim f As Form1 = NewForm("sh600000")
        Dim row As DataGridViewRow = f.DGV.Rows(0)
        Dim refresh As Action = Sub() Raise(f, "Timdgb_Tick")
        row.Cells(0).Value = "true"
        ' A ticked row with blank limits stays silent.
        Assert.Equal("", Played(refresh))
        ' A zero rise limit would be met by any price, so the silence shows that zero counts as
        ' unset.
        row.Cells(1).Value = "0"
        row.Cells(2).Value = "0"
        Assert.Equal("", Played(refresh))
        ' With the price at 10.50, neither 10.51 nor 10.49 is reached.
        row.Cells(1).Value = "10.51"
        row.Cells(2).Value = "10.49"
        Assert.Equal("", Played(refresh))
        ' Reaching only the rise limit plays win.wav but not the fall sound; unticking the row
        ' then silences even a reached limit.
        row.Cells(1).Value = "10"
        Assert.DoesNotContain("false.wav", Played(refresh))
        row.Cells(0).Value = "false"
        Assert.Equal("", Played(refresh))
        f.Close()
    End Sub

    <Fact>
    Public Sub TrialStopsPricesAndEndsAnHourAfterStart()
        Dim f As Form1 = NewForm("sh600000")
        ' Before the start time is an hour old, Timer1_Tick turns TimProv off and prices keep
        ' coming.
        Raise(f, "Timdgb_Tick")
        Raise(f, "Timer1_Tick")
        Assert.False(f.TimProv.Enabled)
        Assert.Equal(10.5F, f.DGV.Rows(0).Cells(5).Value)
        ' sDate holds the start time scrambled by Mima; writing one an hour and five seconds old
        ' makes the next refresh zero the price.
        SetField(f, "sDate", Prove.Mima(Now.AddHours(-1).AddSeconds(-5).ToString, ""))
        Raise(f, "Timer1_Tick")
        Raise(f, "Timdgb_Tick")
        Assert.Equal(0.0F, f.DGV.Rows(0).Cells(5).Value)
        ' Setting HDate five seconds in the past makes a refresh stop Timdgb and start TimProv,
        ' whose tick shows the one-hour message and disposes the form.
        SetField(f, "HDate", Now.AddSeconds(-5))
        Raise(f, "Timdgb_Tick")
        Assert.True(f.TimProv.Enabled And Not f.Timdgb.Enabled)
        Assert.Contains("测试时间为1小时", Answering(DialogResult.OK, Sub() Raise(f, "TimProv_Tick")))
        Assert.True(f.IsDisposed)
    End Sub

    <Fact>
    Public Sub GetIniSWritesTheDefaultForAMissingKey()
        Dim ini As String = NewRulesIni()
        Assert.Equal("x", Wordfunc.GetIniS("Tile", "Missing", "x"))
        ' The default is written back under a new section header, with CRLF line ends.
        Assert.Equal("[Tile]" & vbCrLf & "Missing=x" & vbCrLf, File.ReadAllText(ini))
    End Sub

    <Fact>
    Public Sub SetIniSReplacesAndAddsKeysAndSections()
        NewRulesIni()
        Wordfunc.SetIniS("A", "Key", "one")
        Wordfunc.SetIniS("B", "Key", "two")
        ' Setting an existing key replaces its value, a new key joins its section, and a new
        ' section is added.
        Wordfunc.SetIniS("A", "Key", "three")
        Wordfunc.SetIniS("A", "Other", "four")
        Assert.Equal("three", Wordfunc.GetIniS("A", "Key"))
        Assert.Equal("two", Wordfunc.GetIniS("B", "Key"))
        Assert.Equal("four", Wordfunc.GetIniS("A", "Other"))
        ' Seventeen codes joined by commas make 152 characters, which must come back intact.
        Dim list As String = String.Join(",", Enumerable.Repeat("sh600000", 17))
        Wordfunc.SetIniS("Tile", "Tile", list)
        Assert.Equal(list, Wordfunc.GetIniS("Tile", "Tile"))
    End Sub

    <Fact>
    Public Sub SkinClampsItsSettingsAndNoneDetaches()
        ' A TFskin used without a form still makes its native calls.
        Dim skin As New QuaviVik.TFskin()
        Dim err As String = NativeErr(Sub()
                                          ' A shadow size of 40 reaches AdjustAero as 18. Choosing
                                          ' None detaches the skin, after which a hue change makes
                                          ' no AdjustHSV call.
                                          skin.TGShaDowSize = 40
                                          skin.TGSkin = QuaviVik.TFskin.SKIN.None
                                          skin.TGHue = 30
                                      End Sub)
        Assert.Contains("SkinH_AdjustAero 245 0 0 18 0 0 0 0 0", err)
        Assert.Equal(QuaviVik.TFskin.SKIN.None, skin.TGSkin)
        Assert.Contains("SkinH_Detach", err)
        Assert.DoesNotContain("SkinH_AdjustHSV", err)
    End Sub
End Class
