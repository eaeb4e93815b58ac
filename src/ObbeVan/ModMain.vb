' Loads application-wide settings at startup into public module fields that the rest of the
' program reads, and supplies shared helpers for showing and placing forms and for filtering
' KeyPress characters. Init must run first. It sets G_MyPath, which every INI path here is built
' from, and starts logging. Then InitDefault fills the fields from DemandWatch.ini, and after that
' the ModSETTEIFileOpe readers run. The three positioning routines share G_TopMost to decide
' whether a form stays on top. The fncCheckChr functions return the typed character to keep it, or
' NUL (KEY_NOP) to drop it.
Option Strict Off
Option Explicit On 

Imports System.Windows.Forms

Module ModMain

    Public G_MyMode As Integer = 0
    ''' <summary>
    ''' Starts at the compile-time default of 1000; InitDefault replaces it with the MAXLINE_LISTBOX
    ''' value, clamped to 10..5000.
    ''' </summary>
    Public G_MaxLine_Listbox As Integer = GC_MAXLINE_LISTBOX
    Public G_WinMaximizeFlag As Integer = 0
    Public G_CommScreenView As Integer = 0
    Public G_DispKOKISts As Integer = 0
    Public G_TemperatureOption As Integer = 1
    Public G_SendUDPOnAlarm As Integer = 0

    ''' <summary>
    ''' Alarm sound file names used by ModPlayWave for alarm levels 1, 2 and 3; InitDefault can
    ''' override each one from the [SYSTEM] section.
    ''' </summary>
    Public G_WAV_ALARM_CHUUI As String = "CHORD.WAV"
    Public G_WAV_ALARM_KEIKAI As String = "END.WAV"
    Public G_WAV_ALARM_GENKAI As String = "DOITEM.WAV"

    ''' <summary>
    ''' Read by all three positioning routines: any nonzero value makes the positioned form TopMost,
    ''' and zero clears it.
    ''' </summary>
    Public G_TopMost As Integer = 0
    Public G_PosX_Adjust As Integer = 0
    Public G_PosY_Adjust As Integer = 0
    ''' <summary>
    ''' Only a file name; every read and write joins it to G_MyPath, so G_MyPath must be set before
    ''' any INI access.
    ''' </summary>
    Public GC_INIFILE As String = "DemandWatch.ini"

    Public G_Debug1 As Integer = 0
    Public G_Debug2 As Integer = 0
    Public G_Debug3 As Integer = 1
    Public G_SimulationMode As Integer = 0

    Public G_MYSCREENTYPE As Integer = 1
    Public G_FileCodeType As String = GC_FILE_ENCODETYPE_SJIS

    ''' <summary>
    ''' Default line limit for list boxes; the INI value that replaces it is kept within 10..5000.
    ''' </summary>
    Public Const GC_MAXLINE_LISTBOX = 1000
    Public Const GC_MAX_QUEUE = 1024
    Public Const GC_MAX_QUEUE_UDP = 4

    Public G_MyPath As String
    Public G_MyLOGLevelNow As Integer = 5
    Public G_Language As Integer = 0    '0:日本語 それ以外:English ([SYSTEM] LANGUAGE)
    Public G_MSG_NONE_MSG As String = "無し"
    Public G_MSG_EXIS_MSG As String = "有り"

    ' KeyPress の文字コード
    Public Enum e_KEY
        KEY_NOP = 0
        KEY_COPY = 3
        KEY_DELETE = 8
        KEY_RETURN = 13
        KEY_PASTE = 22
    End Enum

    Public Const GC_START_MSG As String = "Start."
    Public Const GC_END_MSG As String = "End."
    Public Const GC_PROGRAM_TITLE As String = "地下タンク管理システム"

    ''' <summary>
    ''' Runs the startup sequence in a fixed order: application path, then logging with the given
    ''' log name, then the base INI settings, then the further setting readers and the chart INI.
    ''' </summary>
    Sub Init(ByVal strLogName As String)

        ' Must come first, because InitDefault builds its INI path from G_MyPath.
        G_MyPath = KSPMyAppDir()

        Call KSPLoggingInit_WithMainName(strLogName)

        ' Runs before the ModSETTEIFileOpe readers, so the base settings are already loaded when
        ' they run.
        Call InitDefault()

        With ModSETTEIFileOpe

            Call .DoReadKOKIExistFlag()
            Call .DoReadONDOKOKIExistFlag()

            Call DoReadChartIni()

            Call .DoReadJUNJOControl()

            Call .DoReadKUUCHOUKIControl()

            Call .DoReadKEIHOUControl()

        End With

    End Sub

    ' DemandEcoViewer関連の初期化: FOLDER.INI, マルチGRPライセンス, データフォルダ。ライセンス処理の後、画面の初期化の前に呼ぶ
    Public Sub DoDemandEcoViewerInit()
        ModDataPath.DoDataPath_Init()
    End Sub

    ''' <summary>
    ''' Each numeric key passes the field's current value as its default, so a missing key keeps the
    ''' field initializer. Val reads only the leading number: "12abc" gives 12 and "abc" gives 0.
    ''' Some values are then normalised to 0/1 or clamped to a range.
    ''' </summary>
    Private Sub InitDefault()

        Dim strSection As String
        Dim strKeyword As String
        Dim strInifile As String

        strInifile = G_MyPath & "\" & GC_INIFILE
        strSection = "MYMODE"
        strKeyword = "TYPE"
        G_MyMode = CInt(Val(KSPDoGetIniString(strSection, strKeyword, G_MyMode.ToString, strInifile)))

        strSection = "SYSTEM"

        strKeyword = "LogLevel"
        ' Uses the literal default "5" rather than the field, although both are 5.
        G_MyLOGLevelNow = CInt(Val(KSPDoGetIniString(strSection, strKeyword, "5", strInifile)))

        strKeyword = "LANGUAGE"
        G_Language = CInt(Val(KSPDoGetIniString(strSection, strKeyword, G_Language.ToString, strInifile)))
        ' Any nonzero value, for example 2, switches the none/exist texts to English.
        If G_Language <> 0 Then
            G_MSG_NONE_MSG = "None"
            G_MSG_EXIS_MSG = "Exist"
        End If

        strKeyword = "DISPMAX"
        ' The default here is the literal "1", not the field's initial 0, so a missing DISPMAX key
        ' gives 1.
        G_WinMaximizeFlag = CInt(Val(KSPDoGetIniString(strSection, strKeyword, "1", strInifile)))

        strKeyword = "MAXLINE_LISTBOX"
        G_MaxLine_Listbox = CInt(Val(KSPDoGetIniString(strSection, strKeyword, GC_MAXLINE_LISTBOX.ToString, strInifile)))
        ' Clamps the value: 3 becomes 10 and 8000 becomes 5000.
        If G_MaxLine_Listbox < 10 Then G_MaxLine_Listbox = 10
        If G_MaxLine_Listbox > 5000 Then G_MaxLine_Listbox = 5000

        strKeyword = "COMMSCREENVIEW"
        G_CommScreenView = CInt(Val(KSPDoGetIniString(strSection, strKeyword, G_CommScreenView.ToString, strInifile)))

        strKeyword = "DISPKOKISTS"
        G_DispKOKISts = CInt(Val(KSPDoGetIniString(strSection, strKeyword, G_DispKOKISts.ToString, strInifile)))

        strKeyword = "TEMPOPTION"
        G_TemperatureOption = CInt(Val(KSPDoGetIniString2(strSection, strKeyword, G_TemperatureOption.ToString, strInifile)))
        ' Normalises any nonzero value to 1, so 7 or -1 both become 1.
        If G_TemperatureOption <> 0 Then G_TemperatureOption = 1

        strKeyword = "DEMAND4CHECK"
        G_UseDemand4Check = CInt(Val(KSPDoGetIniString2(strSection, strKeyword, G_UseDemand4Check.ToString, strInifile)))

        strKeyword = "SENDUDPOPTION"
        G_SendUDPOnAlarm = CInt(Val(KSPDoGetIniString2(strSection, strKeyword, G_SendUDPOnAlarm.ToString, strInifile)))

        strKeyword = "WAV_CHUUI"
        G_WAV_ALARM_CHUUI = KSPDoGetIniString(strSection, strKeyword, G_WAV_ALARM_CHUUI, strInifile)

        strKeyword = "WAV_KEIKAI"
        G_WAV_ALARM_KEIKAI = KSPDoGetIniString(strSection, strKeyword, G_WAV_ALARM_KEIKAI, strInifile)

        strKeyword = "WAV_GENKAI"
        G_WAV_ALARM_GENKAI = KSPDoGetIniString(strSection, strKeyword, G_WAV_ALARM_GENKAI, strInifile)

        strSection = "BASEINF"

        strKeyword = "NUMBER_AC"
        G_NumKOKI = CInt(Val(KSPDoGetIniString(strSection, strKeyword, G_NumKOKI.ToString, strInifile)))

        strKeyword = "POWERFACTOR"
        ' The rate is a fraction: 85 gives 0.85.
        G_RIKIRITU = CInt(Val(KSPDoGetIniString(strSection, strKeyword, G_RIKIRITU.ToString, strInifile)))
        G_PowerRate = G_RIKIRITU / 100

        strKeyword = "DEMANDMAX"
        G_DemandMax = CInt(Val(KSPDoGetIniString(strSection, strKeyword, G_DemandMax.ToString, strInifile)))

        strKeyword = "DEMANDCONTRACT"
        ' Has no CInt, so a fractional value such as "123.5" keeps its fraction.
        G_DMDKEIYAKU = Val(KSPDoGetIniString(strSection, strKeyword, G_DMDKEIYAKU.ToString, strInifile))

        strKeyword = "LASTDAYAUTOREAD"
        G_LastDayAutoRecv = CInt(Val(KSPDoGetIniString(strSection, strKeyword, G_LastDayAutoRecv.ToString, strInifile)))
        If G_LastDayAutoRecv <> 0 Then G_LastDayAutoRecv = 1

        strKeyword = "LASTDAYREADHOUR"
        G_LastDayAutoHOUR = CInt(Val(KSPDoGetIniString(strSection, strKeyword, G_LastDayAutoHOUR.ToString, strInifile)))
        ' An hour above 23 falls back to 0; a minute above 59 falls back to 15 (next check).
        If G_LastDayAutoHOUR > 23 Then G_LastDayAutoHOUR = 0

        strKeyword = "LASTDAYREADMINUTE"
        G_LastDayAutoMINU = CInt(Val(KSPDoGetIniString(strSection, strKeyword, G_LastDayAutoMINU.ToString, strInifile)))
        If G_LastDayAutoMINU > 59 Then G_LastDayAutoMINU = 15

        strKeyword = "LASTMONTHAUTOREAD"
        G_LastMonthAutoRecv = CInt(Val(KSPDoGetIniString(strSection, strKeyword, G_LastMonthAutoRecv.ToString, strInifile)))
        If G_LastMonthAutoRecv <> 0 Then G_LastMonthAutoRecv = 1

        strKeyword = "AUTOCONNECT"
        G_AutoConnect = CInt(Val(KSPDoGetIniString(strSection, strKeyword, G_AutoConnect.ToString, strInifile)))
        If G_AutoConnect <> 0 Then G_AutoConnect = 1

        strKeyword = "MONTHLYMAIL"
        G_MonthlyMail = CInt(Val(KSPDoGetIniString(strSection, strKeyword, G_MonthlyMail.ToString, strInifile)))
        If G_MonthlyMail <> 0 Then G_MonthlyMail = 1
        strKeyword = "MAILSENDOPTION"
        G_MailSendOption = CInt(Val(KSPDoGetIniString2(strSection, strKeyword, G_MailSendOption.ToString, strInifile)))
        If G_MailSendOption <> 0 Then G_MailSendOption = 1

        strKeyword = "AUTODISCONNHOUR"
        G_AutoDisConnHOUR = CInt(Val(KSPDoGetIniString(strSection, strKeyword, G_AutoDisConnHOUR.ToString, strInifile)))
        strKeyword = "AUTODISCONNMINU"
        G_AutoDisConnMINU = CInt(Val(KSPDoGetIniString(strSection, strKeyword, G_AutoDisConnMINU.ToString, strInifile)))
        strKeyword = "AUTOCONNECTHOUR"
        G_AutoConnectHOUR = CInt(Val(KSPDoGetIniString(strSection, strKeyword, G_AutoConnectHOUR.ToString, strInifile)))
        strKeyword = "AUTOCONNECTMINU"
        G_AutoConnectMINU = CInt(Val(KSPDoGetIniString(strSection, strKeyword, G_AutoConnectMINU.ToString, strInifile)))

        ' Each connect and disconnect hour or minute outside 0..99 is reset to 0, for example 120
        ' becomes 0 and -5 becomes 0.
        If G_AutoDisConnHOUR < 0 Or G_AutoDisConnHOUR > 99 Then G_AutoDisConnHOUR = 0
        If G_AutoDisConnMINU < 0 Or G_AutoDisConnMINU > 99 Then G_AutoDisConnMINU = 0
        If G_AutoConnectHOUR < 0 Or G_AutoConnectHOUR > 99 Then G_AutoConnectHOUR = 0
        If G_AutoConnectMINU < 0 Or G_AutoConnectMINU > 99 Then G_AutoConnectMINU = 0

        strSection = "SCREEN"

        strKeyword = "SCREEN"
        G_MYSCREENTYPE = CInt(Val(KSPDoGetIniString(strSection, strKeyword, G_MYSCREENTYPE.ToString, strInifile)))

        strSection = "GRAPH"

        strKeyword = "DMDSCALE"
        G_Graph1Scale = CInt(Val(KSPDoGetIniString(strSection, strKeyword, G_Graph1Scale.ToString, strInifile)))

        strSection = "SIMULATION"
        strKeyword = "MODE"
        G_SimulationMode = CInt(Val(KSPDoGetIniString(strSection, strKeyword, G_SimulationMode.ToString, strInifile)))

        strSection = "DEBUG"
        strKeyword = "DEBUG"
        G_Debug1 = CInt(Val(KSPDoGetIniString(strSection, strKeyword, G_Debug1.ToString, strInifile)))

        strKeyword = "DEBUG2"
        G_Debug2 = CInt(Val(KSPDoGetIniString(strSection, strKeyword, G_Debug2.ToString, strInifile)))

        strKeyword = "DEBUG3"
        G_Debug3 = CInt(Val(KSPDoGetIniString(strSection, strKeyword, G_Debug3.ToString, strInifile)))

    End Sub

    ''' <summary>
    ''' Writes the fixed value 43 to the SIMULATIONCODE key of [SIMULATION]; InitDefault does not
    ''' read this key back.
    ''' </summary>
    Public Sub DoSaveEnableSendMailFlag()
        Dim strKeyword As String
        Dim strSection As String
        Dim strInifile As String
        Dim intFlag As Integer

        strInifile = G_MyPath & "\" & GC_INIFILE
        strSection = "SIMULATION"

        intFlag = 43

        strKeyword = "SIMULATIONCODE"
        KSPDoSetIniString(strSection, strKeyword, intFlag.ToString, strInifile)

    End Sub

    ''' <summary>
    ''' Stores G_Graph1Scale under the same GRAPH/DMDSCALE key that InitDefault reads, so the scale
    ''' is restored on the next start.
    ''' </summary>
    Public Sub DoSaveGraphParameter()
        Dim strKeyword As String
        Dim strSection As String
        Dim strInifile As String

        strInifile = G_MyPath & "\" & GC_INIFILE
        strSection = "GRAPH"

        strKeyword = "DMDSCALE"
        KSPDoSetIniString(strSection, strKeyword, G_Graph1Scale.ToString, strInifile)
    End Sub

    ''' <summary>
    ''' Hides fromFORM without closing it, so its instance and state survive. It then shows toFORM
    ''' modeless and returns at once; the result is always 0.
    ''' </summary>
    Public Function DoNextForm(ByVal fromFORM As Form, ByVal toFORM As Form) As Integer
        Dim iRetc As Integer = 0


        fromFORM.Hide()
        iRetc = DoFormModeless(toFORM)

        Return iRetc
    End Function

    ''' <summary>
    ''' Closes and then disposes the form, so the instance cannot be shown again; always returns 0.
    ''' </summary>
    Public Function DoRetToMenuForm(ByVal myFORM As Form) As Integer
        Dim iRetc As Integer = 0

        myFORM.Close()
        myFORM.Dispose()

        Return iRetc
    End Function

    Public Function DoShowSubForm(ByVal frm1 As Form) As Integer
        Dim iRetc As Integer = 0

        iRetc = DoFormModal(frm1)

        Return iRetc
    End Function

    ''' <summary>
    ''' ShowDialog blocks until the user closes the form. The form is then disposed, so callers must
    ''' create a new instance for each use. The dialog result is discarded and 0 is returned.
    ''' </summary>
    Public Function DoFormModal(ByVal frm1 As Form) As Integer
        Dim iRetc As Integer = 0

        frm1.ShowDialog()
        frm1.Dispose()
        Return iRetc
    End Function

    Public Function DoFormModeless(ByVal frm1 As Form) As Integer
        Dim iRetc As Integer = 0

        frm1.Show()

        Return iRetc
    End Function

    ''' <summary>
    ''' Centres the form in the working area by delegating to DoSetCenterForm2.
    ''' </summary>
    Public Sub DoAdjustFormLocation(ByRef Fm As System.Windows.Forms.Form, ByRef Pn As System.Windows.Forms.Panel)

        Call DoSetCenterForm2(Fm, Pn)

    End Sub

    ''' <summary>
    ''' Puts the form in the bottom-right corner of the working area. For example, a width of 1920
    ''' and a form width of 800 give x = 1120.
    ''' </summary>
    Public Sub DoAdjustFormLocation2(ByRef Fm As System.Windows.Forms.Form, ByRef Pn As System.Windows.Forms.Panel)
        Dim iDisplayWidth As Integer
        Dim iDisplayHeight As Integer

        iDisplayWidth = SystemInformation.WorkingArea.Width
        iDisplayHeight = SystemInformation.WorkingArea.Height

        With Fm
            .Location = New Point(iDisplayWidth - Fm.Width, iDisplayHeight - Fm.Height)
            ' The panel is centred horizontally, and its top is then halved. For example, a form
            ' height of 600 and a panel height of 200 give (600-200)/2 = 200, then 100. CInt
            ' rounds halves to even, so 100.5 becomes 100.
            Pn.Top = CInt((Fm.Height - Pn.Height) / 2)
            Pn.Left = CInt((Fm.Width - Pn.Width) / 2)
            Pn.Top = CInt(Pn.Top / 2)

            If G_TopMost <> 0 Then
                Fm.TopMost = True
            Else
                Fm.TopMost = False
            End If

        End With

    End Sub

    ''' <summary>
    ''' Centres the form using integer division, so 1920 minus 1001 gives 919 \ 2 = 459. It places
    ''' the panel the same way as DoAdjustFormLocation2.
    ''' </summary>
    Private Sub DoSetCenterForm2(ByRef Fm As System.Windows.Forms.Form, ByRef Pn As System.Windows.Forms.Panel)
        Dim iDisplayWidth As Integer
        Dim iDisplayHeight As Integer

        iDisplayWidth = SystemInformation.WorkingArea.Width
        iDisplayHeight = SystemInformation.WorkingArea.Height

        With Fm
            .Location = New Point((iDisplayWidth - Fm.Width) \ 2, (iDisplayHeight - Fm.Height) \ 2)
            Pn.Top = CInt((Fm.Height - Pn.Height) / 2)
            Pn.Left = CInt((Fm.Width - Pn.Width) / 2)
            Pn.Top = CInt(Pn.Top / 2)

            If G_TopMost <> 0 Then
                Fm.TopMost = True
            Else
                Fm.TopMost = False
            End If

        End With
    End Sub


    ''' <summary>
    ''' Gives the form a fixed single border and positions it from the G_PosX_Adjust and
    ''' G_PosY_Adjust offsets. The width is the full primary-screen width and the height is the
    ''' screen height less G_PosY_Adjust. The panel is placed as in the other routines.
    ''' </summary>
    Private Sub DoSetCenterForm(ByRef Fm As System.Windows.Forms.Form, ByRef Pn As System.Windows.Forms.Panel)

        Fm.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Fm.Top = G_PosX_Adjust
        Fm.Left = G_PosY_Adjust
        Fm.Width = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width
        Fm.Height = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - G_PosY_Adjust
        Pn.Top = CInt((Fm.Height - Pn.Height) / 2)
        Pn.Left = CInt((Fm.Width - Pn.Width) / 2)
        Pn.Top = CInt(Pn.Top / 2)

        If G_TopMost <> 0 Then
            Fm.TopMost = True
        Else
            Fm.TopMost = False
        End If

    End Sub

    ''' <summary>
    ''' Accepts digits plus Backspace (8), Ctrl+C (3) and Ctrl+V (22); any other character yields
    ''' NUL.
    ''' </summary>
    Function fncCheckChrInt(
        ByVal c As Char) _
        As Char

        Select Case c
            Case "0"c To "9"c
                Return c
            Case Chr(e_KEY.KEY_DELETE)
                Return c
            Case Chr(e_KEY.KEY_COPY), Chr(e_KEY.KEY_PASTE)
                Return c
        End Select

        Return Chr(e_KEY.KEY_NOP)

    End Function

    ''' <summary>
    ''' Accepts a digit only if some space-separated token of the tooltip text begins with it. For
    ''' example, "1:Off 2:On" allows 1 and 2 but not 3. Control keys pass as in fncCheckChrInt, and
    ''' anything else yields NUL.
    ''' </summary>
    Function fncCheckChrToolTipText(
                ByVal c As Char,
                ByVal pstrToolTipText As String) _
                As Char
        Dim iCharIdx As Integer
        Dim strToolTipList() As String

        Select Case c
            Case "0"c To "9"c
                ' Full-width spaces are turned into ASCII spaces first, so both separate tokens.
                strToolTipList = pstrToolTipText.Replace("　", " ").Split(CChar(" "))

                For iCharIdx = 0 To strToolTipList.Length - 1

                    ' Consecutive spaces produce empty tokens; this check skips them before
                    ' Substring.
                    If strToolTipList(iCharIdx).Length > 0 Then

                        If strToolTipList(iCharIdx).Substring(0, 1) = c.ToString Then
                            Return c
                        End If

                    End If

                Next

                Return Chr(e_KEY.KEY_NOP)

            Case Chr(e_KEY.KEY_DELETE)
                Return c
            Case Chr(e_KEY.KEY_COPY), Chr(e_KEY.KEY_PASTE)
                Return c
        End Select

        Return Chr(e_KEY.KEY_NOP)

    End Function

    ''' <summary>
    ''' Like fncCheckChrInt but also allows '.'; each key is judged alone.
    ''' </summary>
    Function fncCheckChrSng(
        ByVal c As Char) _
        As Char

        Select Case c
            Case "0"c To "9"c, "."c
                Return c
            Case Chr(e_KEY.KEY_DELETE)
                Return c
            Case Chr(e_KEY.KEY_COPY), Chr(e_KEY.KEY_PASTE)
                Return c
        End Select

        Return Chr(e_KEY.KEY_NOP)

    End Function


    ''' <summary>
    ''' Like fncCheckChrInt but also allows '/' for typed dates.
    ''' </summary>
    Function fncCheckChrDay(
        ByVal c As Char) _
        As Char

        Select Case c
            Case "0"c To "9"c, "/"c
                Return c
            Case Chr(e_KEY.KEY_DELETE)
                Return c
            Case Chr(e_KEY.KEY_COPY), Chr(e_KEY.KEY_PASTE)
                Return c
        End Select

        Return Chr(e_KEY.KEY_NOP)

    End Function

    ''' <summary>
    ''' Accepts printable ASCII and half-width katakana but rejects six markup-sensitive characters.
    ''' Control characters other than Backspace, Ctrl+C and Ctrl+V, for example Enter or Tab, fall
    ''' through to NUL.
    ''' </summary>
    Function fncCheckChrHankaku(
        ByVal c As Char) _
        As Char

        Select Case c
            Case "0"c To "9"c
                Return c

            ' Must come before the " " to "~" range, because Select Case takes the first matching
            ' case and these characters lie inside that range.
            Case """"c, "&"c, "'"c, "<"c, ">"c, "?"c
                Return Chr(e_KEY.KEY_NOP)

            Case " "c To "~"c
                Return c

            ' The half-width katakana blocks U+FF61..U+FF63 and U+FF66..U+FF9F.
            Case "｡"c To "｣"c, "ｦ"c To "ﾟ"c
                Return c

            Case Chr(e_KEY.KEY_DELETE)
                Return c
            Case Chr(e_KEY.KEY_COPY), Chr(e_KEY.KEY_PASTE)
                Return c
        End Select

        Return Chr(e_KEY.KEY_NOP)

    End Function

    ''' <summary>
    ''' Allows every character, including full-width ones, except the same six characters as
    ''' fncCheckChrHankaku and Enter.
    ''' </summary>
    Function fncCheckChrZenkaku(
        ByVal c As Char) _
        As Char

        Select Case c
            Case """"c, "&"c, "'"c, "<"c, ">"c, "?"c
                Return Chr(e_KEY.KEY_NOP)

            ' Enter is dropped so that it never enters the text.
            Case Chr(e_KEY.KEY_RETURN)
                Return Chr(e_KEY.KEY_NOP)
        End Select

        Return c

    End Function

End Module
