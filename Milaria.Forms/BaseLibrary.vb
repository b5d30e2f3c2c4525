'-------------------------------------------------------------------------------
' 화면 Load / 화면 닫을 때 Event 의 Delegate 선언
'-------------------------------------------------------------------------------
Public Delegate Sub LoadingActionHandler(ByVal sender As Object, ByVal e As LoadingActionEventArgs)

Public Delegate Sub ClosingActionHandler(ByVal sender As Object, ByVal e As ClosingActionEventArgs)

''' <summary>
''' 파일 저장 대화 상자의 필터 인덱스 (WindowsLib.FileSaveDialog 의 filterIndex)
''' </summary>
Public Enum FileDialogMode
    Save = 1
End Enum
