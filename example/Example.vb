' Calls each job of TelmeLia.Funktionen once and prints what it gives.
Module Example
    Sub Main()
        Console.WriteLine("MD5StringHash(""TelmeLia""): " & Funktionen.MD5StringHash("TelmeLia"))
        ' The comma is passed on purpose, since Str2Dbl takes comma and point alike as the decimal
        ' separator.
        Console.WriteLine("Str2Dbl(""-3,25""): " & Funktionen.Str2Dbl("-3,25"))
        Console.WriteLine("bool2Int(True): " & Funktionen.bool2Int(True) & ", int2Bool(1): " & Funktionen.int2Bool(1))
        Console.WriteLine("bool2str(False): " & Funktionen.bool2str(False) & ", str2Bool(""true""): " & Funktionen.str2Bool("true"))
        Console.WriteLine("leadingZero(7): " & Funktionen.leadingZero(7))
        Console.WriteLine("getMonthName(3): " & Funktionen.getMonthName(3))
        Console.WriteLine("getDayOfWeekString(Friday): " & Funktionen.getDayOfWeekString(DayOfWeek.Friday))
        ' The icon is assigned before Notification runs, and the Using block disposes the tray
        ' icon once the balloon's fields have been printed.
        Using ni As New NotifyIcon()
            ni.Icon = System.Drawing.SystemIcons.Information
            Funktionen.Notification("TelmeLia", "Hallo", ni)
            ' Reads back the title, text, icon kind and visibility that Notification left on the
            ' NotifyIcon.
            Console.WriteLine("Notification: balloon """ & ni.BalloonTipTitle & """ / """ & ni.BalloonTipText & """ (" & ni.BalloonTipIcon.ToString() & "), icon visible: " & ni.Visible)
        End Using
        ' Characters the ASCII target cannot hold come back replaced, so the umlaut and ß do not
        ' survive.
        Console.WriteLine("convertString(UTF8, ASCII, ""Grüße""): " & Funktionen.convertString(Text.Encoding.UTF8, Text.Encoding.ASCII, "Grüße"))
    End Sub
End Module
