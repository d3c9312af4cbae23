' Manages spot class files (*.pan) and the pictures they name. Picking a folder in trv_FileMng
' sets d_frmPath, and ShowClasses lists the class files there. Picking a class sets fName and
' fills the spot list through ccSpot, and picking a spot fills the edit panel that btnSave writes
' back. Save, delete and class import and export all rebuild paths such as d_frmPath\fName.pan, so
' a folder and then a class must be chosen first. Other handlers copy whole folders, class files
' and their pictures, and a second pair of trees lists a folder's pictures. Load must run first,
' since it creates the helper objects, fills the area lists from Area.txt and builds every tree.
Imports System.IO
Partial Public Class Spot_Mng
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Created in Load; every spot record read or written by this form goes through it, always with
    ''' a full .pan path.
    ''' </summary>
    Dim ccSpot As cls_MySpot '元件
    ''' <summary>
    ''' Created in Load; supplies the root nodes of all three trees, fills a node when it is
    ''' expanded, and checks the edit panel before a save.
    ''' </summary>
    Dim myPhClass As cls_photo
    ''' <summary>
    ''' Holds what shw_Folders returns only until its nodes are moved into a tree view.
    ''' </summary>
    Dim newNodes As TreeNodeCollection
    ''' <summary>
    ''' The folder chosen in trv_FileMng. It is empty until a node is picked and is emptied again by
    ''' btnReload.
    ''' </summary>
    Public d_frmPath As String
    ''' <summary>
    ''' The folders chosen in the picture source and target trees. btnReload2 empties them.
    ''' </summary>
    Public pic_frmPath As String, pic_toPath As String
    Dim frmPath As String, toPath As String, chkdNodes() As String, myAllDrives() As DriveInfo
    Dim indSlash As Integer
    ''' <summary>
    ''' noRec_Name is put in the spot list when a class has no spots, and the spot handler ignores
    ''' it. str_exMessage1 is matched against exception text in the folder copy handlers.
    ''' </summary>
    Dim noRec_Name As String, msgResult As MsgBoxResult, str_exMessage1 As String
    ''' <summary>
    ''' fName is the picked class without ".pan", and btnDelClass empties it.
    ''' </summary>
    Dim fName As String, statusMsg As String, passFiles As String, percentComplete As Integer
    ''' <summary>
    ''' Filled once by Load; cbo_County_SelectedIndexChanged reads it to fill cbo_City.
    ''' </summary>
    Dim cityList As New Dictionary(Of String, String()) ' 縣市 -> 鄉鎮市區 (Area.txt)
    Private MelbetecMap As String = "MelbetecMap", MelbetecNavi As String = "MelbetecNavi"
    Private MapList As String = "MapList.txt", NaviList As String = "NaviList.txt"

    Public WithEvents fldrBrwsDialog As System.Windows.Forms.FolderBrowserDialog

    ''' <summary>
    ''' The helpers must exist before the Area.txt lists and the trees are built, because both
    ''' reloads at the end call myPhClass.
    ''' </summary>
    Private Sub Spot_Mng_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        myPhClass = New cls_photo
        ccSpot = New cls_MySpot
        myAllDrives = DriveInfo.GetDrives()
        noRec_Name = "(無景點資料)"
        str_exMessage1 = "Could not complete operation since target directory is under source directory."
        statusMsg = lbl_statusMsg.Text
        lbl_chkPath.Text = My.Settings.chkPath
        txt_Loc.Text = My.Settings.exePath
        ' Each line is read as "key:a,b,c". The key "區碼" fills the area code list, and any other
        ' key is a county mapped to its cities. For example, "X:a,b" adds county X with the cities
        ' a and b.
        For Each line As String In File.ReadAllLines(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Area.txt"))
            Dim parts() As String = line.Split(":"c)
            If parts(0) = "區碼" Then
                cbo_AreaCode.Items.AddRange(parts(1).Split(","c))
            Else
                cityList(parts(0)) = parts(1).Split(","c)
                cbo_County.Items.Add(parts(0))
            End If
        Next
        cbo_AreaCode.SelectedIndex = 0
        ' Going from no selection to index 0 raises cbo_County_SelectedIndexChanged, which fills
        ' cbo_City for the first county. So Area.txt must give at least one area code and one
        ' county.
        cbo_County.SelectedIndex = 0
        btnReload_Click(sender, e)
        btnReload2_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Rebuilds the class folder tree from the roots given by shw_Folders, and empties d_frmPath
    ''' and both lists so that no stale class stays selected.
    ''' </summary>
    Private Sub btnReload_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReload.Click
        d_frmPath = ""
        trv_FileMng.Nodes.Clear()
        newNodes = myPhClass.shw_Folders("trv_FileMng")
        ' The nodes are copied out and their collection is cleared before AddRange, because a
        ' TreeNode that still belongs to one collection cannot be added to another tree. An empty
        ' result gives nodes(-1), which is an empty array.
        Dim nodes(newNodes.Count - 1) As TreeNode
        newNodes.CopyTo(nodes, 0)
        newNodes.Clear()
        trv_FileMng.Nodes.AddRange(nodes)
        lsb_spotClass.Items.Clear()
        lsb_spotName.Items.Clear()
    End Sub

    Private Sub trv_FileMng_AfterExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trv_FileMng.AfterExpand
        ' Suspends repainting while myPhClass adds the expanded node's children, so the tree
        ' redraws once.
        trv_FileMng.BeginUpdate()
        myPhClass.AddDirectories(e.Node)
        trv_FileMng.EndUpdate()
    End Sub

    Private Sub trv_FileMng_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trv_FileMng.AfterSelect
        ' The selected folder becomes d_frmPath, which every class and spot action below uses.
        d_frmPath = e.Node.FullPath.Replace("/\", "/")
        ShowClasses()
    End Sub

    ''' <summary>
    ''' Lists the class files of d_frmPath with their ".pan"; the spot list is emptied.
    ''' </summary>
    Public Sub ShowClasses()
        lsb_spotClass.Items.Clear()
        lsb_spotName.Items.Clear()
        ' The folder must exist. The "*.pan" pattern is matched by GetFiles with its three-letter
        ' extension rule, and the list is rebuilt from disk on each call.
        For Each pan As FileInfo In New DirectoryInfo(d_frmPath).GetFiles("*.pan")
            lsb_spotClass.Items.Add(pan.Name)
        Next
    End Sub

    Private Sub lsb_spotClass_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsb_spotClass.SelectedIndexChanged
        If lsb_spotClass.SelectedItem Is Nothing Then Exit Sub
        ' fName is kept for save, delete and spot lookup. These later rebuild the path as
        ' d_frmPath\fName.pan.
        fName = Path.GetFileNameWithoutExtension(lsb_spotClass.SelectedItem.ToString())
        txt_ClassName.Text = fName
        ' With several classes selected, SelectedItem is the lowest selected index, so only that
        ' class's spots are shown.
        upd_spotName(d_frmPath & "\" & lsb_spotClass.SelectedItem)
    End Sub

    Private Sub btn_SelAllClass_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_SelAllClass.Click
        sel_All(btn_SelAllClass, lsb_spotClass)
    End Sub

    Private Sub btn_SelAllName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_SelAllName.Click
        sel_All(btn_SelAllName, lsb_spotName)
    End Sub

    ''' <summary>
    ''' As btn_SelAllPic: the caption "清除全選" clears the list, "全選" selects every item.
    ''' </summary>
    Private Sub sel_All(ByVal btn As Button, ByVal lsb As ListBox)
        ' The caption says what the click will do. With "全選" showing, sel is True, every item is
        ' selected and the caption becomes "清除全選". The next click reverses this. Each SetSelected
        ' raises the list's SelectedIndexChanged, so on the class list the spot list is reloaded
        ' once per item.
        Dim sel As Boolean = (btn.Text <> "清除全選")
        btn.Text = IIf(sel, "清除全選", "全選")
        For i As Integer = 0 To lsb.Items.Count - 1
            lsb.SetSelected(i, sel)
        Next
    End Sub

    Private Sub tbc_Version_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbc_Version.Click
        lbl_VerCont.Text = My.Application.Info.ProductName & " " & My.Application.Info.Version.ToString()
    End Sub

#Region "匯出類別"
    ''' <summary>
    ''' Copies the selected class files from d_frmPath into one chosen folder, asking about names
    ''' already there, and then copies the pictures that those classes use.
    ''' </summary>
    Private Sub btnClassOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClassOut.Click
        Dim selClassCount As Integer
        Dim selClasses As ListBox.SelectedObjectCollection
        Dim i As Integer, r As Integer
        Dim new_p As String
        selClasses = Me.lsb_spotClass.SelectedItems
        selClassCount = selClasses.Count
        r = selClasses.Count - 1
        Dim m As Integer = 0
        Dim chk_toPath As String = ""
        Dim allcps() As String
        ReDim allcps(r)
        If d_frmPath = "" Then
            MsgBox("請先點選欲匯出類別的來源路徑")
            Exit Sub
        End If
        sfDialog.InitialDirectory = "c:\"
        sfDialog.Filter = "景點檔 (*.pan)|*.pan"
        sfDialog.Title = "請選擇您要匯出的儲存位置"
        If selClassCount > 0 Then
            ' The first selected class name is put in as the default file name; only the folder
            ' of the returned path is used.
            sfDialog.FileName = selClasses.Item(0)  '將欲匯出的類別先以預設附加在目的路徑的檔名上
            If sfDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' The target folder is the returned path up to its last separator, whatever file name
                ' was typed. For example, "E:\photoFile\Food.pan" gives "E:\photoFile\", and every
                ' selected class is written there.
                new_p = sfDialog.FileName.Substring(0, sfDialog.FileName.LastIndexOfAny("\/".ToCharArray()) + 1)   '儲存在掌機卡的路徑
                For i = 0 To r
                    ' Collapses a doubled separator. For example, with d_frmPath "D:\" the path
                    ' "D:\\Food.pan" becomes "D:\Food.pan".
                    frmPath = (d_frmPath + "\" + selClasses.Item(i)).Replace("\\", "\")
                    toPath = (new_p + selClasses.Item(i)).Replace("\\", "\")
                    ' A first pass only collects the names that already exist in the target.
                    ' Nothing is copied until the user has seen the full list.
                    If File.Exists(toPath) Then
                        chk_toPath = chk_toPath + vbNewLine + selClasses.Item(i)
                    End If
                Next
                If chk_toPath = "" Then
                    ' No conflicts were found, so File.Copy without overwrite is used. It throws
                    ' if a file appears in the target between the check and the copy.
                    For i = 0 To r
                        frmPath = (d_frmPath + "\" + selClasses.Item(i)).Replace("\\", "\")
                        toPath = (new_p + selClasses.Item(i)).Replace("\\", "\")
                        '匯出未存在的單檔
                        File.Copy(frmPath, toPath)
                        m += 1
                    Next
                    ' m counts copies, so the message names the class when exactly one was
                    ' exported.
                    If m = 1 Then
                        MsgBox("<" & selClasses.Item(0).ToString.Trim & ">類別已匯出成功!")
                    ElseIf m > 1 Then
                        MsgBox("全部類別已匯出成功!")
                    End If
                Else '判斷目的路徑下有無檔名的單檔存在，存在則詢問是否取代原有單檔
                    ' Yes overwrites every conflict, No asks file by file, and Cancel leaves
                    ' before any file or picture is copied.
                    msgResult = MsgBox("是否一次匯出全部選取的類別?" & vbNewLine & "以下類別已存在(已存在的類別將被覆蓋)：" & vbNewLine & chk_toPath, MsgBoxStyle.YesNoCancel)
                    If msgResult = MsgBoxResult.Yes Then '全部相同檔名的單檔都會被取代
                        For i = 0 To r
                            frmPath = (d_frmPath + "\" + selClasses.Item(i)).Replace("\\", "\")
                            toPath = (new_p + selClasses.Item(i)).Replace("\\", "\")
                            ' Copying a file onto itself with overwrite throws, so exporting into
                            ' the source folder copies nothing but is still counted.
                            If Not frmPath.Trim = toPath.Trim Then
                                File.Copy(frmPath, toPath, True)
                            End If
                            m += 1
                        Next
                        If m = 1 Then
                            MsgBox("<" & selClasses.Item(0).ToString.Trim & ">類別已匯出且覆蓋成功!")
                        ElseIf m > 1 Then
                            MsgBox("全部類別已匯出且覆蓋成功!")
                        End If
                    ElseIf msgResult = MsgBoxResult.No Then '同一目錄下，檔名相同的單檔保留不取代
                        ' In this branch each existing file gets its own Yes/No, and files not yet
                        ' in the target are copied with a message each. m is not used here.
                        For i = 0 To r
                            frmPath = (d_frmPath + "\" + selClasses.Item(i)).Replace("\\", "\")
                            toPath = (new_p + selClasses.Item(i)).Replace("\\", "\")
                            If File.Exists(toPath) Then
                                msgResult = MsgBox("<" + selClasses.Item(i) + ">已存在，是否要覆寫原檔案?", MsgBoxStyle.YesNo)
                                If msgResult = MsgBoxResult.Yes Then
                                    If Not frmPath.Trim = toPath.Trim Then
                                        '若檔案已存在，則直接蓋掉
                                        File.Copy(frmPath, toPath, True)
                                    End If
                                    MsgBox("<" + selClasses.Item(i) + ">類別已匯出且覆寫成功!")
                                End If
                            Else
                                '匯出未存在的單檔
                                File.Copy(frmPath, toPath)
                                MsgBox("<" + selClasses.Item(i) + ">類別已匯出成功!")
                            End If
                        Next
                    Else
                        Exit Sub
                    End If
                End If
                ' This runs after every branch above but Cancel, so the pictures of all selected
                ' classes are copied to the same folder.
                For i = 0 To selClasses.Count - 1
                    allcps(i) = selClasses.Item(i).ToString
                Next
                cpy_Pictures(d_frmPath, allcps, new_p)
            End If
        Else
            MsgBox("未選取要匯出的來源類別!")
        End If
    End Sub
#End Region '類別匯出
    ''' <summary>
    ''' Refills the spot list from the .pan file at Path. The parameter hides System.IO.Path inside
    ''' this method.
    ''' </summary>
    Public Sub upd_spotName(ByVal Path As String)
        Dim i As Integer = 0
        Dim c As Integer = 0, s As Integer = 0
        Dim b() As String
        lsb_spotName.Items.Clear()
        ' The list keeps one entry, noRec_Name, when getSpots returns no names.
        b = ccSpot.getSpots(Path)
        If b.Length = 0 Then '如果傳回值不是數字，表示該檔有被使用中，所以就不用更新景點list
            lsb_spotName.Items.Add(noRec_Name)
            Exit Sub
        Else
            c = b.Length - 1
            For i = 0 To c
                ' VB string equality treats Nothing and "" as equal, so both null and empty names
                ' are skipped.
                If b(i) <> Nothing Then
                    ' Sorted keeps the names in alphabetical order no matter what order getSpots
                    ' returns them in.
                    lsb_spotName.Sorted = True
                    btn_UpDown.ImageIndex = 0
                    lsb_spotName.Items.Add(b(i))
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Copies a chosen folder, as a subfolder with the same name, into the folder of the selected
    ''' tree node.
    ''' </summary>
    Private Sub btnDirIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDirIn.Click
        Dim fromPath As String = "", toPath As String = "", enterPath As String = ""
        fldrBrwsDialog.Description = "請選取要匯入的來源檔"
        fldrBrwsDialog.ShowNewFolderButton = False
        Try
            If d_frmPath Is Nothing Or d_frmPath = "" Then
                MsgBox("您未選取要匯入的目的路徑")
                Exit Sub
            Else
                If fldrBrwsDialog.ShowDialog = Windows.Forms.DialogResult.OK Then 'ShowDialog會跳出小視窗傳回DialogResult.OK
                    If fldrBrwsDialog.SelectedPath Is Nothing Or trv_FileMng.SelectedNode Is Nothing Then
                        MsgBox("請正確選取匯入目錄的來源檔及目的路徑!")
                        Exit Sub
                    Else
                        fromPath = fldrBrwsDialog.SelectedPath.Replace("\\", "\")
                        indSlash = fromPath.LastIndexOfAny("\/".ToCharArray())
                        enterPath = fromPath.Substring(indSlash + 1)
                        ' For example, a source of "E:\photoFile" and a selected node of
                        ' "D:\Spots" give "D:\Spots\photoFile".
                        toPath = (trv_FileMng.SelectedNode.FullPath.Replace("/\", "/") & "\" & enterPath).Replace("\\", "\")
                        If fromPath = "" Or toPath = "" Then
                            MsgBox("請正確選取匯入目錄的來源路徑及目的路徑!")
                            Exit Sub
                        End If
                        If Not fromPath = toPath Then
                            If Directory.Exists(fromPath) Then '如果來源目錄存在，才執行複製
                                ' With overwrite, CopyDirectory merges into the existing folder
                                ' and replaces files with the same name. Other files in it stay.
                                If Directory.Exists(toPath) Then '如果目的路徑下有同名的檔案，則詢問要不要取代為選取的檔案
                                    msgResult = MsgBox("目的路徑下已存在" & enterPath & "資料夾，請選擇是否覆蓋原資料夾或取消匯入?", vbOKCancel)
                                    If msgResult = vbOK Then
                                        My.Computer.FileSystem.CopyDirectory(fromPath, toPath, True)
                                        MsgBox(enterPath & "目錄已匯入並覆蓋成功!")
                                    Else
                                        Exit Sub
                                    End If
                                Else
                                    My.Computer.FileSystem.CopyDirectory(fromPath, toPath)
                                    MsgBox(enterPath & "目錄已匯入成功!")
                                End If
                            End If
                        Else
                            MsgBox("匯入目錄的來源路徑和目的路徑相同!")
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ' An exception whose message matches str_exMessage1 gets its own message; any other
            ' is shown as it is.
            If ex.Message = str_exMessage1 Then
                MsgBox("目標目錄在來源目錄底下，請重新選取目錄!")
            Else
                MsgBox(ex.Message)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Copies the folder of the selected tree node, as a subfolder with the same name, into a
    ''' folder chosen in the dialog. Drive roots are refused.
    ''' </summary>
    Private Sub btnDirOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDirOut.Click
        Dim fromPath As String = "", toPath As String = "", enterPath As String = ""
        fldrBrwsDialog.Description = "請選取要匯出的目的路徑" & vbNewLine
        fldrBrwsDialog.Description += "若是要匯至SD卡中，請確認此目錄名稱為<photoFile>，且所有景點檔和圖檔皆包含其中。" & vbNewLine
        fldrBrwsDialog.ShowNewFolderButton = False
        Try
            If d_frmPath Is Nothing Or d_frmPath = "" Then
                MsgBox("您未選取要匯出的來源檔")
                Exit Sub
            End If
            Dim d As New DirectoryInfo(d_frmPath)
            ' A source with the Hidden or System attribute is refused, as drive roots usually
            ' carry these.
            If (d.Attributes And (FileAttributes.Hidden Or FileAttributes.System)) <> 0 Then '這表示來源根目錄是一個SD卡，抓下來的話不能包含系統目錄
                MsgBox("請選取目錄，而非磁碟區，謝謝!")
                Exit Sub
            End If
            Dim myDrv As New DriveInfo(d_frmPath)
            Dim dri As DriveInfo
            ' A source equal to a drive name such as "C:\" is also refused.
            For Each dri In myAllDrives
                If d_frmPath = dri.Name Then
                    MsgBox("請選取目錄，而非磁碟區，謝謝!")
                    Exit Sub
                End If
            Next
            '檢查目的路徑有無選取、來源和目的路徑一不一樣
            If fldrBrwsDialog.ShowDialog = Windows.Forms.DialogResult.OK Then 'ShowDialog會跳出小視窗傳回DialogResult.OK
                If fldrBrwsDialog.SelectedPath Is Nothing Or trv_FileMng.SelectedNode Is Nothing Then
                    MsgBox("請正確選取匯出目錄的來源檔及目的路徑!")
                    Exit Sub
                Else
                    ' The source comes from the selected node rather than d_frmPath.
                    ' trv_FileMng_AfterSelect keeps the two the same.
                    fromPath = trv_FileMng.SelectedNode.FullPath.Replace("\\", "\").Replace("/\", "/")
                    indSlash = fromPath.LastIndexOf("\")
                    enterPath = fromPath.Substring(indSlash + 1)
                    ' For example, the node "D:\Spots\Taipei" with the target "E:\" gives
                    ' "E:\\Taipei", which becomes "E:\Taipei".
                    toPath = (fldrBrwsDialog.SelectedPath & "\" & enterPath).Replace("\\", "\")
                    If fromPath = "" Or toPath = "" Then
                        MsgBox("請正確選取匯出目錄的來源路徑及目的路徑!")
                        Exit Sub
                    End If
                    If Not fromPath = toPath Then
                        If Directory.Exists(fromPath) Then '如果來源目錄存在，才執行複製
                            If Directory.Exists(toPath) Then '如果目的路徑下有同名的檔案，則詢問要不要取代為選取的檔案
                                msgResult = MsgBox("目的路徑下已存在" & enterPath & "資料夾，請選擇是否覆蓋原資料夾或取消匯出?", vbOKCancel)
                                If msgResult = vbOK Then
                                    My.Computer.FileSystem.CopyDirectory(fromPath, toPath, True)
                                    MsgBox(enterPath & "目錄已匯入並覆蓋成功!")
                                Else
                                    Exit Sub '否就離開
                                End If
                            Else
                                My.Computer.FileSystem.CopyDirectory(fromPath, toPath)
                                MsgBox(enterPath & "目錄已匯出成功!")
                            End If
                        End If
                    Else
                        MsgBox("匯出目錄的來源路徑和目的路徑相同!")
                        Exit Sub
                    End If
                End If
            End If
        Catch ex As Exception
            If ex.Message = str_exMessage1 Then
                MsgBox("目標目錄在來源目錄底下，請重新選取目錄!")
            Else
                MsgBox(ex.Message)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Lets the user pick a BMP or JPG anywhere, shows it, and puts only its file name into
    ''' txt_PhotoName.
    ''' </summary>
    Private Sub btnBrwsPic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrwsPic.Click
        Dim fullPicPath As String = "", fullPicName As String = "", picName As String = txt_PhotoName.Text.Trim
        Dim picLoc As String = ""
        ofDialog.InitialDirectory = "c:\"
        ofDialog.Filter = "影像檔 (*.BMP;*.JPG)|*.BMP;*.JPG" '限制開檔檔副檔名
        ofDialog.Title = "請選擇您要瀏覽的圖檔"
        ofDialog.Multiselect = False
        If ofDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            fullPicPath = ofDialog.FileName
            If Not fullPicPath = "" Then
                indSlash = fullPicPath.LastIndexOfAny("\/".ToCharArray())
                fullPicName = (fullPicPath.Substring(indSlash + 1))
                If File.Exists(fullPicPath) Then
                    Try
                        ' ImageLocation keeps the full path. btnSave later copies from it into the
                        ' class folder.
                        Me.pcb_BrwsPic.ImageLocation = fullPicPath
                    Catch ex As Exception
                        ' The box loads at once (WaitOnLoad): a file that is no picture shows the error image.
                        Me.pcb_BrwsPic.Image = Me.pcb_BrwsPic.ErrorImage
                    End Try
                    txt_PhotoName.Text = fullPicName
                End If
            Else
                MsgBox("未選取要瀏覽的圖檔!")
            End If
        End If
        '下面來判斷txt.photoname存不存在於pictureBox，不過已選到檔的話，是不可能不存在於pcb
        If Not pcb_BrwsPic.ImageLocation Is Nothing Then
            picLoc = pcb_BrwsPic.ImageLocation.Trim
            indSlash = picLoc.LastIndexOf("\")
            If Not picLoc = "" And indSlash >= 0 Then
                fullPicName = picLoc.Substring(indSlash + 1)
            End If
        End If
    End Sub

#Region "選取照片"
    ''' <summary>
    ''' Selecting all the text on focus lets typing replace the field. The handlers that follow do
    ''' the same for the other text boxes.
    ''' </summary>
    Private Sub txt_PhotoName_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_PhotoName.GotFocus
        txt_PhotoName.SelectAll()
    End Sub

    ''' <summary>
    ''' Shows the named picture only if it is in d_frmPath. A blank name or a file not found there
    ''' clears the box. The spot handler also calls this method directly.
    ''' </summary>
    Private Sub txt_PhotoName_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_PhotoName.LostFocus
        Dim picName As String = Me.txt_PhotoName.Text.Trim
        Dim picPath As String = "", picLoc As String = ""
        If picName = "" Then
            If Not Me.pcb_BrwsPic.Image Is Nothing Then
                Me.pcb_BrwsPic.Image.Dispose()
                Me.pcb_BrwsPic.Image = Nothing
            End If
        Else
            ' Turns each "\" into the platform separator before the existence check.
            picPath = (Me.d_frmPath & "\" & picName).Replace("\", Path.DirectorySeparatorChar)
            If File.Exists(picPath) Then
                Try
                    pcb_BrwsPic.ImageLocation = picPath
                Catch ex As Exception
                    pcb_BrwsPic.Image = pcb_BrwsPic.ErrorImage
                End Try
            Else
                If Not pcb_BrwsPic.Image Is Nothing Then
                    pcb_BrwsPic.Image.Dispose()
                    pcb_BrwsPic.Image = Nothing
                End If
            End If
        End If
    End Sub
#End Region

    Private Sub txt_Building_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Building.GotFocus
        txt_Building.SelectAll()
    End Sub

    Private Sub txt_ClassName_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_ClassName.GotFocus
        txt_ClassName.SelectAll()
    End Sub

    Private Sub txt_Tel_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Tel.GotFocus
        txt_Tel.SelectAll()
    End Sub

    Private Sub txt_Address_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Address.GotFocus
        txt_Address.SelectAll()
    End Sub

    Private Sub rct_Info_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles rct_Info.GotFocus
    End Sub

    ''' <summary>
    ''' Rebuilds both picture trees from fresh shw_Folders results and empties the chosen source and
    ''' target paths, the shown path and the picture list.
    ''' </summary>
    Private Sub btnReload2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReload2.Click
        pic_frmPath = ""
        pic_toPath = ""
        frmPath = ""
        toPath = ""

        lbl_shwNowPath.Text = ""
        trv_FrmPicMng.Nodes.Clear()
        trv_ToPicMng.Nodes.Clear()

        '資料來源
        newNodes = myPhClass.shw_Folders("trv_FrmPicMng")
        ' The nodes are detached from the returned collection before AddRange, as in btnReload.
        ' The target tree is then built from a second shw_Folders call.
        Dim nodes(newNodes.Count - 1) As TreeNode
        newNodes.CopyTo(nodes, 0)
        newNodes.Clear()
        trv_FrmPicMng.Nodes.AddRange(nodes)

        '資料目的
        newNodes = myPhClass.shw_Folders("trv_ToPicMng")
        newNodes.CopyTo(nodes, 0)
        newNodes.Clear()
        trv_ToPicMng.Nodes.AddRange(nodes)

        lsb_PicFile.Items.Clear()
    End Sub

    Private Sub trv_FrmPicMng_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trv_FrmPicMng.AfterCheck
        Dim PathsIndex As Integer

        PathsIndex = chkdNodes.Length
    End Sub

    Private Sub trv_FrmPicMng_AfterExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trv_FrmPicMng.AfterExpand
        trv_FrmPicMng.BeginUpdate()
        '傳來源節點過去
        myPhClass.AddDirectories(e.Node)
        trv_FrmPicMng.EndUpdate()
    End Sub

    Private Sub trv_FrmPicMng_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trv_FrmPicMng.AfterSelect
        ' The source folder is both stored and listed. lbl_shwNowPath shows the same path.
        Me.pic_frmPath = e.Node.FullPath.Replace("/\", "/")
        Me.ShowPics(e.Node.FullPath.Replace("/\", "/"))
        Me.lbl_shwNowPath.Text = pic_frmPath
    End Sub

    Private Sub trv_ToPicMng_AfterExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trv_ToPicMng.AfterExpand
        trv_ToPicMng.BeginUpdate()
        '傳目的節點過去
        myPhClass.AddDirectories(e.Node)
        trv_ToPicMng.EndUpdate()
    End Sub

    Private Sub btn_SelAllPic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_SelAllPic.Click
        Dim i As Integer = 0

        ' Each SetSelected raises lsb_PicFile_SelectedIndexChanged, which rewrites the caption.
        ' With three items, selecting them shows "全選" until the third, which restores "清除全選", so
        ' the caption ends as set here.
        If Me.btn_SelAllPic.Text = "清除全選" Then
            '清除所有選擇
            Me.btn_SelAllPic.Text = "全選"
            For i = 0 To Me.lsb_PicFile.Items.Count - 1
                Me.lsb_PicFile.SetSelected(i, False)
            Next
        Else
            '全選
            Me.btn_SelAllPic.Text = "清除全選"
            For i = 0 To Me.lsb_PicFile.Items.Count - 1
                Me.lsb_PicFile.SetSelected(i, True)
            Next
        End If
    End Sub

    Private Sub trv_ToPicMng_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trv_ToPicMng.AfterSelect
        ' The target folder is only stored here. Picking it does not list anything.
        Me.pic_toPath = e.Node.FullPath.Replace("/\", "/")
    End Sub

    Private Sub lsb_PicFile_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsb_PicFile.SelectedIndexChanged
        Dim selCount As Integer
        Dim selPics As ListBox.SelectedObjectCollection
        selPics = Me.lsb_PicFile.SelectedItems
        selCount = selPics.Count
        ' The caption tracks whether every item is selected. An empty list gives 0 = 0, so it
        ' shows "清除全選".
        If Me.lsb_PicFile.Items.Count = selCount Then
            Me.btn_SelAllPic.Text = "清除全選"
        Else
            Me.btn_SelAllPic.Text = "全選"
        End If
    End Sub

    ''' <summary>
    ''' Lists the *.jpg and *.bmp file names of the folder, as btnCheck looks for them.
    ''' </summary>
    Public Sub ShowPics(ByVal folder As String)
        lsb_PicFile.Items.Clear()
        ' All JPG names are listed before all BMP names. The folder must exist.
        For Each pattern As String In New String() {"*.jpg", "*.bmp"}
            For Each pic As FileInfo In New DirectoryInfo(folder).GetFiles(pattern)
                lsb_PicFile.Items.Add(pic.Name)
            Next
        Next
    End Sub

    ' 清除解壓縮(1)或傳送至SD卡(2)的結果
    Public Sub del_Info(ByVal n As Integer)
        ' 1 clears the first group of labels, and any other value clears the second group.
        If n = 1 Then
            lbl_desPath.Text = "" : lbl_FileCnt.Text = "" : lbl_Correct.Text = ""
        Else
            lbl_SDPath.Text = "" : lbl_SDFileCnt.Text = "" : lbl_SDInfo.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Copies the pictures that the spots of the class files use from fromFolder to toFolder. A
    ''' picture already there is kept and a missing one is skipped.
    ''' </summary>
    Public Sub cpy_Pictures(ByVal fromFolder As String, ByVal classFiles() As String, ByVal toFolder As String)
        Dim srcPhoto As String, desPhoto As String
        ' Used after a class export and after a class import. Each class file is read at
        ' fromFolder\classFile, so it must already exist there.
        For Each classFile As String In classFiles
            For Each photo As String In ccSpot.getPhotos(fromFolder & "\" & classFile)
                srcPhoto = fromFolder & "\" & photo
                desPhoto = toFolder & "\" & photo
                ' And does not short-circuit, so File.Exists also runs for an empty name.
                If photo <> "" And File.Exists(srcPhoto) And Not File.Exists(desPhoto) Then
                    File.Copy(srcPhoto, desPhoto)
                End If
            Next
        Next
    End Sub

#Region "景點內容"
    ''' <summary>
    ''' Loads the chosen spot from d_frmPath\fName.pan into the edit panel. The placeholder entry is
    ''' ignored.
    ''' </summary>
    Private Sub lsb_spotName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsb_spotName.SelectedIndexChanged
        If lsb_spotName.SelectedItem Is Nothing OrElse lsb_spotName.SelectedItem = noRec_Name Then Exit Sub
        Dim spot As cls_MySpot.panSpot = ccSpot.getSpotDetails(d_frmPath & "\" & fName & ".pan", lsb_spotName.SelectedItem)
        txt_Building.Text = ccSpot.toText(spot.nBuilding)
        txt_PhotoName.Text = ccSpot.toText(spot.nPhoto)
        ' Runs the photo lookup at once, so the picture changes with the spot without a focus
        ' change.
        txt_PhotoName_LostFocus(sender, e)
        txt_ClassName.Text = ccSpot.toText(spot.nClass)
        ' FindStringExact gives -1 for a value not in the list, and Math.Max turns that into 0,
        ' the first entry.
        cbo_AreaCode.SelectedIndex = Math.Max(0, cbo_AreaCode.FindStringExact(ccSpot.toText(spot.nAreaCode)))
        txt_Tel.Text = ccSpot.toText(spot.nTel)
        ' County must be set before City. Changing the county refills cbo_City, which would wipe a
        ' city chosen earlier.
        cbo_County.SelectedIndex = Math.Max(0, cbo_County.FindStringExact(ccSpot.toText(spot.nCounty)))
        cbo_City.SelectedIndex = Math.Max(0, cbo_City.FindStringExact(ccSpot.toText(spot.nCity)))
        txt_Address.Text = ccSpot.toText(spot.nAddress)
        rct_Info.Text = ccSpot.toText(spot.nInfo)
        ' Longitude goes to nud_1 to nud_3 and latitude to nud_4 to nud_6. get_Degrees reads them
        ' back in the same order.
        set_Degrees(spot.Longi, nud_1, nud_2, nud_3)
        set_Degrees(spot.Lati, nud_4, nud_5, nud_6)
    End Sub

    ''' <summary>
    ''' Splits degrees into degrees, minutes and seconds (two decimals), as get_Degrees joins them.
    ''' A value outside a box's range is held at its bound.
    ''' </summary>
    Private Sub set_Degrees(ByVal degrees As Double, ByVal nudDeg As NumericUpDown, ByVal nudMin As NumericUpDown, ByVal nudSec As NumericUpDown)
        ' The value is rounded to hundredths of a second first. For example, 25.0375 gives
        ' 90135.00 seconds, which is 25 degrees, 2 minutes (135 / 60 = 2.25, truncated) and 15
        ' seconds.
        Dim sec As Decimal = CDec(Math.Round(degrees * 3600, 2))
        ' Decimal Mod keeps the dividend's sign. So -0.5 gives 0, -30 and 0, and the -30 is then
        ' held at the minute box's Minimum.
        Dim parts() As Decimal = {Decimal.Truncate(sec / 3600), Decimal.Truncate((sec Mod 3600) / 60), sec Mod 60}
        Dim nuds() As NumericUpDown = {nudDeg, nudMin, nudSec}
        For i As Integer = 0 To 2
            nuds(i).Value = Math.Min(nuds(i).Maximum, Math.Max(nuds(i).Minimum, parts(i)))
            ' The Text too: a box that clr_Panel emptied keeps its Value, and setting the same Value shows nothing.
            nuds(i).Text = nuds(i).Value.ToString("F" & nuds(i).DecimalPlaces)
        Next
    End Sub

    ''' <summary>
    ''' Joins the three boxes into decimal degrees. For example, 25, 2 and 15 give 25 + 2/60 +
    ''' 15/3600 = 25.0375.
    ''' </summary>
    Private Function get_Degrees(ByVal nudDeg As NumericUpDown, ByVal nudMin As NumericUpDown, ByVal nudSec As NumericUpDown) As Double
        ' What the boxes show: Value need not hold the digits just typed yet.
        Return Val(nudDeg.Text) + Val(nudMin.Text) / 60 + Val(nudSec.Text) / 3600
    End Function

    ''' <summary>
    ''' Writes the edit panel to d_frmPath\fName.pan. It replaces the spot with the same name after
    ''' asking, or adds a new one, and then refreshes the spot list.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If (d_frmPath = "") Or (fName = "") Then
            MsgBox("請先點選欲儲存景點的路徑與類別")
            Return
        End If
        Dim spotName As String = txt_Building.Text.Trim(), picName As String = txt_PhotoName.Text.Trim()
        Dim longi As Double = get_Degrees(nud_1, nud_2, nud_3), lati As Double = get_Degrees(nud_4, nud_5, nud_6)
        ' When checkPhoto returns False, nothing is written.
        If Not myPhClass.checkPhoto(picName, spotName, txt_ClassName.Text.Trim(), cbo_AreaCode.Text, txt_Tel.Text.Trim(), _
                                    cbo_County.Text, cbo_City.Text, txt_Address.Text.Trim(), rct_Info.Text, longi.ToString(), lati.ToString()) Then
            Return
        End If

        Dim spot As New cls_MySpot.panSpot
        ' Initialize must run before the Length reads below. Each field's length is the width that
        ' toField fits its text to.
        spot.Initialize()
        spot.nBuilding = ccSpot.toField(spotName, spot.nBuilding.Length)
        spot.nPhoto = ccSpot.toField(picName, spot.nPhoto.Length)
        spot.nClass = ccSpot.toField(txt_ClassName.Text.Trim(), spot.nClass.Length)
        spot.nAreaCode = ccSpot.toField(cbo_AreaCode.Text, spot.nAreaCode.Length)
        spot.nTel = ccSpot.toField(txt_Tel.Text.Trim(), spot.nTel.Length)
        spot.nCounty = ccSpot.toField(cbo_County.Text, spot.nCounty.Length)
        spot.nCity = ccSpot.toField(cbo_City.Text, spot.nCity.Length)
        spot.nAddress = ccSpot.toField(txt_Address.Text.Trim(), spot.nAddress.Length)
        spot.nInfo = ccSpot.toField(rct_Info.Text, spot.nInfo.Length)
        spot.Longi = longi
        spot.Lati = lati

        Dim panFile As String = d_frmPath & "\" & fName & ".pan"
        ' Only a location above 0 counts as existing. Any other value adds a new record.
        Dim loc As Integer = ccSpot.getBldgLoc(panFile, spotName)
        If loc > 0 Then
            If MsgBox("<" & spotName & ">已存在，是否要覆寫原景點資料?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Return
            ccSpot.modify(loc, panFile, spot, True)
        Else
            ccSpot.Add(panFile, spot, True)
        End If

        ' 從其他資料夾選取的圖檔複製到景點檔所在的資料夾
        Dim srcPhoto As String = pcb_BrwsPic.ImageLocation, desPhoto As String = d_frmPath & "\" & picName
        ' The browsed picture is copied only if its file name still matches the name typed. For
        ' example, browsing "E:\pics\a.jpg" with "a.jpg" typed copies it when the folder lacks it,
        ' while "b.jpg" typed copies nothing. A Nothing ImageLocation makes File.Exists return
        ' False.
        If picName <> "" AndAlso File.Exists(srcPhoto) AndAlso Path.GetFileName(srcPhoto) = picName AndAlso Not File.Exists(desPhoto) Then
            File.Copy(srcPhoto, desPhoto)
        End If
        upd_spotName(panFile)
        MsgBox("<" & spotName & ">景點資料已儲存成功!")
    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        ' The user is asked only when ifAnyValue reports a filled field. An empty panel is cleared
        ' straight away.
        If myPhClass.ifAnyValue(txt_Building.Text.Trim(), cbo_AreaCode.SelectedIndex, txt_Tel.Text.Trim(), cbo_County.SelectedIndex, _
                                cbo_City.SelectedIndex, txt_Address.Text.Trim()) Then
            If MsgBox("是否確定要清除<分類名稱>以外的資料?", MsgBoxStyle.OkCancel) <> MsgBoxResult.Ok Then Return
        End If
        clr_Panel()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' Deletes the spot whose name is in the building box, even if it is not selected in the
        ' list.
        del_Spots(New String() {txt_Building.Text.Trim()})
    End Sub

    Private Sub btnDelName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelName.Click
        ' With nothing selected the array is empty, and del_Spots reports that.
        Dim names(lsb_spotName.SelectedItems.Count - 1) As String
        lsb_spotName.SelectedItems.CopyTo(names, 0)
        del_Spots(names)
    End Sub

    ''' <summary>
    ''' Removes the named spots from the selected class file after asking.
    ''' </summary>
    Private Sub del_Spots(ByVal names() As String)
        Dim panFile As String = d_frmPath & "\" & fName & ".pan"
        If (d_frmPath = "") Or (fName = "") Then
            MsgBox("請先點選欲刪除景點的路徑與類別")
            Return
        End If
        ' An empty array, or a first name that is blank, stops before the confirmation.
        If names.Length = 0 OrElse names(0) = "" Then
            MsgBox("未選取要刪除的景點資料!")
            Return
        End If
        If MsgBox("是否刪除以下景點資料?" & vbCrLf & String.Join(vbCrLf, names), MsgBoxStyle.OkCancel) <> MsgBoxResult.Ok Then Return
        For Each spotName As String In names
            ' Each name is looked up just before its delete. A name not found (location 0 or less)
            ' is skipped with no message.
            Dim loc As Integer = ccSpot.getBldgLoc(panFile, spotName)
            If loc > 0 Then ccSpot.delete(loc, panFile)
        Next
        ' The list is refreshed once, after all deletes.
        upd_spotName(panFile)
    End Sub

    Private Sub cbo_County_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo_County.SelectedIndexChanged
        cbo_City.Items.Clear()
        ' The "------" entry always comes first. A county not in cityList leaves only that entry,
        ' and index 0 selects it.
        cbo_City.Items.Add("------")
        If cityList.ContainsKey(cbo_County.Text) Then cbo_City.Items.AddRange(cityList(cbo_County.Text))
        cbo_City.SelectedIndex = 0
    End Sub
#End Region

#Region "類別"
    Private Sub btnAddClass_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddClass.Click
        If d_frmPath = "" Then
            MsgBox("請先點選欲新增類別的路徑")
            Return
        End If
        ' InputBox returns "" on Cancel, so Cancel and a blank name both leave here.
        Dim newClass As String = InputBox("請輸入新的類別名稱", "新增類別").Trim()
        If newClass = "" Then Return
        If File.Exists(d_frmPath & "\" & newClass & ".pan") Then
            MsgBox("<" & newClass & ">類別已存在!")
            Return
        End If
        ' File.Create opens a stream. It is disposed at once so the new empty class file is not
        ' held open.
        File.Create(d_frmPath & "\" & newClass & ".pan").Dispose()
        ShowClasses()
    End Sub

    Private Sub btnDelClass_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelClass.Click
        Dim selClasses As ListBox.SelectedObjectCollection = lsb_spotClass.SelectedItems
        If selClasses.Count = 0 Then
            MsgBox("未選取要刪除的類別!")
            Return
        End If
        Dim names(selClasses.Count - 1) As String
        selClasses.CopyTo(names, 0)
        If MsgBox("是否刪除以下類別?(圖檔不會刪除)" & vbNewLine & String.Join(vbNewLine, names), MsgBoxStyle.OkCancel) <> MsgBoxResult.Ok Then Return
        For Each panName As String In names
            File.Delete(d_frmPath & "\" & panName)
        Next
        ' fName is emptied so that save and delete demand a class again. ShowClasses also empties
        ' both lists.
        fName = ""
        ShowClasses()
    End Sub

    Private Sub btnClassIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClassIn.Click
        If d_frmPath = "" Then
            MsgBox("請先點選欲匯入類別的目的路徑")
            Return
        End If
        ofDialog.Filter = "景點檔 (*.pan)|*.pan"
        ofDialog.Title = "請選擇您要匯入的類別"
        ofDialog.Multiselect = True
        If ofDialog.ShowDialog() <> Windows.Forms.DialogResult.OK Then Return

        ' ConvertAll keeps the order, so names(i) matches ofDialog.FileNames(i) in the loop below.
        Dim names() As String = Array.ConvertAll(ofDialog.FileNames, Function(f) Path.GetFileName(f))
        Dim chk_toPath As String = ""
        For Each panName As String In names
            If File.Exists(d_frmPath & "\" & panName) Then chk_toPath = chk_toPath & vbNewLine & panName
        Next
        ' Without conflicts the result stays Yes, so every file is copied with overwrite and no
        ' question is asked.
        msgResult = MsgBoxResult.Yes
        If chk_toPath <> "" Then
            msgResult = MsgBox("是否一次匯入全部選取的類別?" & vbNewLine & "以下類別已存在(已存在的類別將被覆蓋)：" & chk_toPath, MsgBoxStyle.YesNoCancel)
            If msgResult = MsgBoxResult.Cancel Then Return
        End If
        For i As Integer = 0 To names.Length - 1
            toPath = d_frmPath & "\" & names(i)
            ' After a No, each file that already exists gets its own question, and a second No
            ' skips only that file.
            If msgResult = MsgBoxResult.No AndAlso File.Exists(toPath) AndAlso _
                MsgBox("<" + names(i) + ">已存在，是否要覆寫原檔案?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Continue For
            ' 來源與目的相同的檔案不複製
            If New FileInfo(ofDialog.FileNames(i)).FullName <> New FileInfo(toPath).FullName Then File.Copy(ofDialog.FileNames(i), toPath, True)
        Next
        ' Pictures are read from the folder of the first chosen file. The dialog picks all files
        ' from one folder.
        cpy_Pictures(Path.GetDirectoryName(ofDialog.FileNames(0)), names, d_frmPath)
        ShowClasses()
        MsgBox("類別已匯入成功!")
    End Sub
#End Region

End Class
