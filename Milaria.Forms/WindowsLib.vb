Imports System
Imports System.Windows
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices

''' <summary>
''' All members are shared. One shared field carries the bitmap from PrintImage to the PrintPage
''' handler, so two print jobs running at once would both draw the last image stored.
''' </summary>
Public Class WindowsLib
    '윈도우 화면캡쳐 프로그램 만들기
    'CreateDC 함수는 실제로는 정보컨텍스트(읽기 전용)핸들을 제공하므로 실질적으로는 CreateIC 함수와 동일하다고 생각하면 되겠구요...
    'Win32 API 함수를 사용하기 위해서 DllImport를 해주어야 사용할 수 있음
    <DllImport("gdi32.dll")> _
    Private Shared Function BitBlt(ByVal hdcDest As IntPtr, ByVal nXDest As Integer, ByVal nYDest As Integer, _
    ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal hdcSrc As IntPtr, _
    ByVal nXSrc As Integer, ByVal nYSrc As Integer, ByVal dwRop As Integer) As Boolean
    End Function
    <DllImport("gdi32.dll")> _
    Private Shared Function CreateDC(ByVal lpszDriver As String, ByVal lpszDevice As String, ByVal lpszOutput As String, ByVal lpInitData As IntPtr) As IntPtr
    End Function
    <DllImport("gdi32.dll")> _
    Private Shared Function DeleteDC(ByVal hdc As IntPtr) As Boolean
    End Function

    ''' <summary>
    ''' Written by PrintImage just before Print and read in PrintPageEvent. It keeps a reference to
    ''' the last printed bitmap.
    ''' </summary>
    Private Shared bitmapImage As Bitmap


    Public Sub New()
    End Sub

    ''' <summary>
    ''' 화면 캡쳐하여 그림파일로 만드기
    ''' </summary>
    ''' <param name="frmCapture">캡쳐 할 화면</param>
    ''' <param name="path">그림파일 경로</param>
    ''' <param name="format">그림 파일의 포멧</param>
    ''' <remarks>
    ''' <example>
    ''' <code>
    ''' WindowsLib.DesktopCapturetoFile(frmPopupCapture, strFileName, System.Drawing.Imaging.ImageFormat.Gif)
    ''' </code>
    ''' </example>
    ''' </remarks>
    Public Shared Sub DesktopCapturetoFile(ByVal frmCapture As Form, ByVal path As String, ByVal format As ImageFormat)
        ' In this mode the whole primary screen is captured, and frmCapture does not set the size.
        Dim bmp As Bitmap = ScreenCapture(frmCapture, False)
        bmp.Save(path, format)
        bmp.Dispose()
    End Sub

    ''' <summary>
    ''' 현 화면 캡쳐하여 그림파일로 만드기
    ''' </summary>
    ''' <param name="frmCapture">캡쳐 할 폼</param>
    ''' <param name="path">그림파일 경로</param>
    ''' <param name="format">그림 파일의 포멧</param>
    ''' <remarks>
    ''' <example>
    ''' <code>
    ''' WindowsLib.WindowCapturetoFile(frmPopupCapture, strFileName, System.Drawing.Imaging.ImageFormat.Gif)
    ''' </code>
    ''' </example>
    ''' </remarks>
    Public Shared Sub WindowCapturetoFile(ByVal frmCapture As Form, ByVal path As String, ByVal format As ImageFormat)
        ' The rectangle is taken at frmCapture.Location. That is in screen coordinates only for a
        ' top-level form; for an MDI child it is relative to the parent's client area.
        Dim bmp As Bitmap = ScreenCapture(frmCapture, True)
        bmp.Save(path, format)
        bmp.Dispose()
    End Sub

    ''' <summary>
    ''' 화면 캡쳐하여 인쇄 및 PDF 파일로 만들기
    ''' </summary>
    ''' <param name="frmCapture">캡쳐 할 폼</param>
    ''' <remarks>
    ''' <example>
    ''' <code>
    ''' WindowsLib.DesktopCapturetoPrint(frmMDI)
    ''' </code>
    ''' </example>
    ''' </remarks>
    Public Shared Sub DesktopCapturetoPrint(ByVal frmCapture As Form)
        ' Uses the default page settings of the default printer.
        PrintImage(ScreenCapture(frmCapture, False))
    End Sub

    ''' <summary>
    ''' 화면 캡쳐하여 인쇄 및 PDF 파일로 만들기
    ''' </summary>
    ''' <param name="frmCapture">캡쳐 할 폼</param>
    ''' <param name="bLandscape">용지의 너비와 높이를 반대로(가로를 True, 세로를 False로)</param>
    ''' <remarks>
    ''' <example>
    ''' <code>
    ''' WindowsLib.DesktopCapturetoPrint(frmMDI, True)
    ''' </code>
    ''' </example>
    ''' </remarks>
    Public Shared Sub DesktopCapturetoPrint(ByVal frmCapture As Form, ByVal bLandscape As Boolean)
        PrintImage(ScreenCapture(frmCapture, False), bLandscape)
    End Sub

    ''' <summary>
    ''' 현 화면 캡쳐하여 인쇄 및 PDF 파일로 만들기
    ''' </summary>
    ''' <param name="frmCapture">캡쳐 할 폼</param>
    ''' <remarks>
    ''' <example>
    ''' <code>
    ''' WindowsLib.WindowCapturetoPrint(frmMDI)
    ''' </code>
    ''' </example>
    ''' </remarks>
    Public Shared Sub WindowCapturetoPrint(ByVal frmCapture As Form)
        PrintImage(ScreenCapture(frmCapture, True))
    End Sub

    ''' <summary>
    ''' 현 화면 캡쳐하여 인쇄 및 PDF 파일로 만들기
    ''' </summary>
    ''' <param name="frmCapture">캡쳐 할 폼</param>
    ''' <param name="bLandscape">용지의 너비와 높이를 반대로(가로를 True, 세로를 False로)</param>
    ''' <remarks>
    ''' <example>
    ''' <code>
    ''' WindowsLib.WindowCapturetoPrint(frmMDI,True)
    ''' </code>
    ''' </example></remarks>
    Public Shared Sub WindowCapturetoPrint(ByVal frmCapture As Form, ByVal bLandscape As Boolean)
        PrintImage(ScreenCapture(frmCapture, True), bLandscape)
    End Sub

    ''' <summary>
    ''' 그림파일을 인쇄 및 PDF 파일로 만들기
    ''' </summary>
    ''' <param name="path">그림 파일 경로</param>
    ''' <remarks>
    ''' <example>
    ''' <code>
    ''' WindowsLib.PrintImage(strFileName)
    ''' </code>
    ''' </example></remarks>
    Public Shared Sub PrintImage(ByVal path As String)
        ' Image.FromFile keeps the file locked while the image lives. The cast throws
        ' InvalidCastException when the file loads as a metafile.
        Using img As Image = Image.FromFile(path)
            PrintImage(CType(img, Bitmap))
        End Using
    End Sub

    ''' <summary>
    ''' 그림파일을 인쇄 및 PDF 파일로 만들기
    ''' </summary>
    ''' <param name="path">그림 파일 경로</param>
    ''' <param name="bLandscape">용지의 너비와 높이를 반대로(가로를 True, 세로를 False로)</param>
    ''' <remarks>
    ''' <example>
    ''' <code>
    ''' WindowsLib.PrintImage(strFileName, True)
    ''' </code>
    ''' </example></remarks>
    Public Shared Sub PrintImage(ByVal path As String, ByVal bLandscape As Boolean)
        Using img As Image = Image.FromFile(path)
            PrintImage(CType(img, Bitmap), bLandscape)
        End Using
    End Sub

    ''' <summary>
    ''' 이미지 구체화하여 인쇄 및 PDF 파일로 만들기
    ''' </summary>
    ''' <param name="bitmap">출력필요한 Bitmap 개체</param>
    ''' <remarks>
    ''' <example>
    ''' <code>
    ''' WindowsLib.PrintImage(bitmap)
    ''' </code>
    ''' </example></remarks>
    Public Shared Sub PrintImage(ByVal bitmap As Bitmap)
        bitmapImage = bitmap
        Dim p As New PrintDocument
        p.DocumentName = "Milaria-ERP 인쇄 작업"
        AddHandler p.PrintPage, AddressOf PrintPageEvent
        ' Prints straight to the default printer with no dialog.
        p.Print()

    End Sub  '이미지 구체화하여 인쇄

    ''' <summary>
    ''' 이미지 구체화하여 인쇄 및 PDF 파일로 만들기
    ''' </summary>
    ''' <param name="bitmap">출력필요한 Bitmap 개체</param>
    ''' <param name="bLandscape">용지의 너비와 높이를 반대로(가로를 True, 세로를 False로)</param>
    ''' <remarks>
    ''' <example>
    ''' <code>
    ''' WindowsLib.PrintImage(bitmap, False)
    ''' </code>
    ''' </example></remarks>
    Public Shared Sub PrintImage(ByVal bitmap As Bitmap, ByVal bLandscape As Boolean)
        bitmapImage = bitmap
        Dim p As New PrintDocument
        ' Landscape swaps the page's width and height.
        p.DefaultPageSettings.Landscape = bLandscape
        p.DocumentName = "Milaria-ERP 인쇄 작업"
        AddHandler p.PrintPage, AddressOf PrintPageEvent
        p.Print()
    End Sub '이미지 구체화하여 인쇄

    Private Shared Sub PrintPageEvent(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        ' The image is drawn at the page origin at its pixel size in page units, which default to
        ' 1/100 inch, and it is never scaled. A 1920×1080 capture covers 19.2×10.8 inches, and
        ' whatever lies beyond the page does not appear. Only one page prints because HasMorePages
        ' is never set.
        e.Graphics.DrawImage(bitmapImage, 0, 0, bitmapImage.Size.Width, bitmapImage.Size.Height)
    End Sub

    ''' <summary>
    ''' 현 화면 캡쳐하여 Bitmap로 만들기
    ''' </summary>
    ''' <param name="frmCapture">캡쳐 할 화면</param>
    ''' <param name="onlyWindow">True:선택한 폼만 캡쳐, False:전체화면 캡쳐</param>
    Private Shared Function ScreenCapture(ByVal frmCapture As Form, ByVal onlyWindow As Boolean) As Bitmap
        Dim bmp As Bitmap
        ' A DC on "DISPLAY" covers the whole display and is used here as the capture source.
        Dim hDisplay As IntPtr = CreateDC("DISPLAY", Nothing, Nothing, IntPtr.Zero)
        Dim hSrc As IntPtr = hDisplay
        Dim g As Graphics = Graphics.FromHdc(hSrc)   ':hSrc에 연결된 Graphics개체
        If onlyWindow Then
            ' This Bitmap constructor takes its resolution from g.
            bmp = New Bitmap(frmCapture.Width, frmCapture.Height, g)  ':캡쳐화면 크기의 Bitmap 개체 생성
        Else
            bmp = New Bitmap(Screen.PrimaryScreen.Bounds.Width, Screen.PrimaryScreen.Bounds.Height, g)  ':캡쳐화면 크기의 Bitmap 개체 생성
        End If
        Dim g0 As Graphics = Graphics.FromImage(bmp)  ':Bitmap 개체에 연결된 Graphics개체 생성
        ' GetHdc locks g until ReleaseHdc, so nothing may draw through g or g0 in between.
        hSrc = g.GetHdc()          '원본 화면의 DC 핸들 구함
        Dim hDest As IntPtr = g0.GetHdc()  'Bitmap DC 핸들 구함
        If onlyWindow Then
            ' &HCC0020 is the GDI SRCCOPY raster operation, a straight copy of the source pixels.
            BitBlt(hDest, 0, 0, frmCapture.Width, frmCapture.Height, hSrc, frmCapture.Location.X, frmCapture.Location.Y, &HCC0020)  '화면복사
        Else
            ' Only the primary screen, starting at 0,0, is copied. Other monitors are not
            ' included.
            BitBlt(hDest, 0, 0, Screen.PrimaryScreen.Bounds.Width, Screen.PrimaryScreen.Bounds.Height, hSrc, 0, 0, &HCC0020)  '화면복사
        End If
        ' Both handles must be released before bmp is used or its Graphics are disposed.
        g.ReleaseHdc(hSrc)    ':사용 끝나면 반환
        g0.ReleaseHdc(hDest)  ':사용 끝나면 반환
        g0.Dispose()
        g.Dispose()
        DeleteDC(hDisplay)
        Return bmp
    End Function

    ''' <summary>
    ''' 현 화면 캡쳐하여 Bitmap로 만들기
    ''' </summary>
    ''' <param name="frmCapture">캡쳐 할 화면</param>
    ''' <param name="frmMain">mdiFMain</param>
    ''' <param name="OnScreen">화면</param>
    Public Shared Function ScreenCapture(ByVal frmMain As Form, ByVal frmCapture As Form, ByVal OnScreen As Screen) As Bitmap
        ' The width and height are trimmed by 11 and 5 pixels, so an 800×600 form gives a 789×595
        ' bitmap.
        Dim ScreenRectWidth As Integer = frmCapture.Width - 11
        Dim ScreenRectHeight As Integer = frmCapture.Height - 5
        Dim TargetSize As Size = New Size(ScreenRectWidth, ScreenRectHeight)
        Dim t_Bitmap As Bitmap = New Bitmap(ScreenRectWidth, ScreenRectHeight)
        Dim tg As Graphics = Graphics.FromImage(t_Bitmap)
        ' WorkingArea.X and WorkingArea.Y cancel out, so X = main.X + main.Width - capture.Width +
        ' 11. For a main form at (0,0) sized 1280×1024 and an 800×600 capture, the source is
        ' (491,429) and the copy is 789×595, ending exactly at the main form's bottom-right
        ' corner.
        tg.CopyFromScreen(OnScreen.WorkingArea.X + (frmMain.Location.X - OnScreen.WorkingArea.X) + frmMain.Size.Width - frmCapture.Width + 11, OnScreen.WorkingArea.Y + (frmMain.Location.Y - OnScreen.WorkingArea.Y) + frmMain.Size.Height - frmCapture.Height + 5, 0, 0, TargetSize)
        tg.Dispose()

        Return t_Bitmap
    End Function

    ''' <summary>
    ''' 화면캡쳐
    ''' </summary>
    ''' <param name="frmCapture">캡쳐 할 화면</param>
    ''' <param name="OnScreen">화면</param>
    Public Shared Function ScreenCapture(ByVal frmCapture As Form, ByVal OnScreen As Screen) As Bitmap
        Dim ScreenRectWidth As Integer = frmCapture.Width
        Dim ScreenRectHeight As Integer = frmCapture.Height
        Dim TargetSize As Size = New Size(ScreenRectWidth, ScreenRectHeight)

        Dim t_Bitmap As Bitmap = New Bitmap(ScreenRectWidth, ScreenRectHeight)
        Dim tg As Graphics = Graphics.FromImage(t_Bitmap)
        ' Bounds.X and Bounds.Y are screen coordinates only for a top-level form.
        tg.CopyFromScreen(frmCapture.Bounds.X, frmCapture.Bounds.Y, 0, 0, TargetSize)
        tg.Dispose()

        Return t_Bitmap
    End Function


    ''' <summary>
    ''' FileOpenDialog
    ''' </summary>
    ''' <param name="fileName">뷰에 표시 될 초기 파일 이름</param>
    ''' <returns></returns>
    ''' <remarks>
    ''' <example>
    ''' <code>
    ''' WindowsLib.FileOpenDialog(tetFileNameFullPathSpecification.Text)
    ''' </code>
    ''' </example></remarks>
    Public Shared Function FileOpenDialog(ByVal fileName As String) As String
        Return FileOpenDialog(fileName, "Milaria-ERP 파일열기", "", "", 0)
    End Function

    ''' <summary>
    ''' FileOpenDialog
    ''' </summary>
    ''' <param name="fileName">뷰에 표시 될 초기 파일 이름</param>
    ''' <param name="title">대화 상자 창 타이틀</param>
    ''' <returns></returns>
    ''' <remarks>
    ''' <example>
    ''' <code>
    ''' WindowsLib.FileOpenDialog(tetFileNameFullPathSpecification.Text, "파일 열기")
    ''' </code>
    ''' </example></remarks>
    Public Shared Function FileOpenDialog(ByVal fileName As String, ByVal title As String) As String
        Return FileOpenDialog(fileName, title, "", "", 0)
    End Function

    ''' <summary>
    ''' FileOpenDialog
    ''' </summary>
    ''' <param name="fileName">뷰에 표시 될 초기 파일 이름</param>
    ''' <param name="title">대화 상자 창 타이틀</param>
    ''' <param name="defaultExt">기본 확장자</param>
    ''' <returns></returns>
    ''' <remarks>
    ''' <example>
    ''' <code>
    ''' WindowsLib.FileOpenDialog(tetFileNameFullPathSpecification.Text, "파일 열기", "TXT")
    ''' </code>
    ''' </example></remarks>
    Public Shared Function FileOpenDialog(ByVal fileName As String, ByVal title As String, ByVal defaultExt As String) As String
        Return FileOpenDialog(fileName, title, defaultExt, "", 0)
    End Function

    ''' <summary>
    ''' FileOpenDialog
    ''' </summary>
    ''' <param name="fileName">뷰에 표시 될 초기 파일 이름</param>
    ''' <param name="title">대화 상자 창 타이틀</param>
    ''' <param name="defaultExt">기본 확장자</param>
    ''' <param name="filter">파일 다이얼로그의 필터문자열</param>
    ''' <param name="filterIndex">파일 다이어로그 선택중인 필터 인덱스</param>
    ''' <returns></returns>
    ''' <remarks>
    ''' <example>
    ''' <code>WindowsLib.FileOpenDialog(tetFileNameFullPathSpecification.Text, "파일 열기", "TXT", "파일|*.TXT|모든파일|*.*", 0)</code>
    ''' </example></remarks>
    Public Shared Function FileOpenDialog(ByVal fileName As String, ByVal title As String, ByVal defaultExt As String, ByVal filter As String, ByVal filterIndex As Integer) As String

        Dim fdgOpen As OpenFileDialog = New OpenFileDialog

        Try
            ' "/" is replaced by a space so that "A/B" becomes "A B" and is not read as a path. A
            ' Nothing fileName throws here, and Finally still disposes the dialog.
            fdgOpen.FileName = fileName.Replace("/", " ")     'fileName에 지정된 파일
            fdgOpen.Title = title                       '다이어로그 타이틀 제목
            fdgOpen.DefaultExt = defaultExt             '기본 확장자
            ' The filter must be pairs of "description|pattern", or the property throws
            ' ArgumentException. An empty filter shows no type list.
            fdgOpen.Filter = filter   '파일 다이어로그의 필터문자열
            ' FilterIndex is one-based, while the shorter overloads pass 0.
            fdgOpen.FilterIndex = filterIndex                  '파일 다이어로그 선택중인 필터 인덱스
            ' Puts the process's current directory back after the dialog closes, so relative paths
            ' used elsewhere still resolve.
            fdgOpen.RestoreDirectory = True             '열기이후 디렉토리 이동문제
            fdgOpen.ValidateNames = True                '유효하지않은 파일명 확인

            ' Cancel returns an empty string, never Nothing, so callers test for "".
            If fdgOpen.ShowDialog = DialogResult.OK Then
                Return fdgOpen.FileName
            Else
                Return ""
            End If

        Finally
            ' Runs after the return value has been read, so the chosen name is not lost.
            fdgOpen.Dispose()
        End Try

    End Function


    ''' <summary>
    ''' 파일 저장 다이어로그
    ''' </summary>
    ''' <param name="fileName">파일명</param>
    ''' <returns></returns>
    ''' <remarks>
    ''' <example>
    ''' <code>WindowsLib.FileSaveDialog("test")</code>
    ''' </example></remarks>
    Public Shared Function FileSaveDialog(ByVal fileName As String) As String
        Return FileSaveDialog(fileName, "Milaria-ERP 파일 저장", "", "", "", 0)
    End Function

    ''' <summary>
    ''' FileSaveDialog
    ''' </summary>
    ''' <param name="fileName">뷰에 표시 될 초기 파일 이름</param>
    ''' <param name="title">대화 상자 창 타이틀</param>
    ''' <returns></returns>
    ''' <remarks>
    ''' <example>
    ''' <code>WindowsLib.FileSaveDialog(tetFileNameFullPathSpecification.Text, "저장")</code>
    ''' </example></remarks>
    Public Shared Function FileSaveDialog(ByVal fileName As String, ByVal title As String) As String
        Return FileSaveDialog(fileName, title, "", "", "", 0)
    End Function

    ''' <summary>
    ''' FileSaveDialog
    ''' </summary>
    ''' <param name="fileName">뷰에 표시 될 초기 파일 이름</param>
    ''' <param name="title">대화 상자 창 타이틀</param>
    ''' <param name="initialDirectory">열기(저장)대화 상자에서 사용자의 초기 디렉토리</param>
    ''' <returns></returns>
    ''' <remarks>
    ''' <example>
    ''' <code>WindowsLib.FileSaveDialog(tetFileNameFullPathSpecification.Text, "저장", "C:\Temp\")</code>
    ''' </example></remarks>
    Public Shared Function FileSaveDialog(ByVal fileName As String, ByVal title As String, ByVal initialDirectory As String) As String
        Return FileSaveDialog(fileName, title, initialDirectory, "", "", 0)
    End Function

    ''' <summary>
    ''' FileSaveDialog
    ''' </summary>
    ''' <param name="fileName">뷰에 표시 될 초기 파일 이름</param>
    ''' <param name="title">대화 상자 창 타이틀</param>
    ''' <param name="initialDirectory">열기(저장)대화 상자에서 사용자의 초기 디렉토리</param>
    ''' <param name="defaultExt">기본 확장자</param>
    ''' <returns></returns>
    ''' <remarks>
    ''' <example>
    ''' <code>WindowsLib.FileSaveDialog(tetFileNameFullPathSpecification.Text, "저장", "C:\Temp\", "TXT")</code>
    ''' </example></remarks>
    Public Shared Function FileSaveDialog(ByVal fileName As String, ByVal title As String, ByVal initialDirectory As String, ByVal defaultExt As String) As String
        Return FileSaveDialog(fileName, title, initialDirectory, defaultExt, "", 0)
    End Function

    ''' <summary>
    ''' FileSaveDialog
    ''' </summary>
    ''' <param name="fileName">뷰에 표시 될 초기 파일 이름</param>
    ''' <param name="title">대화 상자 창 타이틀</param>
    ''' <param name="initialDirectory">열기(저장)대화 상자에서 사용자의 초기 디렉토리</param>
    ''' <param name="defaultExt">기본 확장자</param>
    ''' <returns></returns>
    ''' <remarks>
    ''' <example>
    ''' <code>WindowsLib.FileSaveDialogNoOverwrite(tetFileNameFullPathSpecification.Text, "저장", "C:\Temp\", "TXT")</code>
    ''' </example></remarks>
    Public Shared Function FileSaveDialogNoOverwrite(ByVal fileName As String, ByVal title As String, ByVal initialDirectory As String, ByVal defaultExt As String) As String
        Return FileSaveDialogNoOverwrite(fileName, title, initialDirectory, defaultExt, "", 0)
    End Function

    ''' <summary>
    ''' FileSaveDialog
    ''' </summary>
    ''' <param name="fileName">뷰에 표시 될 초기 파일 이름</param>
    ''' <param name="title">대화 상자 창 타이틀</param>
    ''' <param name="initialDirectory">열기(저장)대화 상자에서 사용자의 초기 디렉토리</param>
    ''' <param name="defaultExt">기본 확장자</param>
    ''' <param name="filter">파일 다이얼로그의 필터문자열</param>
    ''' <param name="filterIndex">파일 다이어로그 선택중인 필터 인덱스</param>
    ''' <returns></returns>
    ''' <remarks>
    ''' <example>
    ''' <code>WindowsLib.FileSaveDialog(tetFileNameFullPathSpecification.Text, "저장", "C:\Temp\", "TXT", "파일|*.TXT|모든파일|*.*", 0)</code>
    ''' </example></remarks>
    Public Shared Function FileSaveDialog(ByVal fileName As String, ByVal title As String, ByVal initialDirectory As String, ByVal defaultExt As String,
                                             ByVal filter As String, ByVal filterIndex As Integer) As String

        Dim fdgSave As SaveFileDialog = New SaveFileDialog

        Try
            fdgSave.FileName = fileName.Replace("/", " ")    'fileName에 지정된 파일
            fdgSave.Title = title                       '다이어로그 타이틀 제목
            fdgSave.DefaultExt = defaultExt             '기본 확장자
            fdgSave.Filter = filter                     '파일 다이어로그의 필터문자열
            fdgSave.FilterIndex = filterIndex                  '파일 다이어로그 선택중인 필터 인덱스
            ' An empty initialDirectory lets the dialog pick its own starting folder.
            fdgSave.InitialDirectory = initialDirectory '열기(저장)대화 상자에서 사용자의 초기 디렉토리
            ' This is the only setting that differs from FileSaveDialogNoOverwrite.
            fdgSave.OverwritePrompt = True              '기존 파일 덮어쓰기를 대화 상자에서 경고 메시지 활성 여부
            fdgSave.RestoreDirectory = True             '저장대화상자에서 디렉토리이동 문제
            fdgSave.ValidateNames = True                '유효하지않은 파일명 확인

            If fdgSave.ShowDialog = DialogResult.OK Then
                Return fdgSave.FileName
            Else
                Return ""
            End If

        Finally
            fdgSave.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' FileSaveDialogNoOverwrite
    ''' </summary>
    ''' <param name="fileName">뷰에 표시 될 초기 파일 이름</param>
    ''' <param name="title">대화 상자 창 타이틀</param>
    ''' <param name="initialDirectory">열기(저장)대화 상자에서 사용자의 초기 디렉토리</param>
    ''' <param name="defaultExt">기본 확장자</param>
    ''' <param name="filter">파일 다이얼로그의 필터문자열</param>
    ''' <param name="filterIndex">파일 다이어로그 선택중인 필터 인덱스</param>
    ''' <returns></returns>
    ''' <remarks>
    ''' <example>
    ''' <code>WindowsLib.FileSaveDialogNoOverwrite(tetFileNameFullPathSpecification.Text, "저장", "C:\Temp\", "TXT", "파일|*.TXT|모든파일|*.*", 0)</code>
    ''' </example></remarks>
    Public Shared Function FileSaveDialogNoOverwrite(ByVal fileName As String, ByVal title As String, ByVal initialDirectory As String, ByVal defaultExt As String,
                                             ByVal filter As String, ByVal filterIndex As Integer) As String

        Dim fdgSave As SaveFileDialog = New SaveFileDialog

        Try
            fdgSave.FileName = fileName.Replace("/", " ")    'fileName에 지정된 파일
            fdgSave.Title = title                       '다이어로그 타이틀 제목
            fdgSave.DefaultExt = defaultExt             '기본 확장자
            fdgSave.Filter = filter                     '파일 다이어로그의 필터문자열
            fdgSave.FilterIndex = filterIndex                  '파일 다이어로그 선택중인 필터 인덱스
            fdgSave.InitialDirectory = initialDirectory '열기(저장)대화 상자에서 사용자의 초기 디렉토리
            ' Without the prompt, picking an existing file returns its name without asking, and
            ' the caller overwrites it.
            fdgSave.OverwritePrompt = False              '기존 파일 덮어쓰기를 대화 상자에서 경고 메시지 활성 여부
            fdgSave.RestoreDirectory = True             '저장대화상자에서 디렉토리이동 문제
            fdgSave.ValidateNames = True                '유효하지않은 파일명 확인

            If fdgSave.ShowDialog = DialogResult.OK Then
                Return fdgSave.FileName
            Else
                Return ""
            End If

        Finally
            fdgSave.Dispose()
        End Try

    End Function


    ''' <summary>
    ''' 예외 메세지 출력
    ''' </summary>
    ''' <param name="message">메세지</param>
    ''' <remarks>
    ''' <example>
    ''' <code>
    ''' WindowsLib.ThrowFormException("메세지")
    ''' </code>
    ''' </example></remarks>
    Public Shared Sub ThrowFormException(ByVal message As String)
        ' Always throws, so no line after a call to it runs.
        Throw New Exception(message)
    End Sub

End Class
