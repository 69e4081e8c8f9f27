Imports Microsoft.Win32

''' <summary>
''' The values the forms share, the folders of the notes, the log and the style pictures, and the
''' start of the program.
''' </summary>
Module Module1

    ' Opened (and created on a first start) before Form1 loads, since Form1_Load reads it at once.
    Public regkey As RegistryKey = Registry.CurrentUser.CreateSubKey("Software\ねこふせん")

    '最後に貼った付箋の番号
    Public aika As Integer
    '編集・タイマー対象の付箋の番号と、既存の付箋を開き直すときの印(1)
    Public noteNumber As Integer
    Public reopening As Integer

    Public texts As String = IO.Path.Combine(My.Application.Info.DirectoryPath, "texts")
    Public logFolder As String = My.Application.Info.DirectoryPath
    Public Pictures As String = IO.Path.Combine(My.Application.Info.DirectoryPath, "Pictures")

    Public fPath As String
    Public regStart As String
    Public locaX As String
    Public locaY As String
    Public TextFile As IO.StreamReader

    Public Declare Function SetWindowPos Lib "user32" (ByVal hWnd As IntPtr, ByVal hWndInsertAfter As IntPtr, ByVal X As Integer, ByVal Y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal uFlags As Integer) As Integer
    Public Declare Function IsWindowVisible Lib "user32" (ByVal hWnd As IntPtr) As Integer
    Private Declare Function DwmIsCompositionEnabled Lib "dwmapi" (ByRef pfEnabled As Integer) As Integer

    ''' <summary>Whether desktop composition (Aero) is on.</summary>
    Public Function IsAeroEnabled() As Boolean
        Dim enabled As Integer
        DwmIsCompositionEnabled(enabled)
        Return enabled <> 0
    End Function

    Public Sub Main()
        Application.EnableVisualStyles()
        Application.Run(Form1)
    End Sub

End Module
