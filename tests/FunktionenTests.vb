''' <summary>
''' Pins down how the Funktionen helpers behave, using xUnit facts and theories fed by inline data.
''' Where two helpers are inverses, a test also runs the value back through the other one, skipping
''' the inputs that cannot round-trip. Str2Dbl is checked under the de-DE and en-US cultures in
''' turn. Notification is checked through the state it leaves on a NotifyIcon, including after its
''' balloon-closed handler is invoked by reflection.
''' </summary>
Public Class FunktionenTests
    <Fact>
    Public Sub MD5StringHash_GivesUppercaseHexWithZeroPadding()
        ' The hash of "TelmeLia" holds the byte 0C, which Hex alone would give as "C".
        Assert.Equal("3A2F4C760C412CB543935D12126891F1", Funktionen.MD5StringHash("TelmeLia"))
        ' Umlauts are hashed as UTF-8, not all as the same "?".
        Assert.Equal("49C5F675B49037B6044B803AC9D1A6D7", Funktionen.MD5StringHash("Grüße"))
    End Sub

    <Theory>
    <InlineData("3.25", 3.25)>
    <InlineData("3,25", 3.25)>
    <InlineData("-3.05", -3.05)>
    <InlineData("-3,5", -3.5)>
    <InlineData("42", 42.0)>
    Public Sub Str2Dbl_TakesBothSeparatorsWhateverTheCulture(text As String, expected As Double)
        ' The culture is saved because CurrentCulture belongs to the thread, and left changed it
        ' would leak into later tests on the same thread; the Finally block restores it even when
        ' the assertion fails.
        Dim saved = Threading.Thread.CurrentThread.CurrentCulture
        For Each name In {"de-DE", "en-US"}
            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo(name)
            Try
                Assert.Equal(expected, Funktionen.Str2Dbl(text), 10)
            Finally
                Threading.Thread.CurrentThread.CurrentCulture = saved
            End Try
        Next
    End Sub

    <Theory>
    <InlineData(1, True)>
    <InlineData(0, False)>
    <InlineData(2, False)>
    Public Sub Int2Bool_OnlyOneIsTrue(value As Integer, expected As Boolean)
        Assert.Equal(expected, Funktionen.int2Bool(value))
        ' Value 2 is skipped for the reverse check: it maps to False, and bool2Int(False) is
        ' expected to give 0, not 2.
        If value <> 2 Then Assert.Equal(value, Funktionen.bool2Int(expected))
    End Sub

    <Theory>
    <InlineData("true", True)>
    <InlineData("false", False)>
    <InlineData("True", False)>
    Public Sub Str2Bool_IsCaseSensitive(text As String, expected As Boolean)
        Assert.Equal(expected, Funktionen.str2Bool(text))
        ' "True" is skipped for the reverse check because it parses to False, whose string form is
        ' "false".
        If text <> "True" Then Assert.Equal(text, Funktionen.bool2str(expected))
    End Sub

    <Theory>
    <InlineData(7, "07")>
    <InlineData(12, "12")>
    Public Sub LeadingZero_GivesTwoDigits(value As Integer, expected As String)
        Assert.Equal(expected, Funktionen.leadingZero(value))
    End Sub

    <Theory>
    <InlineData(3, "März")>
    <InlineData(13, "Monat falsch")>
    Public Sub GetMonthName_NamesTheMonthOrRefuses(month As Integer, expected As String)
        Assert.Equal(expected, Funktionen.getMonthName(month))
    End Sub

    <Theory>
    <InlineData(0, "Sonntag")>
    <InlineData(7, "Tag ungültig")>
    Public Sub GetDayOfWeekString_NamesTheDayOrRefuses(day As Integer, expected As String)
        ' Day 7 names no DayOfWeek member, but the cast still succeeds, and that is how the
        ' refusal text is reached.
        Assert.Equal(expected, Funktionen.getDayOfWeekString(CType(day, DayOfWeek)))
    End Sub

    <Fact>
    Public Sub Notification_KeepsTheIconUntilTheBalloonCloses()
        Using ni As New NotifyIcon()
            ' A second balloon replaces the first, which must not hide the icon.
            Funktionen.Notification("Alt", "Alt", ni)
            Funktionen.Notification("Titel", "Text", ni)
            Assert.Equal("Titel", ni.BalloonTipTitle)
            Assert.Equal("Text", ni.BalloonTipText)
            Assert.Equal(ToolTipIcon.Info, ni.BalloonTipIcon)
            Assert.True(ni.Visible)
            ' What the balloon's timeout does, without waiting for it.
            GetType(NotifyIcon).GetMethod("OnBalloonTipClosed", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(ni, {EventArgs.Empty})
            ' Once the balloon-closed handler runs, the icon is expected to be hidden; with the
            ' Visible check above, this shows the icon stays until then.
            Assert.False(ni.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub ConvertString_ReplacesWhatTheTargetCannotHold()
        Assert.Equal("Gr??e", Funktionen.convertString(Text.Encoding.UTF8, Text.Encoding.ASCII, "Grüße"))
    End Sub
End Class
