' Converts Vietnamese text between several parallel letter tables: keystroke sequences such as
' "aws" and "dd", precomposed Unicode letters, digit-marked sequences such as "a81", and three
' other tables of the same shape. It also looks up Big5-to-Unicode codes and readings in index
' strings that must be loaded first. DocBien builds the tables and fills the shared arrays Vchu1,
' Vchu2 and Unima, which DoiMa, DoiMaUni, DaoMa and VNIcode_Telex index in step, so DocBien has to
' run before them. DoiDau, DichDau and DauVecuoi move the tone letters s, f, r, x and j inside a
' keystroke word, and several converters finish by calling DauVecuoi. The lookups share the
' scratch field rc, and the rest is Win32 and fzdll.dll declarations with their constants.
Option Strict Off
Option Explicit On
Namespace OBTARIX.Business
''' <summary>
''' Holds shared state and shared functions used like a module; callers reach everything through the
''' class name, without an instance.
''' </summary>
Friend NotInheritable Class Module1


    ''' <summary>
    ''' MoFontNom and findex start as False and 0. Arrays are declared by upper bound, so arrayChu
    ''' has 255 slots (0 to 254) and Nhomchu has 26 (0 to 25), while Chuh starts as Nothing and must
    ''' be sized before use.
    ''' </summary>
    Public Shared MoFontNom As Boolean = False, arrayChu(254) As String, Nhomchu(25) As String, Chuh() As String = Nothing, findex As Integer
    ''' <summary>
    ''' Vchu1, Vchu2 and Unima stay Nothing until DocBien splits its tables into them. They are
    ''' index-aligned: entry i of Vchu1 (a keystroke sequence) matches entry i of Vchu2 (the chosen
    ''' target table) and of Unima (the Unicode table).
    ''' </summary>
    Public Shared Vchu1() As String = Nothing, Vchu2() As String = Nothing, Unima() As String = Nothing, DumyTxt As String = "", ChinhTa As String = ""
    ''' <summary>
    ''' Window-message, hook, tray-icon, virtual-key and window-position constants for the user32
    ''' declarations; the values are fixed by the Windows API.
    ''' </summary>
    Public Const WM_NCLBUTTONDOWN As Short = &HA1S, HTCAPTION As Short = &H2S, WM_COPY As Short = &H301S
    Public Const HWND_BROADCAST As Integer = &HFFFF, WM_MOUSEMOVE As Short = &H200S, WH_MOUSE As Short = 7, HC_ACTION As Short = 0
    Public Const WM_RBUTTONDOWN As Short = &H204S, WM_LBUTTONDOWN As Short = &H201S
    Private Const WM_LBUTTONUP As Short = &H202S, WM_LBUTTONDBLCLK As Short = &H203S, WM_RBUTTONUP As Short = &H205S, WM_RBUTTONDBLCLK As Short = &H206S
    Public Declare Function ReleaseCapture Lib "user32" () As Integer
    Public Const NIM_ADD As Short = &H0S, NIM_MODIFY As Short = &H1S, NIM_DELETE As Short = &H2S, NIF_MESSAGE As Short = &H1S
    Public Const NIF_ICON As Short = &H2S, NIF_TIP As Short = &H4S
    Public Declare Function MapVirtualKey Lib "user32" Alias "MapVirtualKeyA" (ByVal wCode As Integer, ByVal wMapType As Integer) As Integer
    ''' <summary>
    ''' keybd_event takes FKEYDOWN or FKEYUP in dwFlags and one of the VK_ codes below in bVk.
    ''' </summary>
    Public Declare Sub keybd_event Lib "user32" (ByVal bVk As Byte, ByVal bScan As Byte, ByVal dwFlags As Integer, ByVal dwExtraInfo As Integer)
    Public Declare Function GetKeyState Lib "user32" (ByVal nVirtKey As Integer) As Short
    Public Const FKEYDOWN As Short = 0, FKEYUP As Short = &H2S
    Public Const VK_CONTROL As Short = &H11S, VK_SHIFT As Short = &H10S, VK_V As Short = &H56S, VK_C As Short = &H43S, VK_SPACE As Short = &H20S, VK_DELETE As Short = &H2ES
    Public Const VK_LEFT As Short = &H25S, VK_END As Short = &H23S, VK_HOME As Short = &H24S, VK_RIGHT As Short = &H27S, VK_UP As Short = &H26S, VK_DOWN As Short = &H28S
    Public Const VK_NUMPAD0 As Short = &H60S, VK_NUMPAD1 As Short = &H61S, VK_NUMPAD2 As Short = &H62S, VK_NUMPAD3 As Short = &H63S, VK_NUMPAD4 As Short = &H64S
    Public Const VK_NUMPAD5 As Short = &H65S, VK_NUMPAD6 As Short = &H66S, VK_NUMPAD7 As Short = &H67S, VK_NUMPAD8 As Short = &H68S, VK_NUMPAD9 As Short = &H69S
    Public Const VK_MENU As Short = &H12S
    Public Const navNoWriteToCache As Short = 8
    Public Const MOUSEEVENTF_LEFTDOWN As Short = &H2S, MOUSEEVENTF_LEFTUP As Short = &H4S
    Public Declare Function CallNextHookEx Lib "user32" (ByVal hHook As Integer, ByVal nCode As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    Public Declare Function UnhookWindowsHookEx Lib "user32" (ByVal hHook As Integer) As Integer
    ''' <summary>
    ''' The hook procedure is passed as a raw Integer address in lpfn, and the returned handle is
    ''' what CallNextHookEx and UnhookWindowsHookEx expect.
    ''' </summary>
    Public Declare Function SetWindowsHookEx Lib "user32" Alias "SetWindowsHookExA" (ByVal idHook As Integer, ByVal lpfn As Integer, ByVal hmod As Integer, ByVal dwThreadId As Integer) As Integer
    Public Declare Function GetForegroundWindow Lib "user32" () As Integer
    Public Declare Function GetFocus Lib "user32" () As Integer
    Public Declare Function MyFocus Lib "user32" Alias "SetFocus" (ByVal hwnd As Long) As Integer
    Public Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    ''' <summary>
    ''' Declared Unicode, so both strings are marshalled as UTF-16 for FindWindowW, while the
    ''' Declares with an A alias pass strings as ANSI.
    ''' </summary>
    Public Declare Unicode Function FindWindow Lib "user32" Alias "FindWindowW" (ByVal lpClassName As String, ByVal lpWindowName As String) As Integer
    Private Const SW_HIDE As Short = 0, SW_RESTORE As Short = 9
    Public Const SW_SHOW As Short = 5
    Private Const LB_FINDSTRING As Short = &H18F, WM_GETTEXT As Short = &HD
    Private Const HWND_BOTTOM As Short = 1, HWND_DESKTOP As Short = 0, HWND_TOP As Short = 0
    Public Const HWND_TOPMOST As Short = -1, HWND_NOTOPMOST As Short = -2
    Public Const SWP_SHOWWINDOW As Short = &H40S
    Public Const SW_SHOWNOACTIVATE As Integer = 4
    Public Const SWP_NOACTIVATE As UInteger = 16
    Public Const SWP_NOSIZE As Short = &H1S, SWP_NOMOVE As Short = &H2S
    Private Const HELP_CONTEXT As Short = 1, HELP_QUIT As Short = 2
    Public Const HELP_CONTENTS As Integer = 3
    Public Const EM_GETSELTEXT As Short = &H43E, WM_CLOSE As Short = &H10, WM_SETHOTKEY As Short = &H32, HH_KEYWORD_LOOKUP As Short = &HD
    Public Declare Function SetWindowPos Lib "user32" (ByVal hwnd As IntPtr, ByVal hWndInsertAfter As Integer, ByVal X As Integer, ByVal Y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal wFlags As Integer) As Integer
    Public Declare Function GetWindow Lib "user32" (ByVal hwnd As Long, ByVal wFlag As Long) As Long
    ''' <summary>
    ''' Paired with GetCurrentProcess below, so a caller can pass the current process's handle.
    ''' SetLastError lets Marshal.GetLastWin32Error report the cause after a False return.
    ''' </summary>
    <System.Runtime.InteropServices.DllImportAttribute("KERNEL32.DLL", SetLastError:=True, CallingConvention:=System.Runtime.InteropServices.CallingConvention.StdCall)> _
    Friend Shared Function SetProcessWorkingSetSize(ByVal pProcess As IntPtr, ByVal dwMinimumWorkingSetSize As Integer, ByVal dwMaximumWorkingSetSize As Integer) As Boolean
    End Function
    <System.Runtime.InteropServices.DllImportAttribute("KERNEL32.DLL", SetLastError:=True, CallingConvention:=System.Runtime.InteropServices.CallingConvention.StdCall)> _
    Friend Shared Function GetCurrentProcess() As IntPtr
    End Function
    Public Declare Function ShowWindow Lib "user32" (ByVal hwnd As IntPtr, ByVal nCmdShow As Integer) As Integer
    Public Declare Function PostMessage Lib "user32" Alias "PostMessageA" (ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    Public Declare Function PostMessageW Lib "user32" (ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    Public Declare Function CaptureUpDown Lib "fzdll.dll" (ByVal nCode As Long) As Integer
    Public Declare Function SendNomChar Lib "fzdll.dll" (ByVal charCode As Integer) As Integer
    Public Declare Function LoadLibrary Lib "kernel32" Alias "LoadLibraryA" (ByVal lpLibFileName As String) As Integer
    Public Declare Function GetProcAddress Lib "kernel32" (ByVal hModule As Integer, ByVal lpProcName As String) As Integer
    Public Declare Function FreeLibrary Lib "kernel32" (ByVal hLibModule As Integer) As Integer
    Public Declare Function GetModuleHandle Lib "kernel32" Alias "GetModuleHandleA" (ByVal lpModuleName As String) As Integer
    Public Declare Sub Sleep Lib "kernel32" (ByVal dwMilliseconds As Integer)
    Public Declare Sub mouse_event Lib "user32" (ByVal dwFlags As Integer, ByVal dx As Integer, ByVal dy As Integer, ByVal cButtons As Integer, ByVal dwExtraInfo As Integer)
    ''' <summary>
    ''' The six table strings stay Nothing until DocBien assigns them. Each is a space-separated
    ''' list ending in a space, so splitting one yields a final empty entry.
    ''' </summary>
    Public Shared chuoiVWX As String
    Public Shared chuoiTCVN As String
    Public Shared chuoiTELEX As String
    Public Shared chuoiVNI As String
    Public Shared chuoiUNI As String
    Public Shared chuoiVNI1 As String

    ''' <summary>
    ''' Dich holds whichever table DocBien chose as the conversion target.
    ''' </summary>
    Public Shared Dich As String
    Public Shared JanFonIndex As String
    ''' <summary>
    ''' Searched by DoiBig5Uni and DoiUniBig5. They read "/" plus four hex digits followed by a
    ''' five-digit decimal code.
    ''' </summary>
    Public Shared Big5UniIndex As String
    ''' <summary>
    ''' Both names are String, because one As clause covers every name in the list. ChuoiPhienAm
    ''' holds key:reading text that PhienMa searches.
    ''' </summary>
    Public Shared ChuoiIndex, ChuoiPhienAm As String
    Public Shared Vchuoi As String = ""
    Public Shared ChuNomIndex As String
    Public Shared vBien As String
    ''' <summary>
    ''' Scratch position shared by DichDau, PhienMa, DoiBig5Uni and DoiUniBig5. Its value only
    ''' matters within one call, and overlapping calls on two threads would overwrite each other's
    ''' value.
    ''' </summary>
    Private Shared rc As Integer
    ''' <summary>
    ''' Two sequential 32-bit fields match the native POINT, so it can go by value to
    ''' WindowFromPoint and be filled by reference by GetCursorPos.
    ''' </summary>
    Public Structure POINT
        Public x As Integer
        Public y As Integer
    End Structure
    <System.Runtime.InteropServices.DllImportAttribute("user32.dll")> _
    Public Shared Function WindowFromPoint(ByVal Point As POINT) As IntPtr
    End Function
    <System.Runtime.InteropServices.DllImportAttribute("user32.dll")> _
    Public Shared Function GetCursorPos(ByRef lpPoint As POINT) As Boolean
    End Function
    Public Const WM_CHAR As Short = &H102S, WH_KEYBOARD As Short = 2

    ''' <summary>
    ''' Encodes a non-negative index as two base-96 digits, each shifted by 34 into a character;
    ''' NghichMaU reverses it. Example: i = 200 gives so1 = 200 \ 96 + 34 = 36 and so2 = 200 − 192 +
    ''' 34 = 42.
    ''' </summary>
    Public Shared Function ThuanMaU(ByVal i As Integer) As String
        Dim Ktu(1) As Char
        Dim so1, so2 As Integer
        so1 = (i \ 96) + 34
        ' so1 − 34 is i \ 96, so so2 works out to i mod 96 plus 34.
        so2 = i - 96 * (so1 - 34) + 34
        Ktu(0) = ChrW(so1)
        Ktu(1) = ChrW(so2)
        ThuanMaU = New String(Ktu)
    End Function
    ''' <summary>
    ''' Reads the first two characters, so xchuoi needs at least two. The pair 36, 42 gives (36 −
    ''' 34) · 96 + (42 − 34) = 200.
    ''' </summary>
    Public Shared Function NghichMaU(ByVal xchuoi As String) As Integer
        Dim so1, so2 As Integer
        so1 = AscW(xchuoi(0)) - 34
        so2 = AscW(xchuoi(1)) - 34
        NghichMaU = 96 * so1 + so2
    End Function
    ''' <summary>
    ''' Moves a trailing tone letter (s, f, r, x or j, either case) back to sit before the vowel
    ''' that carries the mark, keeping final consonants after it. Nothing and "" give "", words of
    ''' two characters or fewer come back unchanged, and a word not ending in a tone letter is
    ''' rebuilt unchanged. Each If below tests the same single cuoi, so at most one branch rewrites
    ''' chuoi.
    ''' </summary>
    Public Shared Function DoiDau(ByVal chuoi As String) As String
        Dim DauX, cuoi, DUMY As String
        DoiDau = ""
        If chuoi Is Nothing Then Exit Function
        If chuoi = "" Then Exit Function
        If chuoi.Length <= 2 Then
            DoiDau = chuoi
            Exit Function
        End If
        ' The word has at least three characters here, so at least two remain after DauX is
        ' removed. That guarantees cuoi and the later look-back characters exist.
        DauX = chuoi.Substring(chuoi.Length - 1, 1)
        chuoi = chuoi.Substring(0, chuoi.Length - 1)
        If CBool(InStr(1, "sfrxjSFRXJ", DauX)) Then
            cuoi = chuoi.Substring(chuoi.Length - 1, 1)
            ' A single final consonant takes the tone before it, e.g. "toans" becomes "toasn".
            If InStr(1, "cC", cuoi) > 0 Then chuoi = chuoi.Substring(0, chuoi.Length - 1) & DauX & cuoi
            If InStr(1, "mM", cuoi) > 0 Then chuoi = chuoi.Substring(0, chuoi.Length - 1) & DauX & cuoi
            If InStr(1, "nN", cuoi) > 0 Then chuoi = chuoi.Substring(0, chuoi.Length - 1) & DauX & cuoi
            If InStr(1, "pP", cuoi) > 0 Then chuoi = chuoi.Substring(0, chuoi.Length - 1) & DauX & cuoi
            If InStr(1, "tT", cuoi) > 0 Then chuoi = chuoi.Substring(0, chuoi.Length - 1) & DauX & cuoi
            ' A final g or h moves the tone before the last two letters, e.g. "thuongf" becomes
            ' "thuofng".
            If InStr(1, "gG", cuoi) > 0 Then chuoi = chuoi.Substring(0, chuoi.Length - 2) & DauX & chuoi.Substring(chuoi.Length - 2, 2)
            If InStr(1, "hH", cuoi) > 0 Then chuoi = chuoi.Substring(0, chuoi.Length - 2) & DauX & chuoi.Substring(chuoi.Length - 2, 2)
            ' After a, the tone goes before the a when the previous letter is i, o, u or w, unless
            ' the word starts with Qu, qu, Gi or gi. So "muas" becomes "musa" while "quas" stays
            ' "quas". The Length < 2 test keeps Substring(0, 2) from seeing a one-letter
            ' remainder.
            If InStr(1, "aA", cuoi) > 0 Then
                chuoi = chuoi.Substring(0, chuoi.Length - 1)
                DUMY = chuoi.Substring(chuoi.Length - 1, 1)
                If InStr(1, "iouwIOUW", DUMY) > 0 AndAlso (chuoi.Length < 2 OrElse InStr(1, "Qu/qu/Gi/gi", chuoi.Substring(0, 2)) = 0) Then chuoi = chuoi & DauX & cuoi Else chuoi = chuoi & cuoi & DauX
            End If
            ' After e, the tone goes first only when o precedes it ("hoef" gives "hofe");
            ' otherwise it follows the e.
            If InStr(1, "eE", cuoi) > 0 Then
                chuoi = chuoi.Substring(0, chuoi.Length - 1)
                DUMY = chuoi.Substring(chuoi.Length - 1, 1)
                If InStr(1, "oO", DUMY) > 0 Then chuoi = chuoi & DauX & cuoi Else chuoi = chuoi & cuoi & DauX
            End If
            ' After u, the tone goes before the u when i, o, a, e or w precedes it, e.g. "caus"
            ' becomes "casu".
            If InStr(1, "uU", cuoi) > 0 Then
                chuoi = chuoi.Substring(0, chuoi.Length - 1)
                DUMY = chuoi.Substring(chuoi.Length - 1, 1)
                If InStr(1, "ioaewIOAEW", DUMY) > 0 Then chuoi = chuoi & DauX & cuoi Else chuoi = chuoi & cuoi & DauX
            End If
            ' After o, the tone goes before the o only when a or e precedes it, e.g. "baof"
            ' becomes "bafo".
            If InStr(1, "oO", cuoi) > 0 Then
                chuoi = chuoi.Substring(0, chuoi.Length - 1)
                DUMY = chuoi.Substring(chuoi.Length - 1, 1)
                If InStr(1, "aeAE", DUMY) > 0 Then chuoi = chuoi & DauX & cuoi Else chuoi = chuoi & cuoi & DauX
            End If
            ' InStr returns a position, which Option Strict Off lets If treat as True when
            ' non-zero. A remainder of exactly Qu, qu or QU keeps the tone after the i; otherwise
            ' a preceding vowel or w puts it first. So "tuis" gives "tusi" and "quis" stays
            ' "quis".
            If InStr(1, "iI", cuoi) Then
                chuoi = chuoi.Substring(0, chuoi.Length - 1)
                If chuoi = "Qu" OrElse chuoi = "qu" OrElse chuoi = "QU" Then
                    chuoi = chuoi & cuoi & DauX
                ElseIf InStr(1, "uoaewUOAEW", chuoi.Substring(chuoi.Length - 1, 1)) > 0 Then
                    chuoi = chuoi & DauX & cuoi
                Else
                    chuoi = chuoi & cuoi & DauX
                End If
            End If
            If InStr(1, "yY", cuoi) > 0 Then
                chuoi = chuoi.Substring(0, chuoi.Length - 1)
                ' The "/" at index 0 makes IndexOf > 0 accept only u, a or e (either case), and
                ' the remainder must have at least two characters. So "tuys" gives "tusy" while
                ' "quys" stays "quys".
                If chuoi.Length >= 2 AndAlso "/uaeUAE".IndexOf(chuoi.Substring(chuoi.Length - 1, 1)) > 0 Then
                    If chuoi = "Qu" OrElse chuoi = "qu" OrElse chuoi = "QU" Then chuoi = chuoi & cuoi & DauX Else chuoi = chuoi & DauX & cuoi
                Else
                    chuoi = chuoi & cuoi & DauX
                End If
            End If
            ' A final w takes the tone after it, so the word comes back as it was.
            If InStr(1, "wW", cuoi) > 0 Then chuoi = chuoi.Substring(0, chuoi.Length - 1) : chuoi = chuoi & cuoi & DauX
        Else : chuoi = chuoi & DauX
        End If
        DoiDau = chuoi
    End Function

    ''' <summary>
    ''' Builds aligned space-separated tables in which longer sequences come before the shorter ones
    ''' they start with ("aws" before "aw", "aas" before "aa"). Entry 0 pairs "dd" with "đ" and
    ''' "d-". SoInDex chooses the target copied to Dich: 0 Unicode, 1 chuoiVWX, 2 chuoiTCVN, 3
    ''' chuoiVNI, anything else chuoiVWX. Calling it again replaces the shared arrays for every
    ''' later caller.
    ''' </summary>
    Public Shared Sub DocBien(ByVal SoInDex As Int16)
        chuoiTELEX = "dd aws awf awr awx awj aw aas aaf aar aax aaj aa as af ar ax aj ees eef eer eex eej ee es ef er ex ej is if ir ix ij "
        chuoiTELEX = chuoiTELEX & "oos oof oor oox ooj oo os of or ox oj ows owf owr owx owj ow us uf ur ux uj uws uwf uwr uwx uwj uw ws wf wr wx wj w ys yf yr yx yj "
        chuoiTELEX = chuoiTELEX & "DD AWS AWF AWR AWX AWJ AW AAS AAF AAR AAX AAJ AA AS AF AR AX AJ EES EEF EER EEX EEJ EE ES EF ER EX EJ IS IF IR IX IJ OOS OOF OOR OOX OOJ OO OS OF OR OX OJ OWS OWF OWR OWX OWJ OW US UF UR UX UJ UWS UWF UWR UWX UWJ UW WS WF WR WX WJ W YS YF YR YX YJ "

        chuoiVWX = "â àõ àò àó àô àû à áú áö áø áù áû á aï aì aí aî aû ãú ãö ãø ãù ãû ã eï eì eí eî eû ê ç è é ë "
        chuoiVWX = chuoiVWX & "äú äö äø äù äü ä oï oì oí oî oü åï åì åí åî åü å uï uì uí uî uû æï æì æí æî æû æ æï æì æí æî æû æ yï yì yí yî yñ "
        chuoiVWX = chuoiVWX & "Â ÀÕ ÀÒ ÀÓ ÀÔ ÀÛ À ÁÚ ÁÖ ÁØ ÁÙ ÁÛ Á AÏ AÌ AÍ AÎ AÛ ÃÚ ÃÖ ÃØ ÃÙ ÃÛ Ã EÏ EÌ EÍ EÎ EÛ Ê Ç È É Ë ÄÚ ÄÖ ÄØ ÄÙ ÄÜ Ä OÏ OÌ OÍ OÎ OÜ ÅÏ ÅÌ ÅÍ ÅÎ ÅÜ Å UÏ UÌ UÍ UÎ UÛ ÆÏ ÆÌ ÆÍ ÆÎ ÆÛ Æ ÆÏ ÆÌ ÆÍ ÆÎ ÆÛ Æ YÏ YÌ YÍ YÎ YÑ "

        chuoiTCVN = "® ¾ » ¼ ½ Æ ¨ Ê Ç È É Ë © ¸ µ ¶ • ¹ Õ Ò Ó Ô Ö ª Ð Ì Î Ï Ñ Ý × Ø Ü Þ "
        chuoiTCVN = chuoiTCVN & "è å æ ç é « ã ß á â ä í ê ë ì î ¬ ó ï ñ ò ô ø õ ö ÷ ù ¬ ø õ ö ÷ ù ¬ ý ú û ü þ "
        chuoiTCVN = chuoiTCVN & "§ ¾ » ¼ ½ Æ ¡ Ê Ç È É Ë ¢ ¸ µ ¶ • ¹ Õ Ò Ó Ô Ö £ Ð Ì Î Ï Ñ Ý × Ø Ü Þ "
        chuoiTCVN = chuoiTCVN & "è å æ ç é ¤ ã ß á â ä í ê ë ì î ¥ ó ï ñ ò ô ø õ ö ÷ ù ¦ ø õ ö ÷ ù ¦ ý ú û ü þ "

        chuoiVNI = "ñ aé aè aú aü aë aê aá aà aå aã aä aâ aù aø aû aõ aï eá eà eå eã eä eâ eù eø eû eõ eï í ì æ ó ò oá oà oå oã oä oâ où oø oû oõ oï ôù ôø ôû ôõ ôï ô uù uø uû uõ uï öù öø öû öõ öï ö öù öø öû öõ öï ö yù yø yû yõ î Ñ AÉ AÈ AÚ AÜ AË AÊ AÁ AÀ AÅ AÃ AÄ AÂ AÙ AØ AÛ AÕ AÏ EÁ EÀ EÅ EÃ EÄ EÂ EÙ EØ EÛ EÕ EÏ Í Ì Æ Ó Ò OÁ OÀ OÅ OÃ OÄ OÂ OÙ OØ OÛ OÕ OÏ ÔÙ ÔØ ÔÛ ÔÕ ÔÏ Ô UÙ UØ UÛ UÕ UÏ ÖÙ ÖØ ÖÛ ÖÕ ÖÏ Ö ÖÙ ÖØ ÖÛ ÖÕ ÖÏ Ö YÙ YØ YÛ YÕ Î "
        chuoiUNI = "đ ắ ằ ẳ ẵ ặ ă ấ ầ ẩ ẫ ậ â á à ả ã ạ ế ề ể ễ ệ ê é è ẻ ẽ ẹ í ì ỉ ĩ ị "
        chuoiUNI = chuoiUNI & "ố ồ ổ ỗ ộ ô ó ò ỏ õ ọ ớ ờ ở ỡ ợ ơ ú ù ủ ũ ụ ứ ừ ử ữ ự ư ứ ừ ử ữ ự ư ý ỳ ỷ ỹ ỵ "
        chuoiUNI = chuoiUNI & "Đ Ắ Ằ Ẳ Ẵ Ặ Ă Ấ Ầ Ẩ Ẫ Ậ Â Á À Ả Ã Ạ Ế Ề Ể Ễ Ệ Ê É È Ẻ Ẽ Ẹ Í Ì Ỉ Ĩ Ị Ố Ồ Ổ Ỗ Ộ Ô Ó Ò Ỏ Õ Ọ Ớ Ờ Ở Ỡ Ợ Ơ Ú Ù Ủ Ũ Ụ Ứ Ừ Ử Ữ Ự Ư Ứ Ừ Ử Ữ Ự Ư Ý Ỳ Ỷ Ỹ Ỵ "
        chuoiVNI1 = "d- a81 a82 a83 a84 a85 a8 a61 a62 a63 a64 a65 a6 a1 a2 a3 a4 a5 e61 e62 e63 e64 e65 e6 e1 e2 e3 e4 e5 i1 i2 i3 i4 i5 "
        chuoiVNI1 = chuoiVNI1 & "o61 o62 o63 o64 o65 o6 o1 o2 o3 o4 o5 o71 o72 o73 o74 o75 o7 u1 u2 u3 u4 u5 u71 u72 u73 u74 u75 u7 u71 u72 u73 u74 u75 u7 y1 y2 y3 y4 y5 "
        chuoiVNI1 = chuoiVNI1 & "D- A81 A82 A83 A84 A85 A8 A61 A62 A63 A64 A65 A6 A1 A2 A3 A4 A5 E61 E62 E63 E64 E65 E6 E1 E2 E3 E4 E5 I1 I2 I3 I4 I5 O61 O62 O63 O64 O65 O6 O1 O2 O3 O4 O5 O71 O72 O73 O74 O75 O7 U1 U2 U3 U4 U5 U71 U72 U73 U74 U75 U7 U71 U72 U73 U74 U75 U7 Y1 Y2 Y3 Y4 Y5 "
        Select Case SoInDex
            Case 0
                Dich = chuoiUNI
            Case 1
                Dich = chuoiVWX
            Case 2
                Dich = chuoiTCVN
            Case 3
                Dich = chuoiVNI
            Case Else
                Dich = chuoiVWX
        End Select
        ' The tables end in a space, so each split array ends with an empty entry.
        Vchu1 = chuoiTELEX.Split(" "c)
        Vchu2 = Dich.Split(" "c)
        Unima = chuoiUNI.Split(" "c)
    End Sub

    ''' <summary>
    ''' Walks the tables in order and replaces only the first occurrence of each keystroke sequence
    ''' with its target entry, so a sequence appearing twice is converted once per call. Listing
    ''' longer sequences first lets "aws" be consumed before "aw" can match it. The final empty pair
    ''' matches at 0 and inserts an empty string, changing nothing. With the Unicode target, "ddaws"
    ''' becomes "đaws" and then "đắ".
    ''' </summary>
    Public Shared Function DoiMa(ByVal ChuoiN As String) As String
        Dim J As Int64
        Dim I1 As Integer
        For I1 = 0 To Vchu1.Length - 1
            ' J is one-based: IndexOf gives −1 when absent, so J = 0 means no match and J − 1 is
            ' the zero-based start.
            J = ChuoiN.IndexOf(Vchu1(I1)) + 1
            If J > 0 Then ChuoiN = ChuoiN.Substring(0, J - 1) & Vchu2(I1) & ChuoiN.Substring(J + Vchu1(I1).Length - 1)
        Next
        Return ChuoiN
    End Function

    ''' <summary>
    ''' Same walk as DoiMa, but it writes the Unicode entry from Unima whatever target DocBien
    ''' chose.
    ''' </summary>
    Public Shared Function DoiMaUni(ByVal ChuoiN As String) As String
        Dim J As Int64
        Dim I1 As Integer
        For I1 = 0 To Vchu1.Length - 1
            J = ChuoiN.IndexOf(Vchu1(I1)) + 1
            If J > 0 Then ChuoiN = ChuoiN.Substring(0, J - 1) & Unima(I1) & ChuoiN.Substring(J + Vchu1(I1).Length - 1)
        Next
        Return ChuoiN
    End Function
    ''' <summary>
    ''' Runs the mapping backwards, replacing the first occurrence of each target entry with its
    ''' keystroke sequence in lower case. With the Unicode target, "Đ" therefore becomes "dd", not
    ''' "DD".
    ''' </summary>
    Public Shared Function DaoMa(ByVal ChuoiN As String) As String
        Dim J As Int64
        Dim I1 As Integer
        For I1 = 0 To Vchu1.Length - 1
            J = ChuoiN.IndexOf(Vchu2(I1)) + 1
            If J > 0 Then ChuoiN = ChuoiN.Substring(0, J - 1) & Vchu1(I1).ToLower & ChuoiN.Substring(J + Vchu2(I1).Length - 1)
        Next
        Return ChuoiN
    End Function
    ''' <summary>
    ''' Replaces every occurrence of each digit-marked entry of chuoiVNI1 with the keystroke entry
    ''' at the same index in Vchu1, then lets DauVecuoi move tone letters. Example: "to71n" becomes
    ''' "towsn" and then "towns". DocBien must have filled both chuoiVNI1 and Vchu1.
    ''' </summary>
    Public Shared Function VNIcode_Telex(ByVal sVNI As String) As String
        Dim iPos As Integer, i As Integer

        Dim sVNITable As String() = chuoiVNI1.Split(" "c)

        ' The last entry is the empty one after the table's final space, and is skipped.
        For i = 0 To sVNITable.Length - 2
            iPos = sVNI.IndexOf(sVNITable(i))
            If iPos >= 0 Then
                sVNI = sVNI.Replace(sVNITable(i), Vchu1(i))
            End If
        Next

        Return DauVecuoi(sVNI)
    End Function
    ''' <summary>
    ''' Uses its own local tables, so it works without DocBien and leaves the shared arrays alone.
    ''' Each word has every occurrence of each entry replaced, in table order. Words are rejoined
    ''' with one space each, so runs of spaces survive as empty words, but Trim drops spaces at both
    ''' ends of the result.
    ''' </summary>
    Public Shared Function VNI_UNICODE(ByVal sVNI As String) As String
        Dim chuoiVNI As String = "ñ aé aè aú aü aë aê aá aà aå aã aä aâ aù aø aû aõ aï eá eà eå eã eä eâ eù eø eû eõ eï í ì æ ó ò oá oà oå oã oä oâ où oø oû oõ oï ôù ôø ôû ôõ ôï ô uù uø uû uõ uï öù öø öû öõ öï ö öù öø öû öõ öï ö yù yø yû yõ î Ñ AÉ AÈ AÚ AÜ AË AÊ AÁ AÀ AÅ AÃ AÄ AÂ AÙ AØ AÛ AÕ AÏ EÁ EÀ EÅ EÃ EÄ EÂ EÙ EØ EÛ EÕ EÏ Í Ì Æ Ó Ò OÁ OÀ OÅ OÃ OÄ OÂ OÙ OØ OÛ OÕ OÏ ÔÙ ÔØ ÔÛ ÔÕ ÔÏ Ô UÙ UØ UÛ UÕ UÏ ÖÙ ÖØ ÖÛ ÖÕ ÖÏ Ö ÖÙ ÖØ ÖÛ ÖÕ ÖÏ Ö YÙ YØ YÛ YÕ Î "
        Dim chuoiUNI As String = "đ ắ ằ ẳ ẵ ặ ă ấ ầ ẩ ẫ ậ â á à ả ã ạ ế ề ể ễ ệ ê é è ẻ ẽ ẹ í ì ỉ ĩ ị "
        chuoiUNI = chuoiUNI & "ố ồ ổ ỗ ộ ô ó ò ỏ õ ọ ớ ờ ở ỡ ợ ơ ú ù ủ ũ ụ ứ ừ ử ữ ự ư ứ ừ ử ữ ự ư ý ỳ ỷ ỹ ỵ "
        chuoiUNI = chuoiUNI & "Đ Ắ Ằ Ẳ Ẵ Ặ Ă Ấ Ầ Ẩ Ẫ Ậ Â Á À Ả Ã Ạ Ế Ề Ể Ễ Ệ Ê É È Ẻ Ẽ Ẹ Í Ì Ỉ Ĩ Ị Ố Ồ Ổ Ỗ Ộ Ô Ó Ò Ỏ Õ Ọ Ớ Ờ Ở Ỡ Ợ Ơ Ú Ù Ủ Ũ Ụ Ứ Ừ Ử Ữ Ự Ư Ứ Ừ Ử Ữ Ự Ư Ý Ỳ Ỷ Ỹ Ỵ "

        Dim VNIcode() As String = chuoiVNI.Split(" "c)
        Dim UNIcode() As String = chuoiUNI.Split(" "c)

        Dim iPos As Integer, i As Integer
        Dim ChuoiVNI_UNI, s As String
        ChuoiVNI_UNI = ""
        For Each ss As String In sVNI.Split(" "c)
            s = ss
            ' Each word is searched for every letter but the empty entry at the tables' end.
            For i = 0 To VNIcode.Length - 2
                iPos = s.IndexOf(VNIcode(i))
                If iPos >= 0 Then
                    s = s.Replace(VNIcode(i), UNIcode(i))
                End If
            Next
            ChuoiVNI_UNI = ChuoiVNI_UNI & s & " "
        Next
        Return ChuoiVNI_UNI.Trim
    End Function
    ''' <summary>
    ''' Keeps the first character in place and moves the first s, f, r, x and j, in that order, from
    ''' the rest of the word to its end. An r is left where it is when the word starts with
    ''' lowercase "tr". Example: "tosan" has rest "osan", whose s moves to give "toans". The word
    ''' needs at least one character; the "tr" test only runs after an r was found, so two
    ''' characters exist then.
    ''' </summary>
    Public Shared Function DichDau(ByVal chuoi As String) As String
        Dim dau, phan As String
        dau = chuoi.Substring(0, 1)
        phan = chuoi.Substring(1)
        rc = phan.IndexOf("s") + 1
        ' rc is one-based, so Substring(0, rc − 1) is the text before the letter and Substring(rc)
        ' the text after it.
        If rc > 0 Then phan = phan.Substring(0, rc - 1) & phan.Substring(rc + 1 - 1) & "s"
        rc = phan.IndexOf("f") + 1
        If rc > 0 Then phan = phan.Substring(0, rc - 1) & phan.Substring(rc + 1 - 1) & "f"
        rc = phan.IndexOf("r") + 1
        If rc > 0 Then If chuoi.Substring(0, 2) <> "tr" Then phan = phan.Substring(0, rc - 1) & phan.Substring(rc + 1 - 1) & "r"
        rc = phan.IndexOf("x") + 1
        If rc > 0 Then phan = phan.Substring(0, rc - 1) & phan.Substring(rc + 1 - 1) & "x"
        rc = phan.IndexOf("j") + 1
        If rc > 0 Then phan = phan.Substring(0, rc - 1) & phan.Substring(rc + 1 - 1) & "j"
        DichDau = dau & phan
    End Function
    ''' <summary>
    ''' Wraps chuoi in a page fragment: a meta tag declaring charset x-user-defined, a font tag, a
    ''' paragraph, and a script that shows an alert on a right-button mouse down.
    ''' </summary>
    Public Shared Function htmlDisplay(ByVal chuoi As String) As String
        Dim DISPLAY As String = "<META content=""text/html; charset=x-user-defined"" http-equiv=Content-Type>" & vbCr & vbLf
        DISPLAY = DISPLAY & "<FONT FACE=""Chu Nom Minh U"" COLOR=""#004466"" style=""font-size: 18 pt"">" & vbCr & vbLf
        DISPLAY = DISPLAY & "<P>" & chuoi & "</P>" & vbCr & vbLf
        DISPLAY = DISPLAY & "</FONT>" & vbCr & vbLf
        DISPLAY = DISPLAY & "<script language=""javascript"">function click() {if (event.button==2) {alert('Khong co menu cho nut phai!')}}document.onmousedown=click</script>"
        Return DISPLAY
    End Function
    ''' <summary>
    ''' Returns the text after the first "mabig5:" in ChuoiPhienAm, cut at the first "\" and then at
    ''' the first "/", or "(-)" when the key is absent. Example: if "K:" is followed by "abc\de/f…",
    ''' the result is "abc". It reads a 60-character window, so at least 60 characters must follow
    ''' the colon or Substring throws. A longer reading is cut at 60.
    ''' </summary>
    Public Shared Function PhienMa(ByVal mabig5 As String) As String
        Dim ketqua As String
        ketqua = mabig5
        rc = ChuoiPhienAm.IndexOf(ketqua & ":") + 1
        If rc > 0 Then
            ' rc − 1 is where the key starts, so adding the key's length plus one lands just past
            ' the colon.
            ketqua = ChuoiPhienAm.Substring((rc + ketqua.Length + 1) - 1, 60)
            rc = ketqua.IndexOf("\") + 1
            If rc > 0 Then ketqua = ketqua.Substring(0, rc - 1)
            rc = ketqua.IndexOf("/") + 1
            If rc > 0 Then ketqua = ketqua.Substring(0, rc - 1)
        Else
            rc = ChuoiPhienAm.IndexOf(ketqua & ":") + 1
            If rc > 0 Then
                ketqua = ChuoiPhienAm.Substring((rc + ketqua.Length + 1) - 1, 60)
                rc = ketqua.IndexOf("\") + 1
                If rc > 0 Then ketqua = ketqua.Substring(0, rc - 1)
                rc = ketqua.IndexOf("/") + 1
                If rc > 0 Then ketqua = ketqua.Substring(0, rc - 1)
            Else
                ketqua = "(-)"
            End If
        End If
        PhienMa = ketqua
    End Function

    ''' <summary>
    ''' Converts Unicode text one character at a time. A character equal to a Unicode entry becomes
    ''' the keystroke entry at the same index, other characters pass through, and everything is
    ''' lowercased. Then "uw" collapses to "w" and DauVecuoi moves tone letters. Example: "ứng"
    ''' becomes "uwsng", then "wsng", then "wngs".
    ''' </summary>
    Public Shared Function DoiUniTLX(ByVal chuoi As String) As String
        Dim I1, I2 As Integer
        Dim u As String
        DoiUniTLX = ""
        ' DocBien(1) also resets the shared Dich, Vchu1, Vchu2 and Unima; the local arrays below
        ' shadow the shared Vchu1 and Vchu2.
        If chuoiTELEX Is Nothing Then DocBien(1)
        Dim Vchu1() As String = chuoiTELEX.Split(" "c)
        Dim Vchu2() As String = chuoiUNI.Split(" "c)
        ' Đổi theo cách đổi dấu kiểu telex (r<->rw)
        For I1 = 1 To chuoi.Length
            u = chuoi.Substring(I1 - 1, 1)
            For I2 = 0 To Vchu2.Length - 1
                ' Exit For keeps the first match, so a letter listed twice maps to the earlier
                ' sequence: "ứ" gives "uws", not "ws".
                If u = Vchu2(I2) Then u = Vchu1(I2) : Exit For
            Next
            DoiUniTLX = DoiUniTLX & u.ToLower
        Next
        Return DauVecuoi(DoiUniTLX.Replace("uw", "w"))
    End Function

    ''' <summary>
    ''' Replaces every occurrence of each digit-marked entry with its keystroke entry in table
    ''' order, e.g. "d-a81" gives "ddaws". It reads chuoiTELEX and chuoiVNI1 directly, so DocBien
    ''' must have run first.
    ''' </summary>
    Public Shared Function DoiVNI1TLX(ByVal chuoi As String) As String
        Dim I1 As Integer
        Dim Vchu1() As String = chuoiTELEX.Split(" "c)
        Dim Vchu2() As String = chuoiVNI1.Split(" "c)
        ' Đổi theo cách đổi dấu kiểu telex (r<->rw)
        For I1 = 0 To Vchu2.Length - 2
            If chuoi.IndexOf(Vchu2(I1)) >= 0 Then chuoi = chuoi.Replace(Vchu2(I1), Vchu1(I1))
        Next
        ' Digits 1 to 5 left over become s, f, r, x and j wherever they stand, including inside
        ' ordinary numbers; a bare "n2" becomes "nf".
        chuoi = chuoi.Replace("1", "s").Replace("2", "f").Replace("3", "r").Replace("4", "x").Replace("5", "j").Replace("uw", "w").Replace("UW", "W")
        Return DauVecuoi(chuoi)
    End Function
    ''' <summary>
    ''' Treats the whole string as one word. Scanning from index 1, each f, s, x or j is cut out and
    ''' appended at the end; a second pass from index 2 does the same for r. So the first letter
    ''' never moves, and neither does the r of a leading "tr". Strings of two characters or fewer
    ''' come back unchanged. Example: "towsn" becomes "towns", and a letter already at the end moves
    ''' onto itself.
    ''' </summary>
    Public Shared Function DauVecuoi(ByVal chuoi As String) As String
        If chuoi.Length > 2 Then
            Dim i As Short
            i = 1
            While i < chuoi.Length
                If chuoi.Substring(i, 1) = "f" OrElse chuoi.Substring(i, 1) = "s" OrElse chuoi.Substring(i, 1) = "x" OrElse chuoi.Substring(i, 1) = "j" Then chuoi = chuoi.Substring(0, i) & chuoi.Substring(i + 1) & chuoi.Substring(i, 1)
                i = i + 1
            End While
            i = 2
            While i < chuoi.Length
                If chuoi.Substring(i, 1) = "r" Then chuoi = chuoi.Substring(0, i) & chuoi.Substring(i + 1) & "r"
                i = i + 1
            End While
        End If
        Return chuoi
    End Function
    ''' <summary>
    ''' Collects environment details into one string, one item per line, and shows them in a single
    ''' message box; nothing is returned.
    ''' </summary>
    Public Shared Sub DispSysInfo()

        Dim s As String = "THÔNG TIN HỆ THỐNG - SYSTEM INFO" & vbLf

        s &= "Program : Draretro Hán Nôm Complex" & vbLf

        s &= "Main program file : " & Application.ExecutablePath & vbLf
        ' Show the command line (the same value used to launch the app)
        s &= "Command line : " & System.Environment.CommandLine & vbLf

        ' Show platform information
        s = String.Concat(s, "OS PlatformID : ", System.Environment.OSVersion.Platform, vbLf)
        ' String.Concat takes these numbers, enums and Booleans as objects and uses their ToString
        ' text.
        s = String.Concat(s, "OS Major Version : ", System.Environment.OSVersion.Version.Major, vbLf)
        s = String.Concat(s, "OS Minor Version : ", System.Environment.OSVersion.Version.Minor, vbLf)

        ' Show the CLR version
        s = String.Concat(s, "CLR Version : ", System.Environment.Version, vbLf)

        ' Show current user's name
        s &= "User Name : " & System.Environment.UserName & vbLf

        ' Show domain name
        s &= "Domain Name : " & System.Environment.UserDomainName & vbLf

        ' The machine's name
        s &= "Machine name : " & System.Environment.MachineName & vbLf

        ' Shows if the environment is running in interactive mode
        s = String.Concat(s, "Is interactive ? : ", System.Environment.UserInteractive, vbLf)

        ' Shows if the OS is shutting down
        s = String.Concat(s, "Shutting down ? : ", System.Environment.HasShutdownStarted, vbLf)

        ' How many ticks since startup
        s = String.Concat(s, "Ticks since startup : ", System.Environment.TickCount, vbLf)

        ' List all the logical drives ("My computer")
        For Each logicaldrive As String In System.Environment.GetLogicalDrives

            s &= "Logical drive : " & logicaldrive & vbLf

        Next

        ' Show current folder
        s &= "Current folder : " & System.Environment.CurrentDirectory & vbLf

        ' Show the system folder (usually c:\windows\system32)
        s &= "System folder : " & System.Environment.SystemDirectory & vbLf

        ' Show the result
        System.Windows.Forms.MessageBox.Show(s)
    End Sub
    Private Sub shellProg()
    End Sub

    ''' <summary>
    ''' Returns an empty string unless the first character of the trimmed chuoi has a code between
    ''' 160 and 255 and chuoi is longer than one character.
    ''' </summary>
    Public Shared Function DoiBig5Uni(ByVal chuoi As String) As String
        Dim DUMY As String = "", charCode As Integer, maUni As String = ""
        ' Trimming first means leading spaces are ignored. An empty string gives code 0, which the
        ' range test rejects.
        chuoi = chuoi.Trim : charCode = If(chuoi = "", 0, AscW(chuoi.Chars(0)))
        If charCode < 256 AndAlso charCode > 159 AndAlso chuoi.Length > 1 Then
            ' The two bytes of the Big5 character as hex, after the "/" that ends the entry before
            ' it: the decimal Unicode code follows them in Big5UniIndex.
            DUMY = "/" & charCode.ToString("X2") & AscW(chuoi.Chars(1)).ToString("X2")
            rc = Big5UniIndex.IndexOf(DUMY) + 1
            If rc > 0 Then
                ' rc − 1 is where the five-character key starts, so (rc + 5) − 1 is just past it,
                ' and the next five characters are parsed as a decimal code. Example: with
                ' "/A44012345" in the index, a chuoi whose first two codes are &HA4 and &H40 gives
                ' ChrW(12345).
                maUni = ChrW(Integer.Parse(Big5UniIndex.Substring((rc + 5) - 1, 5)))
            End If
        End If
        Return maUni
    End Function
    ''' <summary>
    ''' Searches for the decimal code followed by "/" and returns the four characters just before
    ''' the first match: the hex key in the layout DoiBig5Uni reads. Example: "/A44012345/" with
    ''' maUni 12345 gives "A440". When the code is absent it returns the code in uppercase hex, e.g.
    ''' 255 gives "FF".
    ''' </summary>
    Public Shared Function DoiUniBig5(ByVal maUni As Integer) As String
        Dim DUMY As String
        DUMY = maUni.ToString & "/"
        rc = Big5UniIndex.IndexOf(DUMY) + 1
        If rc > 0 Then
            ' The match starts at zero-based rc − 1, so (rc − 4) − 1 is four characters earlier.
            DUMY = Big5UniIndex.Substring((rc - 4) - 1, 4)
        Else : DUMY = maUni.ToString("X")
        End If
        Return DUMY
    End Function
    ''' <summary>
    ''' Font names start empty and both sizes start at 12.
    ''' </summary>
    Public Shared ChnFontName As String = "", ChnFontSize As Int16 = 12, VnFontName As String = "", VnFontSize As Int16 = 12
End Class
End Namespace
