''' <summary>
''' 전송 진행창(SFTPTransfer)의 전송속도, 남은시간 표시. pStart 는 전송을 시작한 시각의 DateTime.Ticks.
''' </summary>
Public Module sDartSampleUtils

    ''' <summary>
    ''' 시작 후 pCount 바이트를 보낸 속도, 예) "12.5 KB/sec". 시간이 흐르지 않았으면 "".
    ''' </summary>
    Public Function GetTransferRate(ByVal pStart As Long, ByVal pCount As Long) As String
        Dim dblSec As Double = (DateTime.Now.Ticks - pStart) / TimeSpan.TicksPerSecond
        If dblSec <= 0 Then Return ""
        Return (pCount / 1024 / dblSec).ToString("#,##0.0") & " KB/sec"
    End Function

    ''' <summary>
    ''' 지금까지의 속도로 pSize 바이트 중 남은 양을 보내는 시간, 예) "00:01:05". 아직 보낸 것이 없으면 "".
    ''' </summary>
    Public Function GetTimeRemaining(ByVal pStart As Long, ByVal pCount As Long, ByVal pSize As Long) As String
        Dim lngTicks As Long = DateTime.Now.Ticks - pStart
        If pCount <= 0 Or lngTicks <= 0 Then Return ""
        Return TimeSpan.FromTicks(CLng(lngTicks * (Math.Max(pSize - pCount, 0) / pCount))).ToString("hh\:mm\:ss")
    End Function

End Module
