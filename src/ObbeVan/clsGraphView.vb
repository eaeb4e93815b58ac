' Draws two kinds of demand graphs onto a PictureBox during its Paint event. clsGraphProgressView
' paints one vertical level gauge: a forecast bar, an actual bar over it, and three labelled
' threshold lines, all scaled against a maximum passed in on each call. clsGraphView paints a
' one-hour line chart: its init routine clears the surface, lays out margins, axes and a
' six-by-six dashed grid, and stores that geometry in fields. The watch routine then reads the
' shared G_DMData array and plots two polylines in that geometry. In both classes the init step
' must run before any point is converted, because it records the picture's current size.
Option Explicit On
Imports System.Data.OleDb
Imports System.Drawing
Imports System.Math
Imports System.Drawing.Drawing2D

Public Class clsGraphProgressView
    '-----------------------------------------------------
    Private BackColor As Color = Color.White
    Private InitFlag As Boolean = False
    ''' <summary>
    ''' Replaced by the PictureBox's size in DrawGraphProgressInit before any conversion reads it.
    ''' </summary>
    Private PicHeight As Integer = 326
    Private PicWidth As Integer = 570
    Private Loc_FONT_GRAPH As String = "MSゴシック"
    Private Loc_FONT_POINTGRAPH As Integer = 8
    Private Loc_COL_GRAPHBACK As Color = Color.Gray
    Private Loc_COL_GRAPHFORE_RE As Color = Color.FromArgb(0, 0, 160)
    Private Loc_COL_GRAPHFORE_YS As Color = Color.FromArgb(0, 0, 80)
    Private Loc_COL_ALARM As Color = Color.White
    Private Loc_COL_MOJI As Color = Color.White
    '-----------------------------------------------------
    Private Loc_COL_WAKUPEN As Color = Color.LightCyan
    Private Loc_COL_HASENPEN As Color = Color.LightSlateGray
    Private Loc_COL_DRAWLINEPEN As Color = Color.Blue
    Private Loc_COL_DRAWCHARPEN As Color = Color.FromArgb(180, 180, 180)
    '---<< 20160217 >>------------------------------------------
    Private Loc_dblDMDMax As Double = 0.0#
    Private Loc_dblCHUUI As Double = 0.0#
    Private Loc_dblKEIKAI As Double = 0.0#
    Private Loc_dblGENKAI As Double = 0.0#
    Private Loc_dblDMDVal As Double = 0.0#

    '
    Public Sub SetBackColor(ByVal col As Color)
        BackColor = col
    End Sub
    Public Sub SetInitFlag(ByVal flag As Boolean)
        InitFlag = flag
    End Sub

    ''' <summary>
    ''' Must run before DoConvValue4Graph, because the conversion scales by PicHeight, which is only
    ''' set here from the picture.
    ''' </summary>
    Private Sub DrawGraphProgressInit(ByRef pict As PictureBox, ByRef e As System.Windows.Forms.PaintEventArgs)
        Dim str As String = "Sample Text"
        Dim Fnt As Font
        Dim ForeBrush As SolidBrush
        Dim BackBrush As SolidBrush
        Fnt = New Font(Loc_FONT_GRAPH, Loc_FONT_POINTGRAPH)
        ForeBrush = New SolidBrush(Loc_COL_DRAWLINEPEN)
        BackBrush = New SolidBrush(Loc_COL_DRAWCHARPEN)
        PicHeight = pict.Height
        PicWidth = pict.Width
        e.Graphics.Clear((Loc_COL_GRAPHBACK))
        Fnt.Dispose()
        ForeBrush.Dispose()
        BackBrush.Dispose()

        InitFlag = True
    End Sub
    Public Sub DrawGraphDmdProgress(ByRef pict As PictureBox, ByRef e As System.Windows.Forms.PaintEventArgs, _
                                    ByVal dblDMDMax As Double, _
                                    ByVal dblCHUUI As Double, _
                                    ByVal dblKEIKAI As Double, _
                                    ByVal dblGENKAI As Double, _
                                    ByVal dblDMDVal As Double, _
                                    ByVal dblYSDMDVal As Double)

        Dim Fnt As Font
        Dim brushAlarm As SolidBrush
        Dim penAlarm As Pen
        Fnt = New Font(Loc_FONT_GRAPH, Loc_FONT_POINTGRAPH)
        brushAlarm = New SolidBrush(Loc_COL_MOJI)
        penAlarm = New Pen(Loc_COL_ALARM, 1)
        Dim sf As New StringFormat
        Dim brushJISSEKI As New SolidBrush(Loc_COL_GRAPHFORE_RE)
        Dim brushYOKOKU As New SolidBrush(Loc_COL_GRAPHFORE_YS)

        Try
            ' The maximum and thresholds are stored in fields first because DoConvValue4Graph
            ' reads Loc_dblDMDMax rather than taking it as a parameter.
            Loc_dblDMDMax = dblDMDMax
            Loc_dblCHUUI = dblCHUUI
            Loc_dblKEIKAI = dblKEIKAI
            Loc_dblGENKAI = dblGENKAI
            Loc_dblDMDVal = dblDMDVal

            DrawGraphProgressInit(pict, e)

            Dim intVal1 As Integer          ' 実績デマンドレベル変換値
            Dim intVal2 As Integer          ' 予測デマンドレベル変換値
            Dim sizeBARRE As SizeF
            Dim intBarreSize As Integer
            Dim X1, Y1, X2, Y2 As Integer

            X1 = 0
            X2 = PicWidth
            Y1 = PicHeight

            ' The forecast is painted first, so the actual bar painted next covers its lower part
            ' and only the forecast above the actual level stays visible in its darker colour; the
            ' height Y1 runs past the bottom edge and is clipped by the drawing surface.
            intVal1 = DoConvValue4Graph(dblYSDMDVal)
            ' A converted value equal to PicHeight means a bar of no height, so nothing is filled.
            If (intVal1 <> Y1) Then
                e.Graphics.FillRectangle(brushYOKOKU, X1, intVal1, X2, Y1)
            End If
            intVal1 = DoConvValue4Graph(Loc_dblDMDVal)
            If (intVal1 <> Y1) Then
                e.Graphics.FillRectangle(brushJISSEKI, X1, intVal1, X2, Y1)
            End If

            '<帯描画>
            Dim MARGIN As Integer = 2
            ' The label width is measured once and reused: the first label sits at the left edge,
            ' the second is centred, the third ends at the right edge, and each is drawn MARGIN
            ' pixels below its line.
            sizeBARRE = e.Graphics.MeasureString("注意", Fnt)
            intBarreSize = Convert.ToInt32(sizeBARRE.Width / 2)
            Dim gamenpos_keikai As Integer = (X2 - X1) \ 2 - intBarreSize
            Dim gamenpos_chuui As Integer = 0
            Dim gamenpos_genkai As Integer = X2 - Convert.ToInt32(sizeBARRE.Width)
            intVal2 = DoConvValue4Graph(Loc_dblCHUUI)
            e.Graphics.DrawLine(penAlarm, X1, intVal2, X2, intVal2)
            e.Graphics.DrawString("注意", Fnt, brushAlarm, gamenpos_chuui, intVal2 + MARGIN)

            intVal2 = DoConvValue4Graph(Loc_dblKEIKAI)
            e.Graphics.DrawLine(penAlarm, X1, intVal2, X2, intVal2)
            e.Graphics.DrawString("警戒", Fnt, brushAlarm, gamenpos_keikai, intVal2 + MARGIN)

            intVal2 = DoConvValue4Graph(Loc_dblGENKAI)
            e.Graphics.DrawLine(penAlarm, X1, intVal2, X2, intVal2)
            e.Graphics.DrawString("限界", Fnt, brushAlarm, gamenpos_genkai, intVal2 + MARGIN)
            '<色帯>

            e.Graphics.DrawString(Loc_dblDMDMax.ToString, Fnt, brushAlarm, gamenpos_chuui, MARGIN)

        Catch ex As Exception
            ' Any exception, including the overflow raised when Loc_dblDMDMax is zero, leaves the
            ' rest of the gauge undrawn; Finally still disposes every drawing object.
            KSPWrite_Logging(G_MyLOGLevelNow, 2, "ERR:clsGraphView.DrawGraphDMDWatch:" & ex.Message)
        Finally
            sf.Dispose()
            Fnt.Dispose()
            brushAlarm.Dispose()
            penAlarm.Dispose()
            brushJISSEKI.Dispose()
            brushYOKOKU.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Maps a value to a Y pixel with 0 at the top, measuring its fraction of Loc_dblDMDMax up from
    ''' the bottom. Heights under 1 pixel collapse to zero and heights from 1 to 3 become 3, so a
    ''' small nonzero value still shows. Example: PicHeight 326, max 120, value 30 gives 81.5,
    ''' rounded to even 82, so Y = 244.
    ''' </summary>
    Private Function DoConvValue4Graph(ByVal dblVal As Double) As Integer
        Dim ret As Integer = 0
        Dim num As Double = 0.0#
        num = dblVal / Loc_dblDMDMax * PicHeight
        If (num < 1.0#) Then
            num = 0.0#
        ElseIf (num < 3.0#) Then
            num = 3.0#
        End If
        ret = PicHeight - Convert.ToInt32(num)
        ' Values above the maximum map above the top and are clamped to 0; negative values already
        ' became 0 pixels, landing at PicHeight.
        If (ret < 0) Then
            ret = 0
        End If
        If (ret > PicHeight) Then
            ret = PicHeight
        End If
        Return ret
    End Function

    ''' <summary>
    ''' Hands the three stored thresholds and the stored maximum, in that order, to
    ''' DoNormalizeDemandWatchValueBase.
    ''' </summary>
    Private Sub DoNormalizeValueBase()
        '--------------- 20160216 ------------------------------------------------
        ' 表現例：50.0kW　10.0kW刻み　限界割合90%以上で善処要請　的な場合
        ' Max120、注意30、警戒60、限界90超で赤色　という具合に設定

        Call DoNormalizeDemandWatchValueBase(Loc_dblCHUUI, Loc_dblKEIKAI, Loc_dblGENKAI, Loc_dblDMDMax)

    End Sub

End Class

''' <summary>
''' Fields persist across paints so that DrawGraphDmdWatch places points in the same grid that
''' DrawGraphDmdWatchInit computed.
''' </summary>
Public Class clsGraphView
    '-----------------------------------------------------
    Private BackColor As Color = Color.White
    Private InitFlag As Boolean = False
    Private PicHeight As Integer = 326
    Private PicWidth As Integer = 570
    ''' <summary>
    ''' Margins in pixels; DrawGraphDmdWatchInit overwrites all four with 2 when labels are off, and
    ''' nothing here sets them back.
    ''' </summary>
    Private PicMarginT As Integer = 10
    Private PicMarginB As Integer = 30
    Private PicMarginL As Integer = 80
    Private PicMarginR As Integer = 60
    Private StrLeft As Integer = 5
    Private StrBotom As Integer = 5
    ''' <summary>
    ''' Value per vertical grid division, so the sixth gridline stands for 6 × MemoriScale.
    ''' </summary>
    Private MemoriScale As Integer = GC_GRAPH_MEMORISCALE_DEF
    Private GSizeX As Integer = 0
    Private GSizeY As Integer = 0
    Private MeMoriSizeX As Integer = 0
    Private MeMoriSizeY As Integer = 0
    ''' <summary>
    ''' Plot-area corners: X1/Y1 top-left, X2/Y2 bottom-right, where GAreaY2 is the zero line.
    ''' </summary>
    Private GAreaX1 As Integer = 0
    Private GAreaX2 As Integer = 0
    Private GAreaY1 As Integer = 0
    Private GAreaY2 As Integer = 0
    Public G_FONT_GRAPH As String = "MSゴシック"
    Public G_FONT_POINTGRAPH As Integer = 12
    Public G_COL_GRAPHBACK As Color = Color.Black
    '-----------------------------------------------------
    Public G_COL_WAKUPEN As Color = Color.LightCyan
    Public G_COL_HASENPEN As Color = Color.LightSlateGray
    Public G_COL_DRAWLINEPEN As Color = Color.Blue
    Public G_COL_DRAWCHARPEN As Color = Color.FromArgb(180, 180, 180)

    '
    Public Sub SetBackColor(ByVal col As Color)
        BackColor = col
    End Sub
    Public Sub SetInitFlag(ByVal flag As Boolean)
        InitFlag = flag
    End Sub

    ''' <summary>
    ''' Clears the surface, derives the plot area from the current picture size, draws axes and a
    ''' six-by-six dashed grid, and adds labels only when intDrawStrFlag is nonzero. Example with
    ''' labels: 570 by 326 gives GSizeX 430 and GSizeY 286, so divisions of CInt(71.67) = 72 and
    ''' CInt(47.67) = 48 pixels.
    ''' </summary>
    Public Sub DrawGraphDmdWatchInit(ByRef pict As PictureBox, ByRef e As System.Windows.Forms.PaintEventArgs, ByVal intDrawStrFlag As Integer)
        Dim str As String = "Sample Text"
        Dim Fnt As Font
        Dim ForeBrush As SolidBrush
        Dim BackBrush As SolidBrush
        Fnt = New Font(G_FONT_GRAPH, G_FONT_POINTGRAPH)
        ForeBrush = New SolidBrush(G_COL_DRAWLINEPEN)
        BackBrush = New SolidBrush(G_COL_DRAWCHARPEN)
        Dim HasenPen As Pen
        Dim X As Integer = 1
        Dim Y As Integer = 1
        Dim WakuPen As New Pen(G_COL_WAKUPEN, 1)
        HasenPen = New Pen(G_COL_HASENPEN, 1)
        HasenPen.DashStyle = DashStyle.Dash
        If intDrawStrFlag = 0 Then
            PicMarginT = 2
            PicMarginB = 2
            PicMarginL = 2
            PicMarginR = 2
        End If
        PicHeight = pict.Height
        PicWidth = pict.Width
        GSizeX = PicWidth - PicMarginL - PicMarginR
        GSizeY = PicHeight - PicMarginT - PicMarginB
        StrBotom = PicHeight - 25
        ' Rounded division sizes mean six divisions can overshoot or fall short of the plot area
        ' by a few pixels, so the last gridlines need not meet GAreaY1 and GAreaX2.
        MeMoriSizeY = CInt(GSizeY / 6)
        MeMoriSizeX = CInt(GSizeX / 6)
        GAreaX1 = PicMarginL
        GAreaX2 = PicMarginL + GSizeX
        GAreaY1 = PicMarginT
        GAreaY2 = PicMarginT + GSizeY
        e.Graphics.Clear(G_COL_GRAPHBACK)
        ' The vertical axis starts 5 pixels above the plot area and the horizontal one runs 10
        ' pixels past it.
        e.Graphics.DrawLine(WakuPen, GAreaX1, GAreaY1 - 5, GAreaX1, GAreaY2)
        e.Graphics.DrawLine(WakuPen, GAreaX1, GAreaY2, GAreaX2 + 10, GAreaY2)
        For intI As Integer = 1 To 6
            str = (MemoriScale * intI).ToString
            Y = GAreaY2 - MeMoriSizeY * intI
            If intDrawStrFlag <> 0 Then
                ' Right-aligns the number in five characters; Space rejects a negative count, so a
                ' value longer than five characters throws here.
                str = Space(5 - Len(str)) & str & "_kw"
                e.Graphics.DrawString(str, Fnt, BackBrush, StrLeft, Y)
            End If
            e.Graphics.DrawLine(HasenPen, GAreaX1, Y, GAreaX2, Y)
        Next
        For intJ As Integer = 1 To 6
            X = PicMarginL + MeMoriSizeX * intJ
            If intDrawStrFlag <> 0 Then
                ' Each vertical division is ten minutes, so the six labels run from 10 to 60,
                ' shifted 20 pixels left to sit under their lines.
                str = (10 * intJ).ToString & "_min"
                e.Graphics.DrawString(str, Fnt, BackBrush, X - 20, StrBotom)
            End If
            e.Graphics.DrawLine(HasenPen, X, GAreaY1, X, GAreaY2)
        Next
        Fnt.Dispose()
        ForeBrush.Dispose()
        BackBrush.Dispose()
        WakuPen.Dispose()
        HasenPen.Dispose()
        InitFlag = True
    End Sub

    ''' <summary>
    ''' Repaints the grid without labels, then plots DmVal in green and YsVal in blue for entries 1
    ''' to G_DMDataCount, joining consecutive entries in array order.
    ''' </summary>
    Public Sub DrawGraphDmdWatch(ByRef pict As PictureBox, ByRef e As System.Windows.Forms.PaintEventArgs)
        Dim penDM As Pen
        Dim X1, X2, Y1, Y2, intDrawStrFlag As Integer
        Dim dblDM As Double
        Dim intMin As Integer
        Dim dblYS As Double
        Dim penYS As Pen
        Dim X3, X4, Y3, Y4, idx As Integer
        penDM = New Pen(Color.ForestGreen, 2)
        penYS = New Pen(Color.Blue, 2)

        Try
            X1 = 0
            X2 = 0
            Y1 = 0
            Y2 = 0
            X3 = 0
            X4 = 0
            Y3 = 0
            Y4 = 0
            ' Set before the grid is laid out and before points are scaled, since both read
            ' MemoriScale.
            MemoriScale = G_Graph1Scale
            intDrawStrFlag = 0
            DrawGraphDmdWatchInit(pict, e, intDrawStrFlag)
            For idx = 1 To G_DMDataCount
                ' Time strings shorter than six characters plot at the left axis. Otherwise
                ' characters 3-4 times 60 plus characters 5-6 give the position; with 600 units
                ' per ten-minute division, one unit is one second. A non-numeric field makes CInt
                ' throw, ending the plot at that entry.
                If G_DMData(idx).dmTime6.Length < 6 Then
                    intMin = 0
                Else
                    intMin = CInt(Mid(G_DMData(idx).dmTime6, 3, 2)) * 60
                    intMin = intMin + CInt(Mid(G_DMData(idx).dmTime6, 5, 2))
                End If
                dblDM = G_DMData(idx).DmVal
                dblYS = G_DMData(idx).YsVal
                ' Both values are clamped to 0 through G_DemandMax before scaling.
                If dblDM < 0.0# Then
                    dblDM = 0.0#
                End If
                If dblYS < 0.0# Then
                    dblYS = 0.0#
                End If
                If dblDM > G_DemandMax Then
                    dblDM = G_DemandMax
                End If
                If dblYS > G_DemandMax Then
                    dblYS = G_DemandMax
                End If
                ' Example with labels off on a 570 by 326 picture: MeMoriSizeX 94, MeMoriSizeY 54,
                ' GAreaY2 324. Time "123045" gives 1845, so X = 2 + CInt(289.05) = 291; with
                ' MemoriScale 10, a value of 25 gives Y = 324 − 135 = 189. A MemoriScale of 0
                ' makes CInt overflow, and the catch logs it.
                X1 = PicMarginL + CInt(MeMoriSizeX / 600 * intMin)
                X3 = X1
                Y1 = GAreaY2 - CInt(MeMoriSizeY / MemoriScale * dblDM)
                Y3 = GAreaY2 - CInt(MeMoriSizeY / MemoriScale * dblYS)
                ' The first entry has no predecessor, so its previous point is set to itself and a
                ' zero-length segment is drawn.
                If idx = 1 Then
                    X2 = X1
                    Y2 = Y1
                    X4 = X3
                    Y4 = Y3
                End If
                e.Graphics.DrawLine(penDM, X1, Y1, X2, Y2)
                e.Graphics.DrawLine(penYS, X3, Y3, X4, Y4)
                ' The current points become the start of the next segment.
                X2 = X1
                Y2 = Y1
                X4 = X3
                Y4 = Y3
            Next
        Catch ex As Exception
            KSPWrite_Logging(G_MyLOGLevelNow, 2, "ERR:clsGraphView.DrawGraphDMDWatch:" & ex.Message)
        Finally
            penDM.Dispose()
            penYS.Dispose()
        End Try

    End Sub

End Class
