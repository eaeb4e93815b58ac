' Lets the user pick a serial port, baud rate, data bits, parity and stop bits, plus a two-digit
' number, with each control pre-filled from global settings. On load the form is centred, its
' captions are switched by language, and the controls are filled from the globals. On OK,
' DoGetScreen validates the input into the Loc_ fields, which are then copied into the globals and
' written to the "RS232C" section of an INI file before the form closes. Cancel closes without
' touching the globals. Parity and stop bits are kept as list indices on the form and converted to
' and from the SerialPort enums.
Imports System.IO.Ports

Public Class FrmBaseInfSet2

    ''' <summary>
    ''' These fields are filled by DoGetScreen and read by btnOK_Click and DoSaveRS232CParameter, so
    ''' they are only meaningful after DoGetScreen returns 0.
    ''' </summary>
    Private Loc_COMPORT As String = ""
    Private Loc_Baud As Integer = 0

    Private Loc_GOUKINo As Integer
    Private Loc_DataLen As Integer
    Private Loc_Parity As Integer
    Private Loc_StopBits As Integer
    Private pf18 As Font = New Font("MS GOTHIC", 18.0!)

    Private Sub DoInitScreen()
        Dim locComPort As String = ""
        Dim Ix As Integer = 1
        Dim sBaud As String
        Dim myStringArray As String()
        Dim myPort As String
        Dim ix1 As Integer

        ' The "00" format pads to two digits, e.g. 5 is shown as "05".
        txtMsNo.Text = G_GOUKINo.ToString("00")


        ListBox1.Items.Clear()
        ListBox2.Items.Clear()

        '/// ポート名の配列を取得する
        myStringArray = Ports.SerialPort.GetPortNames()

        '/// ソートしたポート一覧をリストに表示する
        For Each myPort In myStringArray
            ListBox1.Items.Add(myPort)
        Next

        '/// 保存されていたポート番号を選択する
        For ix1 = 0 To ListBox1.Items.Count - 1
            ' If the saved port is not among the ports found now, nothing is selected and OK fails
            ' until the user picks one.
            If G_ConnectRS232C_Port = ListBox1.Items(ix1).ToString Then
                ListBox1.SelectedIndex = ix1
            End If
        Next

        '/// ボーレートを取得する
        ListBox2.Items.Add("4800")
        ListBox2.Items.Add("9600")
        ListBox2.Items.Add("19200")
        ListBox2.Items.Add("38400")
        ListBox2.Items.Add("57600")
        ListBox2.Items.Add("115200")

        '/// 保存されていたボーレートを選択する
        sBaud = G_RS232CBaudRate.ToString
        ' The bound 5 matches the six rates added above. A saved rate outside them leaves no
        ' selection, and DoGetScreen then falls back to 38400.
        For ix1 = 0 To 5
            If sBaud = ListBox2.Items(ix1).ToString Then
                ListBox2.SelectedIndex = ix1
            End If
        Next

        '/// 前回のデータ長、パリティ、ストップビットを設定する

        txtDataLen.Text = G_RS232CDataBits.ToString

        CmbParity.Items.Clear()
        CmbParity.Items.Add("NONE")
        CmbParity.Items.Add("ODD")
        CmbParity.Items.Add("EVEN")
        ' The item order NONE, ODD, EVEN must match the indices used by DoRetParityIndex and
        ' DoRetParity.
        CmbParity.SelectedIndex = DoRetParityIndex()
        txtStopBit.Text = DoRetStopBitsIndex()


    End Sub
    Private Sub DoErrMessage0()

        MsgBox("入力データが間違っています。", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, Me.Text)
    End Sub
    ''' <summary>
    ''' Returns 0 when everything is valid, -1 when no port is chosen, and -2 for an out-of-range
    ''' number, data length or stop bit count. It stops at the first failure, after showing the
    ''' error message and focusing that control.
    ''' </summary>
    Private Function DoGetScreen() As Integer


        '/// 選択されたポート番号を取得する

        If ListBox1.Items.Count > 0 AndAlso ListBox1.SelectedItem IsNot Nothing Then
            Loc_COMPORT = ListBox1.SelectedItem.ToString

        Else

            DoErrMessage0()
            ListBox1.Focus()
            Return -1
        End If


        '/// 選択されたボーレートを取得する

        Select Case ListBox2.SelectedIndex
            Case 0
                Loc_Baud = 4800
            Case 1
                Loc_Baud = 9600
            Case 2
                Loc_Baud = 19200
            Case 3
                Loc_Baud = 38400
            Case 4
                Loc_Baud = 57600
            Case 5
                Loc_Baud = 115200
            Case Else
                Loc_Baud = 38400
        End Select

        ' Val reads only the leading number, so " 12x" gives 12 and non-numeric text gives 0,
        ' which still passes the 0 to 99 check.
        Loc_GOUKINo = CInt(Val(txtMsNo.Text.Trim))
        If Loc_GOUKINo < 0 Or Loc_GOUKINo > 99 Then
            DoErrMessage0()
            txtMsNo.Focus()
            Return -2
        End If

        Loc_DataLen = CInt(Val(txtDataLen.Text))
        If Loc_DataLen < 7 Or Loc_DataLen > 8 Then
            DoErrMessage0()
            txtDataLen.Focus()
            Return -2
        End If

        ' The parity index is taken without a check. An index outside 0 to 2 becomes Parity.None
        ' in DoRetParity.
        Loc_Parity = CmbParity.SelectedIndex

        ' Only 1 or 2 stop bits are accepted here.
        Loc_StopBits = CInt(Val(txtStopBit.Text))
        If Loc_StopBits < 1 Or Loc_StopBits > 2 Then
            DoErrMessage0()
            txtStopBit.Focus()
            Return -2
        End If

        Return 0


    End Function

    Private Sub FrmBaseInfSet2_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    Private Sub FrmBaseInfSet2_Load(sender As Object, e As EventArgs) Handles Me.Load
        '/// 画面をセンタリングする
        Me.Icon = G_MyIcon
        Call DoCenterForm(Me)
        Call DoSwitchingLanguage()

        Call DoInitScreen()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Dim rtn As Integer

        rtn = DoGetScreen()
        If rtn <> 0 Then
            Exit Sub
        End If

        ' The globals are changed only after every check has passed, so a failed OK leaves them as
        ' they were.
        G_GOUKINo = Loc_GOUKINo

        G_ConnectRS232C_Port = Loc_COMPORT
        G_RS232CBaudRate = Loc_Baud
        G_RS232CDataBits = Loc_DataLen
        G_RS232CParity = DoRetParity(Loc_Parity)
        G_RS232CStopBits = DoRetStopBits(Loc_StopBits)

        ' The INI file receives the form indices for parity and stop bits rather than enum values,
        ' e.g. ODD is stored as 1.
        Call DoSaveRS232CParameter()
        ' Tells the caller that the settings were accepted rather than cancelled.
        G_IF_SUBFORMRESULT = 1
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub DoSaveRS232CParameter()
        Dim SectionName, KeyName As String
        Dim inifname As String
        ' The INI path is the program folder joined with the protocol file name constant.
        inifname = G_MyPath & "\" & GC_PROTOCOL_INIFILE
        SectionName = "RS232C"

        KeyName = "GOUKKINO"
        KSPDoSetIniString(SectionName, KeyName, Loc_GOUKINo.ToString, inifname)

        KeyName = "COMPORT"
        KSPDoSetIniString(SectionName, KeyName, Loc_COMPORT, inifname)

        KeyName = "BAUDRATE"
        KSPDoSetIniString(SectionName, KeyName, Loc_Baud.ToString, inifname)

        KeyName = "DATABITS"
        KSPDoSetIniString(SectionName, KeyName, Loc_DataLen.ToString, inifname)

        KeyName = "PARITY"
        KSPDoSetIniString(SectionName, KeyName, Loc_Parity.ToString, inifname)

        KeyName = "STOPBITS"
        KSPDoSetIniString(SectionName, KeyName, Loc_StopBits.ToString, inifname)

    End Sub
    ''' <summary>
    ''' Maps 0, 1 and 2 to the StopBits values, and any other number to One.
    ''' </summary>
    Private Function DoRetStopBits(ByVal Ix As Integer) As System.IO.Ports.StopBits
        Select Case Ix
            Case 0
                DoRetStopBits = StopBits.None
            Case 1
                DoRetStopBits = StopBits.One
            Case 2
                DoRetStopBits = StopBits.Two
            Case Else
                DoRetStopBits = StopBits.One
        End Select
    End Function
    ''' <summary>
    ''' Gives the text for the stop-bit box, defaulting to "1" when the global matches none of the
    ''' three values.
    ''' </summary>
    Private Function DoRetStopBitsIndex() As String
        '///   ストップビット 0 None, 1 One, 2 Two

        DoRetStopBitsIndex = "1"
        If G_RS232CStopBits = StopBits.None Then
            DoRetStopBitsIndex = "0"
            Exit Function
        End If
        If G_RS232CStopBits = StopBits.One Then
            DoRetStopBitsIndex = "1"
            Exit Function
        End If
        If G_RS232CStopBits = StopBits.Two Then
            DoRetStopBitsIndex = "2"
            Exit Function
        End If

    End Function
    ''' <summary>
    ''' Converts the combo index back to Parity; any unknown index gives None.
    ''' </summary>
    Private Function DoRetParity(ByVal Ix As Integer) As System.IO.Ports.Parity

        Select Case Ix
            Case 0
                Return Parity.None
            Case 1
                Return Parity.Odd
            Case 2
                Return Parity.Even
            Case Else
                Return Parity.None
        End Select
    End Function
    ''' <summary>
    ''' The inverse of DoRetParity; parity values other than None, Odd or Even map to index 0.
    ''' </summary>
    Private Function DoRetParityIndex() As Integer
        Dim rtn As Integer = 0

        '///   パリティ index 0 なし, 1  奇数パリティ , 2 偶数パリティ 

        rtn = 0
        If G_RS232CParity = Parity.None Then
            rtn = 0
            Return rtn
        End If
        If G_RS232CParity = Parity.Odd Then
            rtn = 1
            Return rtn
        End If
        If G_RS232CParity = Parity.Even Then
            rtn = 2
            Return rtn
        End If
        Return 0

    End Function
    Private Sub DoSwitchingLanguage()
        ' A language value of 0 keeps the designer captions; any other value switches the title
        ' and buttons to English.
        If G_Language = 0 Then
            Exit Sub
        End If

        Me.Text = "Configuration"


        btnCancel.Text = "Exit"
        btnOK.Text = "Submit"

    End Sub
End Class
