''' <summary>
''' Carries one progress snapshot: headline and detail text, per-file and overall percentages, and
''' bytes done against the total.
''' </summary>
Friend NotInheritable Class InstallProgress
    Public Property Title As String
    Public Property Detail As String
    Public Property FilePercent As Integer
    Public Property OverallPercent As Integer
    Public Property BytesDone As Long
    Public Property TotalBytes As Long
End Class
