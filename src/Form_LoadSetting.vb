' Reads a saved settings file and replays it onto the connected instrument. On opening, the form
' closes unless the model check passes; otherwise it creates one list per panel index. The load
' button reads the file's Special, Panel and settings sections into those lists and resets the
' instrument. It then writes and saves each used panel, turns off continuous measurement where it
' finds it on, and finally writes continuous, panel 0, sub and key-lock settings. Every list is
' sent through LoadSetting, whose results are combined to decide whether the success message
' appears.
Imports System.IO.Path
Imports System.Text
Imports System.Runtime.CompilerServices

Public Class Form_LoadSetting
    '定数定義
    Private Const PanelNum As Integer = 128 'パネル数
    '変数定義
    Private savedate As DateTime '保存した時刻
    Private version As String '保存したバージョン
    Private keylock As String 'KEYLock情報
    ''' <summary>
    ''' Holds indices 0 to PanelNum (129 entries); the file fills 1 to PanelNum only. Value 1 means
    ''' common plus adjust settings, 2 common only, 3 adjust only, and 0 means an empty slot.
    ''' </summary>
    Private savetype() As Integer = New Integer(PanelNum) {} 'パネルタイプ保持
    Private panelname(PanelNum) As String 'パネル名称
    Private InitialData As InitialFile = New InitialFile '初期設定データアクセス用クラス
    Private ContMeasSettingData As New List(Of KeyValuePair(Of String, String)) 'コンティニュアス測定設定データ
    Private SubSettingData As New List(Of KeyValuePair(Of String, String)) '補助設定項目書き込みデータ
    ''' <summary>
    ''' Index 0 holds the current (panel 0) settings and 1 to PanelNum the saved panels; the lists
    ''' are created in the Load event because Btn_Load clears every one.
    ''' </summary>
    Private CommonSettingData(PanelNum) As List(Of KeyValuePair(Of String, String)) '基本測定条件（CommonSetting）
    Private AdjustSettingData(PanelNum) As List(Of KeyValuePair(Of String, String)) '補正測定条件（AdjustSetting)

    Private Sub Form_LoadSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '機種チェック
        If Variable.Model <> 1 Then
            MessageBox.Show(My.Resources.ModelErrorIM3523, Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Close()
            Exit Sub
        End If
        For iCnt As Integer = 0 To PanelNum
            CommonSettingData(iCnt) = New List(Of KeyValuePair(Of String, String))
            AdjustSettingData(iCnt) = New List(Of KeyValuePair(Of String, String))
        Next

        '初期メッセージ表示設定
        Icon = My.Resources.LCR
        Tbx_IF.Text = Variable.ifStr(Variable.check_if)

        '計器操作およびエラーチェック
        Variable.CheckCommandErr()

    End Sub

    Private Sub Btn_Load_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Load.Click
        Dim OpenDialog As OpenFileDialog = New OpenFileDialog
        Dim filename As String
        Dim cursor_hold As Windows.Forms.Cursor
        Dim cnt As Integer '汎用カウンタ
        Dim contmeasflag As Integer = 0 'コンティニュアス測定中のパネル数カウント用
        Dim rcvstring As String = "" 'デバイスからの復帰メッセージ
        Dim KeyLockData As List(Of KeyValuePair(Of String, String)) = New List(Of KeyValuePair(Of String, String)) 'キーロックデータ
        Dim foundres As Boolean = True 'データ検索結果

        ''OpenFileDialogの設定
        OpenDialog.Filter = My.Resources.CaptionFilterSettingFile
        OpenDialog.Title = My.Resources.CaptionLoadSetting
        OpenDialog.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
        OpenDialog.RestoreDirectory = True

        If OpenDialog.ShowDialog() = DialogResult.OK Then
            filename = OpenDialog.FileName
            cursor_hold = Cursor '待機中カーソル保持

            '待機中カーソルに変更
            Cursor = Cursors.WaitCursor

            'コンポーネントを使用不可にする
            SetComponentStatus(False)

            'コンティニュアス測定設定の変数初期化
            ContMeasSettingData.Clear()

            '設定項目書き込みデータの変数初期化
            SubSettingData.Clear()

            '個別設定データクリア
            For cnt = 0 To PanelNum
                ' GetSection assigns a new list only for the sections a panel's type reads, so
                ' this clear stops a previous file's data lingering in the other slots.
                CommonSettingData(cnt).Clear()
                AdjustSettingData(cnt).Clear()
            Next

            '設定ファイルの読み込み開始
            InitialData.SetParameter(filename)
            ' Missing keys fall back to the default DateTime or an empty string.
            savedate = InitialData.GetDateTime("Special", "SaveDate", CType(Nothing, DateTime))       '保存日時取得
            version = InitialData.GetString("Special", "Version", "")                                  'ソフトウェアバージョン確認
            keylock = InitialData.GetString("Special", "KEYLock", "")

            'コマンドパラメータ取得
            For cnt = 1 To PanelNum
                ' Keys are TYPE1 to TYPE128 and NAME1 to NAME128; a missing TYPE gives 0, so that
                ' panel is skipped below.
                savetype(cnt) = InitialData.GetInteger("Panel", "TYPE" & cnt.ValueToString("D"), 0)
                panelname(cnt) = InitialData.GetString("Panel", "NAME" & cnt.ValueToString("D"), "")
            Next

            '設定ファイルの読み込み(-------LCR-------)
            ContMeasSettingData = InitialData.GetSection("ContMeasSetting")
            SubSettingData = InitialData.GetSection("SubSetting")

            For cnt = 0 To PanelNum
                ' savetype(0) is never read from the file, so panel 0 always takes both sections;
                ' for example TYPE5=3 reads only AdjustSetting5.
                If cnt = 0 Or savetype(cnt) = 1 Then
                    'パネル０または共通設定＋補正測定の場合
                    CommonSettingData(cnt) = InitialData.GetSection("CommonSetting" & StringExtensions.ValueToString(cnt, "D"))
                    AdjustSettingData(cnt) = InitialData.GetSection("AdjustSetting" & StringExtensions.ValueToString(cnt, "D"))
                ElseIf savetype(cnt) = 2 Then
                    '共通設定の場合
                    CommonSettingData(cnt) = InitialData.GetSection("CommonSetting" & StringExtensions.ValueToString(cnt, "D"))
                ElseIf savetype(cnt) = 3 Then
                    'AdjustSetting設定
                    AdjustSettingData(cnt) = InitialData.GetSection("AdjustSetting" & StringExtensions.ValueToString(cnt, "D"))
                Else
                    'タイプ不一致恐らく起こり得ないと思うがスルーする。
                End If
            Next

            '計器操作およびエラーチェック
            Variable.CheckCommandErr()

            'デフォルト状態にする
            InterfaceLib.WriteData("*RST") 'デフォルトリセット

            '共通設定コマンドの実施（-------LCR-------)
            For cnt = 1 To PanelNum
                ' Type-0 slots get no commands and no SAVE.
                If savetype(cnt) = 0 Then
                    Continue For
                End If
                If savetype(cnt) = 1 Then
                    '共通設定＋補正測定設定の場合
                    foundres = LoadSetting(CommonSettingData(cnt)) And foundres
                    foundres = LoadSetting(AdjustSettingData(cnt)) And foundres

                ElseIf savetype(cnt) = 2 Then
                    '共通設定のみの場合
                    foundres = LoadSetting(CommonSettingData(cnt)) And foundres

                ElseIf savetype(cnt) = 3 Then
                    'AdjustSetting設定
                    foundres = LoadSetting(AdjustSettingData(cnt)) And foundres

                End If
                ' Order matters: the panel's commands are written first, then the save type is
                ' chosen, then the state is stored in slot cnt under its saved name.
                InterfaceLib.WriteData(":SAVE:TYPE " & Variable.paneltypeStr(savetype(cnt)))
                InterfaceLib.WriteData(":SAVE " & cnt.ValueToString("D") & "," & panelname(cnt))
                InterfaceLib.WriteData(":PRESet")
            Next

            '各パネルのコンティニュアス測定をOFF
            InterfaceLib.WriteData(":MODE CONT")
            For cnt = 1 To PanelNum
                ' Only types 1 and 2 are queried; AndAlso skips the query for the others, and
                ' rcvstring is only checked when the query succeeded.
                If (savetype(cnt) = 1 Or savetype(cnt) = 2) AndAlso InterfaceLib.WriteReadData(":CONT:EXEC? " & cnt.ValueToString("D"), rcvstring, TimeoutDefault, True) Then
                    If rcvstring = "ON" Then
                        InterfaceLib.WriteData(":CONT:EXEC " & cnt.ValueToString("D") & ",OFF")
                        contmeasflag += 1
                        ' The loop stops once a second panel has been turned off; for example, if
                        ' panels 3 and 7 are ON, both are turned off, the loop leaves at 7, and
                        ' later panels are not queried.
                        If contmeasflag > 1 Then
                            Exit For
                        End If
                    End If
                End If
            Next

            '設定ファイルの最終の読み込み
            'コンティニュアス設定（-------LCR-------)
            foundres = LoadSetting(ContMeasSettingData) And foundres

            'パネル０書き込み処理
            InterfaceLib.WriteData(":MODE LCR")
            foundres = LoadSetting(CommonSettingData(0)) And foundres
            foundres = LoadSetting(AdjustSettingData(0)) And foundres
            foundres = LoadSetting(SubSettingData) And foundres
            'キーロック情報を後で呼ぶように設定
            KeyLockData.Add(New KeyValuePair(Of String, String)(":KEYLock:PASScode", Tb_passcode.Text.Trim))
            If keylock <> "OFF" And keylock <> "" Then
                KeyLockData.Add(New KeyValuePair(Of String, String)(":KEYLock", keylock))
            End If
            foundres = LoadSetting(KeyLockData) And foundres

            ' No message is shown here when any write failed.
            If foundres Then
                MessageBox.Show(My.Resources.MessageLoadSetting, Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

            'コンポーネントを使用可にする
            SetComponentStatus(True)

            'カーソルを待機中カーソルから元に戻す
            Cursor = cursor_hold

        End If
        ' The dialog is disposed on both the OK and cancel paths.
        OpenDialog.Dispose()

    End Sub

    Private Sub Btn_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Exit.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Switched off for the whole load and back on afterwards, so no new input is taken while
    ''' commands are sent.
    ''' </summary>
    Private Sub SetComponentStatus(ByVal Status As Boolean)
        Btn_Load.Enabled = Status
        Btn_Exit.Enabled = Status
        Tb_passcode.Enabled = Status
    End Sub


    '-------LCR-------
    '設定項目を書き込み、エラーの状況を返す関数
    Private Function LoadSetting(ByRef SettingDataList As List(Of KeyValuePair(Of String, String))) As Boolean
        Dim ResultFlag As Boolean = True 'エラー有無

        '設定値を計器に書き込む
        For Each SettingData As KeyValuePair(Of String, String) In SettingDataList
            InterfaceLib.WriteData(SettingData.Key & " " & SettingData.Value)

            '操作およびエラーチェック
            If Not Variable.CheckCommandErr() Then
                ResultFlag = False
            End If
        Next
        Return ResultFlag
    End Function


End Class
