''' <summary>
''' Shared helpers that a caller uses without creating an instance. They turn text into an uppercase
''' hex MD5 hash, parse decimal text written with either a point or a comma, and map between
''' Boolean, Integer and "true"/"false" text. They also give German month and weekday names, pad
''' small numbers with a zero, re-encode strings, and show tray balloons. Notification and hideIcon
''' work as a pair: Notification attaches hideIcon to the icon's balloon events, and it removes any
''' earlier attachment first.
''' </summary>
Public Class Funktionen
    Public Shared Function MD5StringHash(ByVal strString As String) As String

        Dim arrData() As Byte
        Dim arrHash() As Byte
        Dim objMD5 As New System.Security.Cryptography.MD5CryptoServiceProvider

        Dim strHash As String = ""
        Dim strTemp As String = ""


        ' The text is hashed as UTF-8 bytes, so text with umlauts gives a hash of its own.
        arrData = System.Text.Encoding.UTF8.GetBytes(strString)
        arrHash = objMD5.ComputeHash(arrData)

        ' Hex drops leading zeros, so a byte of 10 gives "A" and is padded to "0A". Each of the 16
        ' MD5 bytes then adds two uppercase digits, giving 32 characters.
        For i As Integer = 0 To arrHash.Length - 1
            strTemp = Hex(arrHash(i))
            If Len(strTemp) = 1 Then strTemp = "0" & strTemp
            strHash = strHash & strTemp
        Next

        Return strHash

    End Function
    ''' <summary>
    ''' Splits at the first point, or else the first comma, and ignores any text after a second
    ''' separator. The fraction is its digits divided by ten to the power of its length, so "1.05"
    ''' gives 1 + 5/100 = 1.05.
    ''' </summary>
    Public Shared Function Str2Dbl(ByVal str As String) As Double
        If (str.Contains("."c)) Then
            Dim zahl1 As String = str.Split("."c)(0)
            Dim zahl2 As String = str.Split("."c)(1)
            Dim z1 = CDbl(zahl1)
            Dim z2 = CDbl(zahl2) / 10 ^ zahl2.Trim().Length
            ' The sign sits on the whole part only, so "-1.5" gives -1 - 0.5 = -1.5 rather than
            ' -0.5.
            If zahl1.Trim().StartsWith("-") Then Return z1 - z2
            Return z1 + z2
        ElseIf (str.Contains(","c)) Then
            Dim zahl1 As String = str.Split(","c)(0)
            Dim zahl2 As String = str.Split(","c)(1)
            Dim z1 = CDbl(zahl1)
            Dim z2 = CDbl(zahl2) / 10 ^ zahl2.Trim().Length
            If zahl1.Trim().StartsWith("-") Then Return z1 - z2
            Return z1 + z2
        Else
            Return CDbl(str)
        End If
    End Function
    Public Shared Function bool2Int(ByVal [bool] As Boolean) As Integer
        If ([bool]) Then
            Return 1
        End If
        Return 0
    End Function
    Public Shared Function int2Bool(ByVal [int] As Integer) As Boolean
        ' Only 1 maps to True; 0, 2 and -1 all give False.
        Return [int] = 1
    End Function
    Public Shared Function bool2str(ByVal [bool] As Boolean) As String
        If ([bool]) Then
            Return "true"
        End If
        Return "false"
    End Function
    Public Shared Function str2Bool(ByVal str As String) As Boolean
        ' The match is exact and case-sensitive, so it reads back only what bool2str writes.
        Return str = "true"
    End Function
    Public Shared Function leadingZero(ByVal [int] As Integer) As String
        ' Values from -9 to 9 get a "0" in front, so 7 becomes "07"; 12 stays "12".
        If ([int] < 10 And [int] > -10) Then
            Return "0" & CStr([int])
        End If
        Return CStr([int])
    End Function
    Public Shared Function getMonthName(ByVal [int] As Integer) As String
        Select Case [int]
            Case 1
                Return "Januar"
            Case 2
                Return "Februar"
            Case 3
                Return "März"
            Case 4
                Return "April"
            Case 5
                Return "Mai"
            Case 6
                Return "Juni"
            Case 7
                Return "Juli"
            Case 8
                Return "August"
            Case 9
                Return "September"
            Case 10
                Return "Oktober"
            Case 11
                Return "November"
            Case 12
                Return "Dezember"
            ' Numbers outside 1 to 12 give this text instead of raising an error.
            Case Else
                Return "Monat falsch"
        End Select
    End Function
    ''' <summary>
    ''' Gibt den deutschen Namen des Wochentags aus
    ''' </summary>
    Public Shared Function getDayOfWeekString(ByVal dow As DayOfWeek) As String
        Select Case dow
            Case DayOfWeek.Monday
                Return "Montag"
            Case DayOfWeek.Tuesday
                Return "Dienstag"
            Case DayOfWeek.Wednesday
                Return "Mittwoch"
            Case DayOfWeek.Thursday
                Return "Donnerstag"
            Case DayOfWeek.Friday
                Return "Freitag"
            Case DayOfWeek.Saturday
                Return "Samstag"
            Case DayOfWeek.Sunday
                Return "Sonntag"
            Case Else
                Return "Tag ungültig"
        End Select
    End Function
    Public Shared Sub Notification(ByVal title As String, ByVal body As String, ByVal ni As NotifyIcon, Optional ByVal icon As ToolTipIcon = ToolTipIcon.Info)
        ' A balloon that the new one replaces must not hide the icon.
        RemoveHandler ni.BalloonTipClosed, AddressOf hideIcon
        RemoveHandler ni.BalloonTipClicked, AddressOf hideIcon
        ' The balloon is shown only while the tray icon is visible.
        ni.Visible = True
        ni.BalloonTipIcon = icon
        ni.BalloonTipText = body
        ni.BalloonTipTitle = title
        ' 10000 is the requested timeout in milliseconds.
        ni.ShowBalloonTip(10000)
        ' Hiding the icon now would dismiss the balloon, so it is hidden once the balloon closes or is clicked.
        AddHandler ni.BalloonTipClosed, AddressOf hideIcon
        AddHandler ni.BalloonTipClicked, AddressOf hideIcon
    End Sub
    ''' <summary>
    ''' The sender is the NotifyIcon that raised the event, so one handler serves every icon passed
    ''' to Notification.
    ''' </summary>
    Private Shared Sub hideIcon(ByVal sender As Object, ByVal e As EventArgs)
        CType(sender, NotifyIcon).Visible = False
    End Sub
    ''' <summary>
    ''' The text is encoded with from, converted to too, and decoded with too. Any character that
    ''' too cannot hold is replaced by that encoding's fallback.
    ''' </summary>
    Public Shared Function convertString(ByVal from As System.Text.Encoding, ByVal too As System.Text.Encoding, ByVal str As String) As String
        Dim str1bytes() As Byte = from.GetBytes(str)
        Dim str2bytes() As Byte = System.Text.Encoding.Convert(from, too, str1bytes)
        Return too.GetString(str2bytes)
    End Function
End Class
