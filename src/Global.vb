Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports Microsoft.VisualBasic
Imports System.Threading


''' <summary>
''' Settings and connections shared by every form. Main sets them before the MDI form runs.
''' </summary>
Module [Global]
    ''' <summary>
    ''' Opened once in Main and used by GetDb. It is closed only after Application.Run returns.
    ''' </summary>
    Public theConnection As New OleDbConnection
    Public SQLCA As New Sybase.DataWindow.Transaction

    '消費税
    Public gdec_taxrate As Decimal

    '新消費税
    Public gdec_newtaxrate As Decimal
    Public gdt_newtax As Date


    '会社
    Public gs_companycd As String = "00001"



    '1900年時
    Public gdt_1900 As Date


    'メッセージ
    Public gs_kakuninmsg As String


    '********************************************************************************
    '*                             各自で決められるカラー                           *
    '********************************************************************************
    '選択されてる時の前面
    Public tabselectfore As Brush = Brushes.White
    '選択されてる時の背景色
    Public tabselectback As Brush = Brushes.Green

    '選択されてない時の前面
    Public tabunselectfore As Brush = Brushes.Gray
    '選択されてない時の背景色
    Public tabunselectback As Brush = Brushes.MintCream

    '********************************************************************************
    '*                              商品マスタを使うので必要なもの                  *
    '********************************************************************************
    '消費税決算方法区分
    Public gs_kojo_siyo_kbn As String
    '消費税区分
    Public gs_zei_kbn As String
    '商品外税明細端数区分
    Public gs_ot_meisaihasu_kbn As String
    '商品導入時税計算区分
    Public gs_t_zeikeisan_kbn As String
    '商品外税端数区分
    Public gs_ot_zeihasu_kbn As String
    '商品内税明細端数区分
    Public gs_it_meisaihasu_kbn As String
    '商品内税端数区分
    Public gs_it_zeihasu_kbn As String
    '担当者コード
    Public gs_tantocd As String
    '数量精度
    Public gi_suryoseido As Long
    '単価精度
    Public gi_tankaseido As Long
    '***********************************************************************************
    '*                                ナビのマーク                                     *
    '***********************************************************************************
    Public gbm_mark As Bitmap


    Public gs_bunselect As Long = 1
    Public gs_syoselect As Long = 1
    Public gs_detailselect As Long = 1

    ''' <summary>
    ''' Waits st milliseconds while msgwindow is shown. Messages keep being processed, so the UI
    ''' stays responsive. For example, st = 1500 waits about 1.5 seconds, checking every 10 ms.
    ''' </summary>
    Public Sub sWaitTime(ByVal st As Long)
        Dim l_StartTime As Long
        Dim msg2 As New msgwindow
        msg2.Show()
        l_StartTime = Environment.TickCount
        Do While Environment.TickCount - l_StartTime < st
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
        msg2.Close()
        msg2.Dispose()
    End Sub

    ' Mono's own (non-public) members through which its layout faults below are mended; Nothing elsewhere.
    Private ReadOnly monoFormAdded As Reflection.EventInfo = GetType(Application).GetEvent("FormAdded", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic)
    Private ReadOnly monoClientSize As Reflection.FieldInfo = GetType(Form).GetField("clientsize_set", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
    Private ReadOnly monoButtonFlags As Reflection.FieldInfo = GetType(ButtonBase).GetField("text_format_flags", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
    Private ReadOnly monoMended As New Runtime.CompilerServices.ConditionalWeakTable(Of Form, Object)

    ''' <summary>
    ''' Under Mono, has each form mended as it loads (Mono raises FormAdded in OnLoad: after the handle and the
    ''' autoscaling, before the Load handlers and the start position).
    ''' </summary>
    Friend Sub MonoForms()
        If monoFormAdded Is Nothing OrElse monoClientSize Is Nothing OrElse monoButtonFlags Is Nothing Then Return
        Dim h As New EventHandler(AddressOf MonoFormLoading)
        monoFormAdded.GetRemoveMethod(True).Invoke(Nothing, New Object() {h})
        monoFormAdded.GetAddMethod(True).Invoke(Nothing, New Object() {h})
    End Sub

    ' A form whose FormBorderStyle the designer sets while ControlBox is False and Text still empty gets from Mono
    ' the outer size of a window without a caption; the caption that Text then brings takes its height from the
    ' client area. The client height last given (clientsize_set) is set again; the width is as Mono's autoscaling
    ' widened it for IPA Gothic. FormAdded comes again on each activation: once a form.
    Private Sub MonoFormLoading(sender As Object, e As EventArgs)
        Dim f As Form = CType(sender, Form), seen As Object = Nothing
        If monoMended.TryGetValue(f, seen) Then Return
        monoMended.Add(f, Nothing)
        Dim designed As Size = CType(monoClientSize.GetValue(f), Size)
        If Not f.IsMdiChild AndAlso f.WindowState = FormWindowState.Normal AndAlso designed.Height > f.ClientSize.Height Then
            f.ClientSize = New Size(f.ClientSize.Width, designed.Height)
        End If
        MonoControls(f)
    End Sub

    ' Mono draws a button's text (in the themes Main's EnableVisualStyles selects) as a text box does, leaving out a
    ' last line that does not fit whole, so two-line texts of the designs lost their second line. An up-down
    ' control's text box is docked (Fill) before its spin buttons (Right) and lay under them: it goes after.
    Private Sub MonoControls(parent As Control)
        For Each c As Control In parent.Controls
            If TypeOf c Is Button Then
                monoButtonFlags.SetValue(c, CType(monoButtonFlags.GetValue(c), TextFormatFlags) And Not TextFormatFlags.TextBoxControl)
            ElseIf TypeOf c Is UpDownBase Then
                c.Controls(c.Controls.Count - 1).BringToFront()
            End If
            MonoControls(c)
        Next
    End Sub

    Public Sub Main()

        Application.EnableVisualStyles()
        MonoForms()
        Application.DoEvents()


        '********************************************************************************
        'データベースがあるかないかチェックする
        '********************************************************************************
        If dbcheck() = False Then
            ' Runs before the second-launch check, so a second launch also checks the database and
            ' may try to attach it.
            attachdb()

        End If

        '多重起動の変数
        Dim ps() As Process
        Dim myProcessName As String
        myProcessName = Process.GetCurrentProcess().ProcessName
        ps = Process.GetProcessesByName(myProcessName)
        Dim img As Bitmap


        SQLCA.Dbms = 5 ' SQLOLE DB
        SQLCA.Password = getolepass()
        SQLCA.UserId = getoleuser()
        ' With AutoCommit off, changes made through SQLCA stay pending until they are committed.
        SQLCA.AutoCommit = False
        SQLCA.ServerName = getoleserver()
        SQLCA.Database = getoledbname()
        SQLCA.DbParameter = getoleparm()
        SQLCA.Lock = "RC"

        ' The result includes this process itself. More than one entry means another instance with
        ' the same process name is already running.
        If UBound(ps) > 0 Then
            MessageBox.Show("すでに起動しています")
            Application.Exit()
            Exit Sub
        End If

        ' If either connection fails, both are closed and the application exits before the splash
        ' appears.
        Try
            theConnection.ConnectionString = getConnStr()
            theConnection.Open()
            If SQLCA.IsConnected = False Then
                SQLCA.Connect()
            End If
        Catch Exp As Exception
            MessageBox.Show(Exp.Message)
            If SQLCA.IsConnected Then SQLCA.Disconnect()
            If theConnection.State = ConnectionState.Open Then theConnection.Close()
            Application.Exit()
            Exit Sub
        End Try
        splash.ShowSplash()

        gdt_1900 = Date.Parse("1900/01/01")
        gs_kakuninmsg = "現在表示している内容に変更が加えられています。" + vbCrLf + "このまま取消てもよろしいですか？"

        ' row_mark.bmp must exist in the startup folder. The Bitmap constructor throws if the file
        ' is missing.
        img = New Bitmap(System.IO.Path.Combine(Application.StartupPath, "row_mark.bmp"))
        gbm_mark = img
        Application.Run(New frm_mdi())

        ' Runs only after the main form has closed.
        If SQLCA.IsConnected Then SQLCA.Disconnect()
        theConnection.Close()
    End Sub

    ''' <summary>
    ''' True only when master lists a database whose name equals getoledbname().
    ''' </summary>
    Private Function dbcheck() As Boolean
        Dim SlipConnection As OleDbConnection = New OleDbConnection
        SlipConnection.ConnectionString = "Data Source=" & getoleserver() & ";Provider=SQLOLEDB;Initial Catalog=master;User ID=" + getoleuser() + ";Password=" + getolepass() + ";"
        Dim str As String = "select name from master.dbo.sysdatabases"
        Dim MyCommand As OleDbDataAdapter = New OleDbDataAdapter(str, SlipConnection)
        Dim MyDataSet As DataSet
        Dim MyRow As DataRow
        Dim MyException As Exception
        MyDataSet = New DataSet
        MyDataSet.Clear()
        Try
            MyCommand.Fill(MyDataSet, "dblist")
        Catch MyException
            MessageBox.Show(MyException.Message)
        End Try
        dbcheck = False
        If MyDataSet.Tables.Count > 0 Then
            For Each MyRow In MyDataSet.Tables(0).Rows
                ' The = comparison is exact and case-sensitive under the default binary comparison.
                If MyRow("name").ToString = getoledbname() Then
                    dbcheck = True
                End If
            Next
        End If
        MyCommand.Dispose()
        MyDataSet.Dispose()
        Return dbcheck

    End Function

    ''' <summary>
    ''' Attaches the database under the fixed name takuhai_f, using the files in DB under the
    ''' startup folder. Errors are only shown, and Main goes on.
    ''' </summary>
    Private Sub attachdb()
        ' 新たにデータベース作成
        Dim SlipConnection As OleDbConnection = New OleDbConnection
        Try
            SlipConnection.ConnectionString = "Data Source=" & getoleserver() & ";Provider=SQLOLEDB;Initial Catalog=master;User ID=" + getoleuser() + ";Password=" + getolepass() + ";"
            SlipConnection.Open()
            Dim SlipCmd As OleDbCommand = New OleDbCommand
            ' Doubling single quotes keeps the path literals valid when the folder name contains
            ' an apostrophe.
            Dim str As String = "sp_attach_db N'takuhai_f' , N'" & Replace(Application.StartupPath, "'", "''") & "\DB\takuhai_f_Data.MDF', N'" & Replace(Application.StartupPath, "'", "''") & "\DB\takuhai_f_Log.LDF'"
            SlipCmd.CommandText = str
            SlipCmd.CommandType = CommandType.Text
            SlipCmd.Connection = SlipConnection
            SlipCmd.ExecuteNonQuery()
            SlipCmd.Dispose()
            SlipConnection.Close()
            SlipConnection.Dispose()

        Catch e As Exception
            MessageBox.Show(e.Message)
        Finally
            SlipConnection.Dispose()
        End Try

    End Sub

End Module
