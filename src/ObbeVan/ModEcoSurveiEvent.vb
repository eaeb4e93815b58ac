''' <summary>
''' Records, in the AUTOUPDATE section of EVENT.ini, the day on which each of three jobs (LASTDAY,
''' LASTMONTH, MONTHLYMAIL) last ran. Each date is mirrored in globals both as YYYYMMDD and as
''' YYYYMM. DoReadEventInf1 loads all three, and keeps the 20170101 defaults when a key is missing.
''' Each save routine stamps today into the file and refreshes both globals for its own job.
''' </summary>
Module ModEcoSurveiEvent
    Private C_EVENTFILE As String = "EVENT.ini"
    Public G_LastDayExecYYYYMMDD As Integer = 20170101
 
    Public G_LastMonthExecYYYYMMDD As Integer = 20170101
 
    Public G_MonthlyMailExecYYYYMMDD As Integer = 20170101
  
    ''' <summary>
    ''' Each YYYYMM value comes from its YYYYMMDD value by integer division by 100, e.g. 20170315 \
    ''' 100 = 201703.
    ''' </summary>
    Public G_LastDayExecYYYYMM As Integer = 201701
    Public G_LastMonthExecYYYYMM As Integer = 201701
    Public G_MonthlyMailExecYYYYMM As Integer = 201701

    Public Sub DoReadEventInf1()
        Dim w_EVENTINIPATH As String = G_MyPath & "\" & C_EVENTFILE
        Dim w_Section As String = "AUTOUPDATE"
        G_LastDayExecYYYYMMDD = Val(KSPDoGetIniString(w_Section, "LASTDAYEXECDATE", G_LastDayExecYYYYMMDD.ToString(), w_EVENTINIPATH))
        G_LastMonthExecYYYYMMDD = Val(KSPDoGetIniString(w_Section, "LASTMONTHEXECDATE", G_LastMonthExecYYYYMMDD.ToString(), w_EVENTINIPATH))
        G_MonthlyMailExecYYYYMMDD = Val(KSPDoGetIniString(w_Section, "MONTHLYMAILEXECDATE", G_MonthlyMailExecYYYYMMDD.ToString(), w_EVENTINIPATH))

        G_LastDayExecYYYYMM = G_LastDayExecYYYYMMDD \ 100
        G_LastMonthExecYYYYMM = G_LastMonthExecYYYYMMDD \ 100
        G_MonthlyMailExecYYYYMM = G_MonthlyMailExecYYYYMMDD \ 100
     
    End Sub
    Public Sub DoSaveEventInf1_LastDay()
        Dim w_EVENTINIPATH As String = G_MyPath & "\" & C_EVENTFILE
        Dim w_Section As String = "AUTOUPDATE"
        ' The \ 100 below gives a year-month only if KSPToday2 returns a YYYYMMDD string; Val
        ' turns text that is not numeric into 0.
        G_LastDayExecYYYYMMDD = Val(KSPToday2())
        KSPDoSetIniString(w_Section, "LASTDAYEXECDATE", G_LastDayExecYYYYMMDD.ToString(), w_EVENTINIPATH)
        ' The time memo is written only to the file; DoReadEventInf1 does not read it back.
        Dim w_Time As String = KSPTime3()
        KSPDoSetIniString(w_Section, "LASTDAYEXECMEMO", w_Time, w_EVENTINIPATH)
        G_LastDayExecYYYYMM = G_LastDayExecYYYYMMDD \ 100
    End Sub
    Public Sub DoSaveEventInf1_LastMonth()
        Dim w_EVENTINIPATH As String = G_MyPath & "\" & C_EVENTFILE
        Dim w_Section As String = "AUTOUPDATE"
        G_LastMonthExecYYYYMMDD = Val(KSPToday2())
        KSPDoSetIniString(w_Section, "LASTMONTHEXECDATE", G_LastMonthExecYYYYMMDD.ToString(), w_EVENTINIPATH)
        Dim w_Time As String = KSPTime3()
        KSPDoSetIniString(w_Section, "LASTMONTHEXECMEMO", w_Time, w_EVENTINIPATH)
        G_LastMonthExecYYYYMM = G_LastMonthExecYYYYMMDD \ 100
    End Sub
    Public Sub DoSaveEventInf1_MonthlyMail()
        Dim w_EVENTINIPATH As String = G_MyPath & "\" & C_EVENTFILE
        Dim w_Section As String = "AUTOUPDATE"
        ' Unlike the other two saves, this one writes no time memo.
        G_MonthlyMailExecYYYYMMDD = Val(KSPToday2())
        KSPDoSetIniString(w_Section, "MONTHLYMAILEXECDATE", G_MonthlyMailExecYYYYMMDD.ToString(), w_EVENTINIPATH)
        G_MonthlyMailExecYYYYMM = G_MonthlyMailExecYYYYMMDD \ 100
    End Sub
    
End Module
