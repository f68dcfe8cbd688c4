Friend Module StatusText
    ''' <summary>
    ''' Rounds up to whole seconds: "45 sec", "3 min 05 sec", "2 hr 07 min".
    ''' </summary>
    Public Function FormatEta(seconds As Double) As String
        Dim left = TimeSpan.FromSeconds(Math.Ceiling(Math.Max(0, seconds)))
        If left.TotalHours >= 1 Then Return $"{Math.Floor(left.TotalHours):0} hr {left.Minutes:00} min"
        If left.TotalMinutes >= 1 Then Return $"{left.Minutes} min {left.Seconds:00} sec"
        Return $"{left.Seconds} sec"
    End Function
End Module
