' Exports the spots selected in the list from the source spot file into a `.pan` file the user
' picks, adding new entries or overwriting existing ones, then copies each spot's photo next to
' that file. It also unpacks a self-extracting update `.exe` into the all-users application-data
' folder on BackgroundWorker1. BackgroundWorker2 then checks those unpacked folders and copies
' them to a chosen SD drive. Both workers report stage codes (10–19, 20–29) that their
' ProgressChanged handlers turn into status texts. Each returns a string of two parts joined by
' "/", which its RunWorkerCompleted handler splits and shows. `mod_MsgBox` lets workers ask
' questions through the window's thread.
Imports System.IO

Partial Public Class Spot_Mng
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Source file is `d_frmPath\fName.pan`. A first pass collects the selected names already in
    ''' the destination into `msg_Info`. With none, every spot is appended without asking; otherwise
    ''' Yes writes all, No asks spot by spot, and Cancel writes nothing. Photos are copied
    ''' afterwards and the list is refreshed.
    ''' </summary>
    Private Sub btnNameOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNameOut.Click

        Dim intExp As Integer = 0
        Dim spotDetails As Object
        Dim i As Integer = 0
        Dim myHead() As Byte = New Byte(19) {}
        Dim isPan As Boolean = True
        Dim myFSpots() As String = New String() {}
        Dim d_bldgLoc As Integer
        Dim panFile As String
        Dim desFile As String
        Dim msg_Info As String = ""
        Dim CrtPath As String = ""
        Dim fPhoto As String = ""
        Dim desPath As String = ""
        Dim srcPhoto As String = ""
        Dim msgIdx As Integer

        spotDetails = New Object
        panFile = ""
        desFile = ""

        ' `Or` evaluates both sides; either value being empty stops the export before any dialog
        ' is shown.
        If (d_frmPath = "") Or (fName = "") Then
            MsgBox("請先點選欲匯出景點的路徑與類別")
            Return
        End If

        ' 所選之景點名稱
        Dim SpotName As System.Windows.Forms.ListBox.SelectedObjectCollection = Me.lsb_spotName.SelectedItems

        ' 所選之景點資料筆數
        Dim cntSelName As Integer = SpotName.Count
        ' `msgIdx` is the last selected index, so with no selection it is -1 and the `cntSelName`
        ' check below skips to the "nothing selected" message.
        msgIdx = SpotName.Count - 1

        sfDialog.InitialDirectory = "c:\"
        sfDialog.Filter = "景點檔 (*.pan)|*.pan"
        sfDialog.Title = "請選擇您要匯出的儲存位置"

        Try

            If cntSelName > 0 Then
                ' Trimmed names are kept in `selText` for the photo loop, which runs after all
                ' spots are written.
                Dim selText(msgIdx) As String
                For i = 0 To msgIdx
                    selText(i) = SpotName(i).ToString().Trim()
                Next

                panFile = d_frmPath & "\" & fName & ".pan"

                sfDialog.FileName = fName
                If sfDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    desFile = sfDialog.FileName
                    Dim fInfo As System.IO.FileInfo = New System.IO.FileInfo(desFile)
                    ' `isPan` is cleared whenever the chosen file name differs from the source's,
                    ' e.g. saving `Food` as `Food2.pan`; it is passed unchanged to every Add and
                    ' modify call.
                    If fInfo.Name <> (fName & ".pan") Then
                        isPan = False
                    End If

                    If System.IO.File.Exists(desFile) Then
                    Else
                        ' `File.Create` returns an open stream; disposing it at once releases the
                        ' file so the ccSpot calls below can open it.
                        System.IO.File.Create(desFile).Dispose()
                    End If

                    For i = 0 To msgIdx
                        ' A result above zero is taken as "already in the destination"; the same
                        ' value is later passed to modify as the entry's location.
                        If ccSpot.getBldgLoc(desFile, SpotName(i).ToString().Trim()) > 0 Then
                            msg_Info += SpotName(i).ToString().Trim() & vbCrLf
                        End If
                    Next

                    If msg_Info = "" Then
                        ' 若景點群存在，則將內容加入現有的同一檔案中
                        For i = 0 To msgIdx

                            spotDetails = ccSpot.getSpotDetails(panFile, SpotName(i).ToString().Trim())

                            ccSpot.Add(desFile, spotDetails, isPan)
                            intExp = intExp + 1
                        Next

                        ' `intExp` counts written spots: one shows that spot's name, more show the
                        ' general message, and zero (every spot declined) shows nothing.
                        If intExp = 1 Then
                            MsgBox("<" & SpotName(0).ToString().Trim() & ">景點資料已匯出成功!")
                        ElseIf intExp > 1 Then
                            MsgBox("全部景點資料已匯出成功!")
                        End If
                    Else

                        ' `msgResult` is a class field; Yes means write all, No means ask per
                        ' spot, and Cancel means write nothing and copy no photos.
                        msgResult = MsgBox("是否一次匯出全部選取的景點資料?" & vbCrLf & _
                                    "以下景點資料已存在(已存在的景點資料將被覆蓋)：" & vbCrLf & _
                                    msg_Info, MsgBoxStyle.YesNoCancel)

                        If msgResult = MsgBoxResult.Yes Then

                            For i = 0 To msgIdx

                                ' The location is looked up again for each spot. Above zero, the
                                ' entry is overwritten in place by modify; otherwise it is
                                ' appended by Add.
                                d_bldgLoc = ccSpot.getBldgLoc(desFile, SpotName(i).ToString().Trim())
                                spotDetails = ccSpot.getSpotDetails(panFile, SpotName(i).ToString().Trim())
                                If d_bldgLoc > 0 Then
                                    ' 若此筆資料已存在，則更新此筆資料
                                    ccSpot.modify(d_bldgLoc, desFile, spotDetails, isPan)

                                    intExp = intExp + 1
                                Else
                                    ' 若景點不存在，則將內容新增儲存於匯出檔之中
                                    ccSpot.Add(desFile, spotDetails, isPan)
                                    intExp = intExp + 1
                                End If

                            Next

                            If intExp = 1 Then
                                MsgBox("<" & SpotName(0).ToString().Trim() & ">景點資料已匯出成功!")
                            ElseIf intExp > 1 Then
                                MsgBox("全部景點資料已匯出成功!")
                            End If
                        ElseIf msgResult = MsgBoxResult.No Then

                            For i = 0 To msgIdx
                                d_bldgLoc = ccSpot.getBldgLoc(desFile, SpotName(i).ToString().Trim())
                                spotDetails = ccSpot.getSpotDetails(panFile, SpotName(i).ToString().Trim())

                                ' Each answer overwrites `msgResult`. This box offers only Yes/No,
                                ' so after the loop it is never Cancel and the photo step below
                                ' runs for every selected spot.
                                msgResult = MsgBox("是否匯出<" & SpotName(i).ToString().Trim() & ">?", MsgBoxStyle.YesNo)
                                If msgResult = MsgBoxResult.Yes Then
                                    If d_bldgLoc > 0 Then
                                        ' 若此筆資料已存在，則更新此筆資料
                                        ccSpot.modify(d_bldgLoc, desFile, spotDetails, isPan)
                                        intExp = intExp + 1
                                    Else
                                        ' 若景點不存在，則將內容新增儲存於匯出檔之中
                                        ccSpot.Add(desFile, spotDetails, isPan)
                                        intExp = intExp + 1
                                    End If

                                ElseIf msgResult = MsgBoxResult.No Then
                                    ' A declined spot is skipped without counting it in `intExp`.
                                    Continue For
                                End If
                            Next

                            If intExp = 1 Then
                                MsgBox("<" & SpotName(0).ToString().Trim() & ">景點資料已匯出成功!")
                            ElseIf intExp > 1 Then
                                MsgBox("全部景點資料已匯出成功!")
                            End If
                        End If
                    End If

                    ' 儲存景點的相關照片
                    ' None are copied when the overwrite prompt was cancelled.
                    If msg_Info = "" Or msgResult <> MsgBoxResult.Cancel Then
                        ' Each spot's photo name comes from its `nPhoto` bytes, decoded as BIG5
                        ' and trimmed. The file is copied from the source folder to the
                        ' destination file's folder only if the source exists and the target does
                        ' not, so existing photos are never overwritten.
                        For i = 0 To msgIdx
                            CrtPath = My.Computer.FileSystem.GetParentPath(desFile)
                            spotDetails = ccSpot.getSpotDetails(panFile, selText(i).Trim())
                            fPhoto = System.Text.Encoding.GetEncoding("BIG5").GetString(ccSpot.get_SpaceByte(spotDetails.nPhoto)).Trim()
                            srcPhoto = d_frmPath & "\" & fPhoto
                            desPath = CrtPath & "\" & fPhoto
                            If My.Computer.FileSystem.FileExists(srcPhoto) And Not My.Computer.FileSystem.FileExists(desPath) Then
                                My.Computer.FileSystem.CopyFile(srcPhoto, desPath)
                            End If
                        Next
                    End If
                End If

                ' This runs whether or not the save dialog was confirmed, reloading the name list
                ' from the source file.
                upd_spotName(panFile)
            Else
                MsgBox("未選取要匯出的景點資料!")
            End If

        Catch ex As Exception
            ' Any exception ends the whole export with one generic message; spots written before
            ' the failure stay in the destination file.
            MsgBox("景點資料(群)匯出失敗!")
        End Try

    End Sub


    ''' <summary>
    ''' Clears the panel via `del_Info(1)` and disables the three action buttons so only one job
    ''' runs. It then checks the `.exe` path, saves it to settings and hands it to
    ''' BackgroundWorker1; the buttons come back on early exit, on exception, or in
    ''' RunWorkerCompleted.
    ''' </summary>
    Private Sub btn_deComprs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_deComprs.Click

        Dim fPath As String = Me.txt_Loc.Text.Trim()

        ' 刪除資料
        Call del_Info(1)

        Try

            btn_deComprs.Enabled = False : btn_FindFile.Enabled = False : btn_SendToSD.Enabled = False
            ' Progress is reset to 0 before the starting value of 10 is shown.
            ProgressBar1.Value = 0 : ProgressBar1.Value = 10

            If Not (My.Computer.FileSystem.FileExists(fPath)) Then
                MsgBox("請確認壓縮檔路徑是否正確!")
                btn_deComprs.Enabled = True : btn_FindFile.Enabled = True : btn_SendToSD.Enabled = True
                Return
            End If

            '  如果此背景工作程序正在處理某項工作，則不能執行此工作。
            If btn_deComprs.Enabled = True Then
                Return
            End If

            ' The path is remembered in settings before the work starts, so it is kept even if
            ' unpacking fails.
            My.Settings.exePath = fPath : My.Settings.Save()

            MsgBox("這需要幾分鐘的時間，請耐心等候「結束訊息」… 謝謝!")

            lbl_statusMsg.Text = "開始解壓縮…"
            ProgressBar1.Visible = True

            '引動非同步作業
            BackgroundWorker1.RunWorkerAsync(fPath)

        Catch ex As Exception
            ' On exception the buttons are re-enabled and no message is shown.
            btn_deComprs.Enabled = True : btn_FindFile.Enabled = True : btn_SendToSD.Enabled = True
        Finally
        End Try

    End Sub


    ''' <summary>
    ''' Only fills `txt_Loc`; unpacking starts from that text box on its own button.
    ''' </summary>
    Private Sub btn_FindFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_FindFile.Click

        Dim fPath As String = ""

        ofDialog.InitialDirectory = "c:\"
        ofDialog.Filter = "自解壓縮檔 (*.exe)|*.exe"
        ofDialog.Title = "請選擇衛星導航的自解壓縮檔"

        If ofDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            fPath = ofDialog.FileName
            If fPath <> "" Then
                txt_Loc.Text = fPath
            End If
        End If

    End Sub


    ''' <summary>
    ''' Mirrors the unpack button: clears the panel via `del_Info(2)` and disables the buttons. It
    ''' lets the user pick the SD drive and checks free space with `ifSpaceEnough`, then starts
    ''' BackgroundWorker2 with the chosen path.
    ''' </summary>
    Private Sub btn_SendToSD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_SendToSD.Click

        Dim DesPath As String = ""

        btn_deComprs.Enabled = False : btn_FindFile.Enabled = False : btn_SendToSD.Enabled = False
        ProgressBar1.Value = 0 : ProgressBar1.Value = 10
        ' 刪除資料
        Call del_Info(2)

        Try
            fldrBrwsDialog.Description = "請選擇衛星導航所屬的磁碟區，以更新解壓縮後的程式版本"
            fldrBrwsDialog.ShowNewFolderButton = False

            If (fldrBrwsDialog.ShowDialog() = Windows.Forms.DialogResult.OK) Then

                DesPath = fldrBrwsDialog.SelectedPath

                If Directory.Exists(DesPath) Then
                    If Not myPhClass.ifSpaceEnough(DesPath) Then
                        MsgBox("目的磁碟空間不足!")
                        ProgressBar1.Value = 0
                        btn_deComprs.Enabled = True : btn_FindFile.Enabled = True : btn_SendToSD.Enabled = True
                        Return
                    Else
                        MsgBox("這需要幾分鐘的時間，請耐心等候「結束訊息」… 謝謝!", MsgBoxStyle.Information)

                        lbl_statusMsg.Text = "開始檢查及傳送檔案…"
                        ProgressBar1.Visible = True

                        ' 引動非同步作業
                        BackgroundWorker2.RunWorkerAsync(DesPath)
                    End If

                Else
                    ProgressBar1.Value = 0
                End If
            Else
                ProgressBar1.Value = 0
                btn_deComprs.Enabled = True : btn_FindFile.Enabled = True : btn_SendToSD.Enabled = True
            End If

        Catch ex As Exception
            btn_deComprs.Enabled = True : btn_FindFile.Enabled = True : btn_SendToSD.Enabled = True
        Finally
        End Try

    End Sub

    ''' <summary>
    ''' Stores the chosen folder in the `chkPath` setting and shows it in `lbl_chkPath`.
    ''' </summary>
    Private Sub btn_selPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_selPath.Click

        Dim init_Path As String = ""

        fldrBrwsDialog.Description = "請選取要查詢的資料夾"
        fldrBrwsDialog.ShowNewFolderButton = False

        If fldrBrwsDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' In VB a `Nothing` string compares equal to "", so either test alone catches an unset
            ' path without an exception.
            If fldrBrwsDialog.SelectedPath Is Nothing Or fldrBrwsDialog.SelectedPath = "" Then
                MsgBox("請選取資料夾!")
                Return
            Else
                My.Settings.chkPath = fldrBrwsDialog.SelectedPath : My.Settings.Save()
            End If
            init_Path = fldrBrwsDialog.SelectedPath
            lbl_chkPath.Text = init_Path

        End If

    End Sub

    ''' <summary>
    ''' A negative count shows the failure texts. Otherwise it shows the count and a message naming
    ''' the update without ".exe" (e.g. "Upd01.exe" → "Upd01"). It has no declared return type, so
    ''' the `True` it always returns is an Object.
    ''' </summary>
    Public Function shw_Msg(ByVal Path As String, ByVal intDeComprs As Integer, ByVal exeName As String)

        Dim info As String = ""

        If intDeComprs < 0 Then
            lbl_desPath.Text = Path
            lbl_FileCnt.Text = "------"
            lbl_Correct.Text = "解壓縮後的檔案檢查不正確!"
        Else
            lbl_desPath.Text = Path
            lbl_FileCnt.Text = intDeComprs
            lbl_Correct.Text = "解壓縮後的檔案檢查正確!"
            info = "衛星導航的更新版本" & _
                    "「" & exeName.Replace(".exe", "") & "」已成功解壓縮至" & _
                    "<" & My.Computer.FileSystem.SpecialDirectories.AllUsersApplicationData & ">" & vbCrLf
            info = info & "請按下「傳送至SD卡」鈕，將此更新版本移至衛星導航所屬的SD卡中"
            MsgBox(info)
        End If

        Return True
    End Function


    ''' <summary>
    ''' The argument is the `.exe` path. After DeCompress, the map and navi folders must sit beside
    ''' the `.exe`; `cpy_ToAP` copies them into the all-users application-data folder, and their
    ''' file counts are summed. The result is "count/exeName", e.g. 120 + 35 files from Upd01.exe
    ''' give "155/Upd01.exe". Each failure calls CancelAsync and sets `e.Cancel`, so
    ''' RunWorkerCompleted takes its Cancelled branch.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork

        Dim fileName As String = ""
        Dim exeDir As String = ""
        Dim fExe As System.IO.FileInfo
        Dim intDeComprs As Integer = 0
        Dim toMapPath As String = ""
        Dim toNaviPath As String = ""
        Dim CrtMapPath As String = ""
        Dim CrtNaviPath As String = ""
        Dim CrtPath As String = ""
        Dim CrtAPPPath As String = ""
        Dim Msg As String = ""

        exeDir = ""
        fileName = ""
        intDeComprs = 0
        toMapPath = ""
        toNaviPath = ""
        CrtMapPath = ""
        CrtNaviPath = ""
        CrtPath = ""
        CrtAPPPath = ""

        fExe = My.Computer.FileSystem.GetFileInfo(e.Argument)

        exeDir = fExe.DirectoryName
        fileName = fExe.Name

        toMapPath = exeDir & "\" & MelbetecMap
        toNaviPath = exeDir & "\" & MelbetecNavi

        CrtMapPath = My.Computer.FileSystem.SpecialDirectories.AllUsersApplicationData & "\" & MelbetecMap
        CrtNaviPath = My.Computer.FileSystem.SpecialDirectories.AllUsersApplicationData & "\" & MelbetecNavi

        ' These values are stage codes, not percentages; BackgroundWorker1_ProgressChanged maps
        ' 10, 11, 12 and 19 to status texts.
        BackgroundWorker1.ReportProgress(10)

        If myPhClass.DeCompress(e.Argument) = False Then
            BackgroundWorker1.CancelAsync()
            If BackgroundWorker1.CancellationPending Then e.Cancel = True : Return
        Else
            BackgroundWorker1.ReportProgress(11)

            If Not (Directory.Exists(toMapPath)) Or Not (Directory.Exists(toNaviPath)) Then
                ' This box is shown from the worker thread through `mod_MsgBox`.
                MsgBox("壓縮失敗，找不到<" & toMapPath & ">或<" & toNaviPath & ">目錄!")
                BackgroundWorker1.CancelAsync()
                If BackgroundWorker1.CancellationPending Then e.Cancel = True
                Return
            Else

                Try

                    BackgroundWorker1.ReportProgress(12)

                    If myPhClass.cpy_ToAP(toMapPath, toNaviPath, CrtMapPath, CrtNaviPath) Then
                        intDeComprs = myPhClass.chk_DeComprs(CrtMapPath)
                        intDeComprs = intDeComprs + myPhClass.chk_DeComprs(CrtNaviPath)
                        e.Result = intDeComprs.ToString & "/" & fileName
                    Else
                        ' A bare "/" carries no count; it is set only on the failed-copy path,
                        ' together with the cancel request.
                        e.Result = "/"
                        BackgroundWorker1.CancelAsync()
                        If BackgroundWorker1.CancellationPending Then e.Cancel = True
                    End If

                    ' Code 19 ("finished") is reported after both outcomes of the copy, which also
                    ' hides the progress bar.
                    BackgroundWorker1.ReportProgress(19)

                Catch ex As Exception
                    MsgBox("解壓縮過程失敗!")
                    BackgroundWorker1.CancelAsync()
                    If BackgroundWorker1.CancellationPending Then e.Cancel = True

                End Try

            End If
        End If

    End Sub

    ''' <summary>
    ''' Runs on the window's thread; any code not listed leaves the status text unchanged.
    ''' </summary>
    Private Sub BackgroundWorker1_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged

        Select Case e.ProgressPercentage

            Case 10
                lbl_statusMsg.Text = "解壓縮中…"

            Case 11
                lbl_statusMsg.Text = "檢查解壓縮後的檔案…"

            Case 12
                lbl_statusMsg.Text = "檢查並保存此版本至MySpot目錄底下…"

            Case 19
                lbl_statusMsg.Text = "動作已結束"
                ProgressBar1.Visible = False

        End Select

    End Sub

    ''' <summary>
    ''' The value must lie within the bar's Minimum..Maximum, or the ProgressBar throws.
    ''' </summary>
    Private Sub upd_Progress(ByVal percentComplete As Integer)
        ProgressBar1.Value = percentComplete
    End Sub

    ''' <summary>
    ''' `Cancelled` is tested first because reading `e.Result` of a cancelled run throws. On
    ''' success, "count/exeName" is split and passed to `shw_Msg`; every outcome re-enables the
    ''' buttons and hides the bar.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, _
        ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted

        Dim intDeComprs As Integer = 0
        Dim exeName As String = ""
        Dim strArr() As String = New String(1) {}

        intDeComprs = 0
        exeName = ""
        strArr = New String(1) {}

        If e.Cancelled Then
            ProgressBar1.Visible = False
        ElseIf e.Error IsNot Nothing Then
            ProgressBar1.Visible = False
        Else
            ' 將文件案數目在Panel的Label之中
            strArr = e.Result.split("/")
            ' E.g. "155/Upd01.exe" gives count 155 and name "Upd01.exe".
            intDeComprs = Convert.ToInt32(strArr(0))
            exeName = strArr(1)
            shw_Msg(My.Computer.FileSystem.SpecialDirectories.AllUsersApplicationData, intDeComprs, exeName)
            ProgressBar1.Value = 100
        End If

        btn_deComprs.Enabled = True : btn_FindFile.Enabled = True : btn_SendToSD.Enabled = True
        ' Status text goes back to the value kept in the `statusMsg` field.
        lbl_statusMsg.Text = statusMsg

        ProgressBar1.Visible = False
        BackgroundWorker1.Dispose()

    End Sub

    ''' <summary>
    ''' Adds 10 to the `percentComplete` field and reports it to whichever worker is busy, checking
    ''' BackgroundWorker1 first. Only values matching a Case in the ProgressChanged handlers change
    ''' the status text.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)

        percentComplete = percentComplete + 10

        If BackgroundWorker1.IsBusy Then
            BackgroundWorker1.ReportProgress(percentComplete)
        ElseIf BackgroundWorker2.IsBusy Then
            BackgroundWorker2.ReportProgress(percentComplete)
        End If

    End Sub


    ''' <summary>
    ''' The argument is the SD path. Either unpacked folder reporting -1 aborts. Otherwise map then
    ''' navi are each checked with `chk_ToSD`, copied whole ("A") or as listed files ("B"), and
    ''' counted on the SD card. The result is "sdPath/count", or a count of -1 or -2 for the
    ''' verdicts below.
    ''' </summary>
    Private Sub BackgroundWorker2_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker2.DoWork

        Dim DesPath As String = ""
        Dim srcPath As String = ""
        Dim pSDappVerDir As String = ""
        Dim info As String = ""
        Dim pAPPPath As String = ""
        Dim pMapPath As String = ""
        Dim pNaviPath As String = ""
        Dim intDeComprs As Integer = 0
        Dim dirAPP As System.IO.DirectoryInfo
        Dim dirName As String
        Dim SDAPPFiles() As String
        Dim chkFilePath As String = ""
        Dim resStrToSD As String = ""
        Dim dirSDPath As String = ""
        Dim checkPath As String = ""
        Dim strArr() As String = New String(1) {}
        Dim sndMsg As String = "Success"
        Dim i As Integer = 0
        Dim resInfo As String
        Dim desMapPath As String = ""
        Dim desNaviPath As String = ""
        Dim srcMapPath As String = ""
        Dim srcNaviPath As String = ""
        Dim naviPath As String = ""
        ' This local shadows the class field of the same name, so it does not change what
        ' Timer1_Tick reports.
        Dim percentComplete As Integer = 30

        sndMsg = "Success"
        DesPath = "" : srcPath = "" : info = "" : checkPath = "" : resStrToSD = "" : srcNaviPath = ""
        pSDappVerDir = "" : pAPPPath = "" : dirSDPath = "" : desMapPath = "" : desNaviPath = "" : srcMapPath = ""
        strArr = New String(1) {} : SDAPPFiles = New String() {} : naviPath = ""
        intDeComprs = 0 : dirName = "" : i = 0 : resInfo = "/" : pMapPath = "" : pNaviPath = ""
        ' `passFiles` is a class field read by BackgroundWorker2_ProgressChanged; clearing it here
        ' stops names from an earlier run showing.
        passFiles = ""

        srcMapPath = My.Computer.FileSystem.SpecialDirectories.AllUsersApplicationData & "\" & MelbetecMap
        srcNaviPath = My.Computer.FileSystem.SpecialDirectories.AllUsersApplicationData & "\" & MelbetecNavi
        ' The array order fixes the copy order: map folder first, then navi.
        strArr(0) = srcMapPath : strArr(1) = srcNaviPath

        BackgroundWorker2.ReportProgress(20)

        If myPhClass.chk_DeComprs(srcMapPath) = -1 Or myPhClass.chk_DeComprs(srcNaviPath) = -1 Then
            MsgBox("找不到解壓縮後的檔案!!" & vbCrLf & "<更新檔可能不存在或已損壞>")
            BackgroundWorker2.ReportProgress(29) : BackgroundWorker2.CancelAsync()
            If BackgroundWorker2.CancellationPending Then e.Cancel = True
            Return
        End If

        ' The two counts are taken again and summed; a total of zero or less means there is
        ' nothing to send.
        intDeComprs = myPhClass.chk_DeComprs(srcMapPath)
        intDeComprs = intDeComprs + myPhClass.chk_DeComprs(srcNaviPath)

        Try
            If intDeComprs <= 0 Then
                MsgBox("更新檔可能不存在或已損壞!")
                BackgroundWorker2.ReportProgress(29)
                BackgroundWorker2.CancelAsync()
                If BackgroundWorker2.CancellationPending Then e.Cancel = True
            ElseIf intDeComprs > 0 Then

                BackgroundWorker2.ReportProgress(21)
                ' From here `intDeComprs` counts the files found on the SD card, not in
                ' application data.
                intDeComprs = 0

                For i = 0 To strArr.Length - 1

                    dirAPP = My.Computer.FileSystem.GetDirectoryInfo(strArr(i))
                    pSDappVerDir = dirAPP.FullName
                    dirName = dirAPP.Name
                    ' E.g. SD path "F:\Upd" and folder "Map" give "F:\Upd\Map"; "+" concatenates
                    ' here because both operands are strings.
                    pAPPPath = e.Argument + "\" + dirName.Replace(".exe", "")
                    ' "Cancel" and "Older" from chk_ToSD become counts -1 and -2 in the result.
                    ' shw_SDMsg shows these as a cancelled transfer and as an older version.
                    resStrToSD = myPhClass.chk_ToSD(pSDappVerDir, dirName, e.Argument)

                    If resStrToSD = "Cancel" Then
                        resInfo = e.Argument.ToString & "/-1"
                        Exit For
                    End If

                    If resStrToSD = "Older" Then
                        resInfo = e.Argument.ToString & "/-2"
                        Exit For
                    End If

                    ' A folder name matching neither case leaves `checkPath` at its previous
                    ' value.
                    Select Case dirName.Replace(".exe", "")
                        Case MelbetecNavi
                            checkPath = NaviList
                        Case MelbetecMap
                            checkPath = MapList
                    End Select

                    srcPath = pSDappVerDir & "\" & checkPath

                    ' `ifComplete` is called again in the ElseIf. A result other than "A" or "B"
                    ' copies nothing, but the SD folder is still counted.
                    If myPhClass.ifComplete(srcPath) = "A" Then

                        If My.Computer.FileSystem.DirectoryExists(pAPPPath) Then
                            myPhClass.del_MelbetecDir(pAPPPath)
                        End If

                        ' Mode "A" removes any old SD copy first, then copies the whole folder.
                        If myPhClass.cpy_ToSD(pSDappVerDir, dirName, e.Argument, pAPPPath) = False Then
                            MsgBox("您已選擇取消傳送至SD卡的動作!")
                            sndMsg = "Cancel"
                        End If

                    ElseIf myPhClass.ifComplete(srcPath) = "B" Then

                        SDAPPFiles = myPhClass.get_FilePaths(srcPath)

                        ' Mode "B" copies only the files listed in the list file into the existing
                        ' SD folder.
                        If myPhClass.cpy_ToSD(SDAPPFiles, dirAPP, e.Argument) = False Then
                            MsgBox("您已選擇取消傳送至SD卡的動作!")
                            sndMsg = "Cancel"
                        End If

                    End If

                    If sndMsg = "Cancel" Then
                        resInfo = e.Argument.ToString & "/-1"
                        Exit For
                    Else
                        intDeComprs = intDeComprs + myPhClass.chk_DeComprs(pAPPPath)
                        ' Entries are appended as "<name>、"; code 22 drops the trailing separator,
                        ' e.g. "<Map>、<Navi>、" shows as "<Map>、<Navi>".
                        passFiles = passFiles & "<" & dirAPP.Name & ">、"
                    End If

                    BackgroundWorker2.ReportProgress(22)

                    percentComplete = percentComplete + 10

                    ' The success result is written only after the last folder; an earlier Exit
                    ' For keeps the -1 or -2 result set above.
                    If i = strArr.Length - 1 Then
                        resInfo = e.Argument.ToString & "/" & intDeComprs.ToString
                    End If
                Next


            End If

            ' `e.Result` is set even when a cancel was requested; RunWorkerCompleted reads it only
            ' when the run was not cancelled.
            e.Result = resInfo.Trim()

        Catch ex As Exception
            MsgBox("傳送過程失敗!")
            BackgroundWorker2.ReportProgress(29)
            BackgroundWorker2.CancelAsync()
            If BackgroundWorker2.CancellationPending Then e.Cancel = True
            Return
        End Try

    End Sub


    ''' <summary>
    ''' -1 shows a cancelled transfer, -2 an older version, any other value of zero or less a failed
    ''' check, and a positive value the file count. Only the non-positive branches restore
    ''' `statusMsg`. The function returns True in every branch.
    ''' </summary>
    Public Function shw_SDMsg(ByVal dirSDPath As String, ByVal intDeComprs As Integer)

        Dim info As String = ""

        If intDeComprs = -1 Then
            lbl_SDPath.Text = dirSDPath
            lbl_SDFileCnt.Text = "------"
            lbl_SDInfo.Text = "傳送動作已取消!"
            lbl_statusMsg.Text = statusMsg
            Return True

        ElseIf intDeComprs = -2 Then
            lbl_SDPath.Text = dirSDPath
            lbl_SDFileCnt.Text = "------"
            lbl_SDInfo.Text = "傳送動作已取消，更新的檔案為舊版本!"
            lbl_statusMsg.Text = statusMsg
            Return True

        ElseIf intDeComprs <= 0 Then
            lbl_SDPath.Text = dirSDPath
            lbl_SDFileCnt.Text = "------"
            lbl_SDInfo.Text = "傳送至SD卡上的檔案檢查不正確!"
            lbl_statusMsg.Text = statusMsg
            Return True
        Else
            lbl_SDPath.Text = dirSDPath
            lbl_SDFileCnt.Text = intDeComprs
            lbl_SDInfo.Text = "傳送至SD卡上的檔案檢查正確!"
        End If

        Return True
    End Function

    Private Sub BackgroundWorker2_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker2.ProgressChanged

        Select Case e.ProgressPercentage

            Case 20
                lbl_statusMsg.Text = "檢查MySpot目錄底下的版本…"

            Case 21
                lbl_statusMsg.Text = "比對及傳送新版本中…"

            Case 22
                ' Code 22 is reported only after a name has been appended, so `passFiles` is never
                ' empty here and `Remove` has a character to drop.
                lbl_statusMsg.Text = "已傳送至<SD卡>：" & passFiles.Remove(passFiles.Length - 1)

            Case 23
                lbl_statusMsg.Text = "新版本<" & MelbetecMap & ">已傳送至<SD卡>中"

            Case 29
                lbl_statusMsg.Text = "動作已結束"

        End Select

    End Sub

    ''' <summary>
    ''' `Cancelled` is checked before `e.Result` is read, since reading it on a cancelled run
    ''' throws. A result like "F:\/-2" splits into path "F:\" and count -2 for `shw_SDMsg`.
    ''' </summary>
    Private Sub BackgroundWorker2_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker2.RunWorkerCompleted

        Dim intDeComprs As Integer = 0
        Dim dirSDPath As String = ""
        Dim strArr() As String = New String(1) {}

        dirSDPath = ""
        intDeComprs = 0
        ReDim strArr(1)

        If e.Cancelled Then
            ProgressBar1.Visible = False
        ElseIf e.Error IsNot Nothing Then
            ProgressBar1.Visible = False
        Else
            ' 將文件案數目在Panel的Label之中
            strArr = New String() {e.Result.Substring(0, e.Result.LastIndexOf("/")), e.Result.Substring(e.Result.LastIndexOf("/") + 1)}
            ' The SD path comes before the last "/" and the count after it; the path may hold "/"
            ' itself (/media/sd).
            dirSDPath = strArr(0)
            intDeComprs = Convert.ToInt32(strArr(1))
            shw_SDMsg(dirSDPath, intDeComprs)
            ProgressBar1.Value = 100
        End If

        ' Buttons are re-enabled on every outcome, including cancel and error.
        btn_deComprs.Enabled = True : btn_FindFile.Enabled = True : btn_SendToSD.Enabled = True
        ProgressBar1.Visible = False
        BackgroundWorker2.Dispose()

    End Sub

End Class

''' <summary>
''' MsgBox for the whole program: a box asked for by a worker (解壓縮, 傳送至SD卡) is shown on the
''' window's thread, as Windows Forms under Mono shows no box from another thread.
''' </summary>
Public Module mod_MsgBox
    ''' <summary>
    ''' When a form is open and the caller is on another thread, `Invoke` runs the box on that
    ''' form's thread. The worker blocks until the user answers, and the answer is returned to it.
    ''' </summary>
    Public Function MsgBox(ByVal Prompt As Object, Optional ByVal Buttons As MsgBoxStyle = MsgBoxStyle.OkOnly, Optional ByVal Title As Object = Nothing) As MsgBoxResult
        ' `AndAlso` avoids indexing `OpenForms` when no form is open; in that case the box is
        ' shown directly.
        If Application.OpenForms.Count > 0 AndAlso Application.OpenForms(0).InvokeRequired Then
            Return Application.OpenForms(0).Invoke(New Func(Of MsgBoxResult)(Function() Interaction.MsgBox(Prompt, Buttons, Title)))
        End If
        Return Interaction.MsgBox(Prompt, Buttons, Title)
    End Function
End Module
