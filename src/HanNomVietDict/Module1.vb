' Holds the Win32 and helper-DLL declarations, the shared state strings and the small text
' routines the rest of the program calls. The conversion routines look up flat index strings held
' in public fields. DoiBig5Uni and DoiUniBig5 map between Big5 hex codes and Unicode through
' Big5UniIndex. PhienAm chains that lookup into ChuoiPhienAm to turn text into readings, and
' GetHlpFileNN checks a code against ChuNomIndex to build a help link. Those index fields are not
' filled here, so they must hold their text before any lookup runs. The paired ThuanMa/NghichMa
' functions pack an integer into two characters and back.
Imports System.IO
Imports System.Data.SQLite
Imports System.Runtime.InteropServices


Namespace HanNomVietDict
Module Module1
    ''' <summary>
    ''' The S suffix types most of these constants as Short. They widen to Integer when passed to
    ''' the Integer parameters of the declarations below.
    ''' </summary>
    Public Const WM_NCLBUTTONDOWN = &HA1S
    Public Const HTCAPTION = 2S
    Public Const WM_COPY = &H301S
    Public Const HWND_BROADCAST = &HFFFF
    Public Const WM_MOUSEMOVE = &H200S
    Public Const WH_MOUSE = 7S
    Public Const HC_ACTION = 0S
    Public Const WM_RBUTTONDOWN = &H204S
    Public Const WM_LBUTTONDOWN = &H201S
    Const WM_LBUTTONUP = &H202S
    Const WM_LBUTTONDBLCLK = &H203S
    Const WM_RBUTTONUP = &H205S
    Const WM_RBUTTONDBLCLK = &H206S
    Public Const NIM_ADD = &H0S
    Public Const NIM_MODIFY = &H1S
    Public Const NIM_DELETE = &H2S
    Public Const NIF_MESSAGE = &H1S
    Public Const NIF_ICON = &H2S
    Public Const NIF_TIP = &H4S

    Public Const FKEYDOWN = &H0S
    Public Const FKEYUP = &H2S

    Const SW_RESTORE = 9S

    Public Const VK_CONTROL = 17S
    Public Const VK_SHIFT = 16S
    Public Const VK_V = 86S
    Public Const VK_C = 67S
    Public Const VK_SPACE = 32S
    Public Const VK_DELETE = 46S
    Public Const VK_LEFT = 37S
    Public Const VK_END = 35S
    Public Const VK_HOME = 36S
    Public Const VK_RIGHT = 39S
    Public Const VK_UP = 38S
    Public Const VK_DOWN = 40S
    Public Const VK_NUMPAD0 = &H60S
    Public Const VK_NUMPAD1 = &H61S
    Public Const VK_NUMPAD2 = &H62S
    Public Const VK_NUMPAD3 = &H63S
    Public Const VK_NUMPAD4 = &H64S
    Public Const VK_NUMPAD5 = &H65S
    Public Const VK_NUMPAD6 = &H66S
    Public Const VK_NUMPAD7 = &H67S
    Public Const VK_NUMPAD8 = &H68S
    Public Const VK_NUMPAD9 = &H69S
    Public Const VK_MENU = 18S
    Public Const navNoWriteToCache = &H8S
    Public Const MOUSEEVENTF_LEFTDOWN = &H2S
    Public Const MOUSEEVENTF_LEFTUP = &H4S
    Public Const WM_CHAR = &H102S
    Public Const WH_KEYBOARD = 2S
    Const SW_HIDE = 0S
    Public Const SW_SHOW = 5S
    Const LB_FINDSTRING = &H18FS
    Const WM_GETTEXT = &HDS
    Const HWND_BOTTOM = 1S
    Const HWND_DESKTOP = 0S
    Const HWND_TOP = 0S
    ''' <summary>
    ''' As Short values these widen to -1 and -2 when passed as SetWindowPos's hWndInsertAfter,
    ''' which Win32 reads as the topmost and non-topmost placement markers.
    ''' </summary>
    Public Const HWND_TOPMOST = -1S
    Public Const HWND_NOTOPMOST = -2S
    Public Const SWP_SHOWWINDOW = &H40S
    Public Const SW_SHOWNOACTIVATE = 4
    Public Const SWP_NOACTIVATE = &H10UI
    Public Const SWP_NOSIZE = 1S
    Public Const SWP_NOMOVE = 2S
    '======================mo help
    Const HELP_CONTEXT = &H1S
    Public Const HELP_CONTENTS = 3
    Const HELP_QUIT = &H2S
    Public Const EM_GETSELTEXT = &H43ES
    Public Const WM_CLOSE = &H10S
    Public Const WM_SETHOTKEY = &H32S
    Public Const HH_KEYWORD_LOOKUP = 13S
    Public Const LwuTen As String = "Han Viet Thau Nhap Phap Unicode"
    Declare Function ReleaseCapture Lib "user32" Alias "ReleaseCapture" () As Integer

    ''' <summary>
    ''' These user32 calls translate, synthesize and read key states, using the VK_ codes and the
    ''' FKEYDOWN/FKEYUP flags declared above.
    ''' </summary>
    Public Declare Function MapVirtualKey Lib "user32" Alias "MapVirtualKeyA" (ByVal wCode As Integer, ByVal wMapType As Integer) As Integer
    Public Declare Sub keybd_event Lib "user32" (ByVal bVk As Byte, ByVal bScan As Byte, ByVal dwFlags As Integer, ByVal dwExtraInfo As Integer)
    Public Declare Function GetKeyState Lib "user32" (ByVal nVirtKey As Integer) As Short
    '==================================
    Public Declare Function CallNextHookEx Lib "user32" (ByVal hHook As Integer, ByVal nCode As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    Public Declare Function UnhookWindowsHookEx Lib "user32" (ByVal hHook As Integer) As Integer
    Public Declare Function SetWindowsHookEx Lib "user32" Alias "SetWindowsHookExA" (ByVal idHook As Integer, ByVal lpfn As Integer, ByVal hmod As Integer, ByVal dwThreadId As Integer) As Integer
    Public Declare Function GetForegroundWindow Lib "user32" () As Integer
    Public Declare Function GetFocus Lib "user32" () As Integer
    Public Declare Function MyFocus Lib "user32" Alias "SetFocus" (ByVal hwnd As Long) As Integer
    Public Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    Public Declare Function FindWindow Lib "user32" Alias "FindWindowA" (ByVal lpClassName As String, ByVal lpWindowName As String) As Integer
    Public Declare Function SetWindowPos Lib "user32" Alias "SetWindowPos" (ByVal hwnd As IntPtr, ByVal hWndInsertAfter As Integer, ByVal X As Integer, ByVal Y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal wFlags As Integer) As Integer
    Public Declare Function GetWindow Lib "user32" (ByVal hwnd As Long, ByVal wFlag As Long) As Long

    ''' <summary>
    ''' Paired with GetCurrentProcess, whose pseudo-handle names this process. SetLastError lets a
    ''' caller read the Win32 error through Marshal.GetLastWin32Error after a False result.
    ''' </summary>
    <DllImport("KERNEL32.DLL", EntryPoint:="SetProcessWorkingSetSize", SetLastError:=True, CallingConvention:=CallingConvention.StdCall)>
    Friend Function SetProcessWorkingSetSize(ByVal pProcess As IntPtr, ByVal dwMinimumWorkingSetSize As Int32, ByVal dwMaximumWorkingSetSize As Int32) As Boolean
    End Function

    <DllImport("KERNEL32.DLL", EntryPoint:="GetCurrentProcess", SetLastError:=True, CallingConvention:=CallingConvention.StdCall)>
    Friend Function GetCurrentProcess() As IntPtr
    End Function

    Public Declare Function ShowWindow Lib "user32" (ByVal hwnd As IntPtr, ByVal nCmdShow As Integer) As Integer
    Public Declare Function PostMessage Lib "user32" Alias "PostMessageA" (ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    Public Declare Function PostMessageW Lib "user32" (ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer

    Public Declare Function CaptureUpDown Lib "fzdll.dll" (ByVal nCode As Long) As Integer
    Public Declare Function SendNomChar Lib "fzdll.dll" (ByVal charCode As Integer) As Integer
    Public Declare Function ActiveHooks Lib "fzdll.dll" () As Integer
    Public Declare Function DeactiveHooks Lib "fzdll.dll" () As Integer
    Public Declare Function ActiveKeyboardHook Lib "fzdll.dll" () As Integer
    Public Declare Function ActiveMouseHook Lib "fzdll.dll" () As Integer
    Public Declare Function DLLset Lib "fzdll.dll" (ByVal hwnd As Long) As Integer
    Public Declare Function ClickseeSet Lib "fzdll.dll" (ByVal hwnd As Long) As Integer
    Public Declare Function IMEset Lib "fzdll.dll" (ByVal nCode As Long) As Integer
    Public Declare Function KeyHotSet Lib "fzdll.dll" (ByVal mCode As Long) As Integer
    Public Declare Function conv_utf8_uni Lib "fzdll.dll" (ByVal AString As String) As Long

    ''' <summary>
    ''' PreserveSig False makes the runtime treat the native return as an HRESULT and throw on a
    ''' failure code. The managed String result comes from the native function's trailing out
    ''' argument.
    ''' </summary>
    <DllImport("fzdll.dll", EntryPoint:="Convert_UTF8_UNI", CharSet:=CharSet.Auto, PreserveSig:=False)>
    Public Function Convert_UTF8_UNI(ByVal AString As String) As String
    End Function

    ''' <summary>
    ''' With PreserveSig False, the Integer result is likewise taken from a trailing native out
    ''' argument. szStr receives a wide string marshalled back from native memory.
    ''' </summary>
    <DllImport("fzdll.dll", EntryPoint:="UTF8_UNI", CharSet:=CharSet.Unicode, PreserveSig:=False)>
    Public Function UTF8_UNI(<Out(), MarshalAs(UnmanagedType.LPWStr)> ByRef szStr As String) As Integer
    End Function

    Public Declare Function KeyEnable Lib "fzdll.dll" (ByVal threadId As Long, ByVal myHWND As Long) As Integer
    Public Declare Function KeyDisable Lib "fzdll.dll" () As Integer

    Public MoFontNom As Boolean = False
    Public findex As Integer
    Public vBien As String
    ''' <summary>
    ''' Scratch result shared by GetHlpFileNN, DoiBig5Uni and DoiUniBig5, and each of them
    ''' overwrites it. Its value is only meaningful right after the call that set it.
    ''' </summary>
    Dim rc As Integer
    ''' <summary>
    ''' VB array bounds are inclusive, so arrayChu has 251 slots (0..250) and Nhomchu has 26
    ''' (0..25).
    ''' </summary>
    Public arrayChu(250) As String
    Public Nhomchu(25) As String
    Public chuoiVWX As String
    Public chuoiVNI As String
    Public chuoiTCVN As String
    Public chuoiTELEX As String
    Public chuoiUNI As String
    Public chuoiVNI1 As String
    Public Chuh() As String = Nothing
    Public Vchu1() As String = Nothing
    Public Vchu2() As String = Nothing
    Public Unima() As String = Nothing
    Public Dich As String
    Public Sodong As Integer
    Public Gioihan As Integer
    Public MoCuaSo As Boolean
    Public JanFonIndex As String
    ''' <summary>
    ''' Searched as one flat string whose entries are a slash, four hex Big5 digits, then the
    ''' decimal Unicode code and a slash. DoiBig5Uni reads that decimal as five characters, and
    ''' DoiUniBig5 and PhienAm read the four hex digits before it.
    ''' </summary>
    Public Big5UniIndex As String
    Public ChuoiIndex As String
    ''' <summary>
    ''' PhienAm finds a reading here as the text after "XXXX:" (four hex Big5 digits and a colon),
    ''' cut at the first backslash or slash.
    ''' </summary>
    Public ChuoiPhienAm As String
    ''' <summary>
    ''' GetHlpFileNN looks for a decimal code enclosed in slashes in this string.
    ''' </summary>
    Public ChuNomIndex As String
    Public Vchuoi As String = ""
    Public DumyTxt As String = ""
    Public ChinhTa As String = ""
    Public ChnFontName As String = ""
    Public ChnFontSize As Short = 12
    Public VnFontName As String = ""
    Public VnFontSize As Short = 12
    Public Declare Function LoadLibrary Lib "kernel32" Alias "LoadLibraryA" (ByVal lpLibFileName As String) As Integer
    Public Declare Function GetProcAddress Lib "kernel32" (ByVal hModule As Integer, ByVal lpProcName As String) As Integer
    Public Declare Function FreeLibrary Lib "kernel32" (ByVal hLibModule As Integer) As Integer
    Public Declare Function GetModuleHandle Lib "kernel32" Alias "GetModuleHandleA" (ByVal lpModuleName As String) As Integer
    Public MyDll As Long
    Public TraVe As Long
    Public MyPath As String = ""
    Public Declare Sub Sleep Lib "kernel32" (ByVal dwMilliseconds As Integer)
    Public Declare Sub mouse_event Lib "user32" (ByVal dwFlags As Integer, ByVal dx As Integer, ByVal dy As Integer, ByVal cButtons As Integer, ByVal dwExtraInfo As Integer)

    <DllImport("user32.dll", EntryPoint:="WindowFromPoint")>
    Public Function WindowFromPoint(ByVal Point As POINT) As System.IntPtr
    End Function

    ' Win32 API to get a POINT structure
    <DllImport("user32.dll", EntryPoint:="GetCursorPos")>
    Public Function GetCursorPos(ByRef lpPoint As POINT) As Boolean
    End Function

    ''' <summary>
    ''' Two 32-bit fields in declaration order match the Win32 POINT layout, which GetCursorPos
    ''' fills by reference and WindowFromPoint takes by value.
    ''' </summary>
    Public Structure POINT
        Public x As Int32
        Public y As Int32
    End Structure

    '== Fuction truyen thong

    Public Function ThuanMa(ByVal i As Integer) As String
        ' Packs a non-negative integer into two characters in base 64, offset by 50. For 200: i1 =
        ' 3 + 50 = 53 and i2 = 200 - 192 + 50 = 58.
        Dim ch(1) As Char
        Dim i1, i2 As Integer
        i1 = i \ 64 + 50
        i2 = i - 64 * (i1 - 50) + 50
        ch(0) = ChrW(i1)
        ch(1) = ChrW(i2)
        ThuanMa = New String(ch)
    End Function
    ''' <summary>
    ''' Inverse of ThuanMa: for characters 53 and 58 it gives 64*3 + 8 = 200. The string needs at
    ''' least two characters.
    ''' </summary>
    Public Function NghichMa(ByVal xchuoi As String) As Long
        Dim i1, i2 As Integer
        i1 = AscW(xchuoi(0)) - 50
        i2 = AscW(xchuoi(1)) - 50
        NghichMa = 64 * i1 + i2
    End Function
    ''' <summary>
    ''' Same scheme as ThuanMa but in base 96, offset by 34. For 1000: i1 = 10 + 34 = 44 and i2 =
    ''' 1000 - 960 + 34 = 74.
    ''' </summary>
    Public Function ThuanMaU(ByVal i As Integer) As String
        Dim ch(1) As Char
        Dim i1, i2 As Integer
        i1 = i \ 96 + 34
        i2 = i - 96 * (i1 - 34) + 34
        ch(0) = ChrW(i1)
        ch(1) = ChrW(i2)
        ThuanMaU = New String(ch)
    End Function
    ''' <summary>
    ''' Inverse of ThuanMaU: for characters 44 and 74 it gives 96*10 + 40 = 1000.
    ''' </summary>
    Public Function NghichMaU(ByVal xchuoi As String) As Integer
        Dim i1, i2 As Integer
        i1 = AscW(xchuoi(0)) - 34
        i2 = AscW(xchuoi(1)) - 34
        NghichMaU = 96 * i1 + i2
    End Function

    ''' <summary>
    ''' Returns an empty string whatever the input.
    ''' </summary>
    Public Function HienThi(ByVal chuoi As String) As String
        Return ""
    End Function
    ''' <summary>
    ''' Returns an empty string whatever the input.
    ''' </summary>
    Public Function HienThiN(ByVal chuoi As String) As String
        Return ""
    End Function
    ''' <summary>
    ''' Builds one line per item separated by line feeds and shows the lot in a single MessageBox.
    ''' </summary>
    Public Sub DispSysInfo()
        ' Lay thong tin he thong
        Dim myInfo As String = "THÔNG TIN HỆ THỐNG - SYSTEM INFO" + ControlChars.Lf

        ' Assembly name - ten assembly
        myInfo += "Program : Draretro Hán Nôm Complex" + ControlChars.Lf
        myInfo += "Main program file : " + Application.ExecutablePath + ControlChars.Lf
        ' Command line parameters - cac tham so dong lenh
        myInfo += "Command line : " + Environment.CommandLine + ControlChars.Lf

        ' Operating System information - Thong tin he dieu hanh
        myInfo += "OS PlatformID : " + Environment.OSVersion.Platform.ToString + ControlChars.Lf
        ' OS Major version - phien ban chinh
        myInfo += "OS Major Version : " + Environment.OSVersion.Version.Major.ToString + ControlChars.Lf
        ' OS Minor version - phien ban phu
        myInfo += "OS Minor Version : " + Environment.OSVersion.Version.Minor.ToString + ControlChars.Lf
        ' .NET Framework version - thong tin phien ban CLR .NET Framewwork
        myInfo += "CLR Version : " + Environment.Version.ToString + ControlChars.Lf

        ' Ten nguoi dung, ten domain
        myInfo += "User Name : " + Environment.UserName + ControlChars.Lf
        myInfo += "Domain Name : " + Environment.UserDomainName + ControlChars.Lf

        ' Ten may tinh
        myInfo += "Machine name : " + Environment.MachineName + ControlChars.Lf

        ' Cac thong tin hien hanh khac
        myInfo += "Is interactive ? : " + Environment.UserInteractive.ToString + ControlChars.Lf
        myInfo += "Shutting down ? : " + Environment.HasShutdownStarted.ToString + ControlChars.Lf
        myInfo += "Ticks since startup : " + Environment.TickCount.ToString + ControlChars.Lf
        ' Cac o dia logic trong may
        For Each drives As String In Environment.GetLogicalDrives
            ' Each logical drive root gets its own line.
            myInfo += "Logical drive : " & drives + ControlChars.Lf
        Next
        ' Current Folder - Thu muc hien tai
        myInfo += "Current folder : " & Environment.CurrentDirectory + ControlChars.Lf
        ' System Folder - Thu muc he thong
        myInfo += "System folder : " & Environment.SystemDirectory + ControlChars.Lf

        ' Hien cac thong tin/
        MessageBox.Show(myInfo)
    End Sub
    ''' <summary>
    ''' Returns an empty string whatever the input, as do GetHlpFileOne and GetHlpFileN below.
    ''' </summary>
    Public Function GetHlpFile(ByVal Chuoi As String) As String
        Return ""
    End Function

    Public Function GetHlpFileOne(ByVal Chuoix As String) As String
        Return ""
    End Function
    Public Function GetHlpFileN(ByVal vChuoix As String) As String
        Return ""
    End Function

    Public Function GetHlpFileNN(ByVal vChuoix As String) As String
        ' The argument is read as hex, so "4E00" gives 19968 and a link ending "/n19968.htm".
        ' Non-hex text throws FormatException.
        Dim vmaKi As Integer = Integer.Parse(vChuoix, Globalization.NumberStyles.HexNumber)
        Dim linkcall As String = "its:nomtdu.chm::/n" & vmaKi.ToString & ".htm"
        ' Slashes on both sides keep a shorter code such as 1996 from matching inside /19968/.
        rc = ChuNomIndex.IndexOf("/" & vmaKi.ToString.Trim & "/")
        ' IndexOf gives -1 when the code is absent. A match at position 0 also fails this test,
        ' and both cases return an empty link.
        If rc <= 0 Then
            linkcall = ""
        End If
        Return linkcall
    End Function

    Public Function DoiBig5Uni(ByVal chuoi As String) As String
        Dim vUni, vBig5 As String
        Dim sKq As String
        sKq = ""
        vUni = ""
        chuoi = chuoi.Trim
        ' An empty string gives 0, which fails the range test below, so the result is "".
        Dim m As Integer = If(chuoi = "", 0, AscW(chuoi.Chars(0)))
        ' Only a first character coded 160..255 with at least one more character after it is read
        ' as a Big5 byte pair. Any other input returns "".
        If m < 256 AndAlso m > 159 AndAlso chuoi.Length > 1 Then
            ' The two bytes of the Big5 character as hex, after the "/" that ends the entry before
            ' it: the decimal Unicode code follows them in Big5UniIndex.
            vUni = "/" & m.ToString("X2") & AscW(chuoi.Chars(1)).ToString("X2")
            ' The +1 turns IndexOf's result into a 1-based position, so 0 means not found.
            rc = (Big5UniIndex.IndexOf(vUni) + 1)
            If rc > 0 Then
                ' rc + 5 - 1 is the 0-based match index plus 5, just past "/XXXX". A match at
                ' index 10 gives rc 11, and reading starts at 15 for five characters.
                vBig5 = Big5UniIndex.Substring(rc + 5 - 1, 5)
                ' The five characters are parsed as a decimal code and ChrW turns it into a single
                ' character.
                sKq = ChrW(Integer.Parse(vBig5))
            End If
        End If
        Return sKq
    End Function
    Public Function DoiUniBig5(ByVal maUni As Integer) As String
        Dim vUni, vBig5 As String
        ' The trailing slash anchors the search at the end of an entry, where the decimal code
        ' sits.
        vUni = maUni.ToString & "/"
        rc = (Big5UniIndex.IndexOf(vUni) + 1)
        If rc > 0 Then
            ' rc - 4 - 1 is the 0-based index minus 4, which lands on the four hex digits just
            ' before the decimal code. "19968/" found at index 20 gives rc 21, so four characters
            ' are read from 16.
            vBig5 = Big5UniIndex.Substring(rc - 4 - 1, 4)
        Else
            ' When the code is not in the index, the Unicode value itself is returned in hex, so
            ' 19968 gives "4E00".
            vBig5 = maUni.ToString("X")
        End If
        Return vBig5
    End Function
 
    ''' <summary>
    ''' The body is empty, so a call changes nothing.
    ''' </summary>
    Public Sub reCreateIndexFile(ByVal fileindex As String)
    End Sub

    ''' <summary>
    ''' Converts each character of vBien to a reading, joins the pieces with spaces, turns dashes
    ''' into line breaks and returns the lowercased text.
    ''' </summary>
    Public Function PhienAm(ByVal vBien As String) As String
        Dim vchuma As String = ""
        Dim vphienam As String = ""
        Dim sKq As String = ""
        Dim n, k As Integer
        Dim m As Short
        For m = 0 To vBien.Length - 1
            vchuma = vBien.Substring(m, 1)
            k = AscW(vchuma(0))  '' chuoi ky tu
            ' Only characters above 255 are looked up. Lower ones pass through unchanged.
            If k > 255 Then
                vchuma = k.ToString & "/"
                n = Big5UniIndex.IndexOf(vchuma)
                ' A hit gives the four Big5 hex digits stored just before "code/".
                If n > 0 Then
                    vchuma = Big5UniIndex.Substring(n - 4, 4)
                Else
                    vchuma = ""
                End If
                n = 0
                ' A character missing from the Big5 index has no reading.
                If vchuma <> "" Then n = ChuoiPhienAm.IndexOf(vchuma + ":")
                ' When no reading is found, vchuma keeps the four hex digits, and those then
                ' appear in the output.
                If n > 0 Then
                    ' n + length + 1 skips "XXXX:" to the first character after the colon. Thirty
                    ' characters are taken, then cut at the first backslash and then at the first
                    ' slash.
                    vchuma = ChuoiPhienAm.Substring(n + vchuma.Length + 1, 30)
                    vchuma = vchuma.Split("\"c)(0)
                    vchuma = vchuma.Split("/"c)(0)
                End If
            End If
            ' Fixed code points are replaced by a space, a line break, "?" or ",". Later lines
            ' override earlier ones, so 12290 ends up as a line break.
            If k = 12288 Then vchuma = " "
            If k = 12290 Then vchuma = " "
            If k = 8221 Or k = 8220 Or k = 12290 Then vchuma = vbCrLf
            If k = 65311 Then vchuma = "?"
            If k = 65292 Then vchuma = ","
            If k = 100000 Then vchuma = vbCrLf
            ' Every piece, even an empty one, is followed by a space, so the raw result ends with
            ' a space.
            sKq = sKq & vchuma & " "
        Next m
        ' Pieces "a", "-", "b" arrive as "a - b ". The dash becomes a line break and the space
        ' after it is dropped, giving "a " + CRLF + "b ".
        sKq = sKq.Replace("- -", "-")
        sKq = sKq.Replace("  ", " ")
        sKq = sKq.Replace("-", vbCrLf)
        sKq = sKq.Replace(vbCrLf & " ", vbCrLf)
        sKq = sKq.Replace("  ", " ")
        ' Lowercasing is applied last, so readings and passed-through Latin letters all come out
        ' in lower case.
        Return sKq.ToLower
    End Function

End Module
End Namespace
