' Exports chosen picture files or a whole folder from pic_frmPath to pic_toPath, deletes chosen
' pictures, marks which pictures in a folder are unused, and moves focus through six numeric entry
' boxes. Each export or delete handler first calls a matching chk_ function, which shows a message
' and returns False to stop the handler. The handlers share the form-level fields pic_frmPath,
' pic_toPath, frmPath, toPath, msgResult and myPhClass, and they overwrite frmPath and toPath for
' each item they process. The nud handlers pass focus from nud_1 to nud_6 once a box holds a value
' in its accepted range, and clr_Panel blanks all six boxes together with the other spot fields.
Partial Public Class Spot_Mng
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Its Text is the folder that btnCheck_Click scans, and it is also the folder that
    ''' lsb_UnusedPics_SelectedIndexChanged joins to a file name to build the preview path.
    ''' </summary>
    Friend WithEvents lbl_chkPath As System.Windows.Forms.Label

    ''' <summary>
    ''' Runs in two passes. The first pass only gathers the selected names whose target file already
    ''' exists. If there are none, every file is copied straight across. Otherwise a Yes/No/Cancel
    ''' box decides: Yes overwrites all the files, No asks about each existing file in turn, and
    ''' Cancel copies nothing.
    ''' </summary>
    Private Sub btnSaveFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveFile.Click
        Dim myListItems As ListBox.SelectedObjectCollection = Me.lsb_PicFile.SelectedItems
        Dim PicsCount As Integer = myListItems.Count
        Dim ind As Integer = myListItems.Count - 1
        Dim i As Integer = 0
        Dim PicName, PicNames As String
        PicNames = ""
        PicName = ""

        If chk_SaveFile() = False Then
            Exit Sub
        End If

        ' This pass copies nothing, so choosing Cancel later leaves the destination folder
        ' unchanged.
        For i = 0 To ind
            ' Replace collapses a doubled separator that appears when the folder path already ends
            ' in a backslash. For example, "C:\" + "\" + "a.jpg" gives "C:\\a.jpg", which becomes
            ' "C:\a.jpg".
            frmPath = (pic_frmPath + "\" + myListItems.Item(i)).Replace("\\", "\")
            toPath = (pic_toPath + "\" + myListItems.Item(i)).Replace("\\", "\")
            If System.IO.File.Exists(toPath) Then
                PicName += (vbCrLf + myListItems.Item(i))
            End If
        Next
        If PicName = "" Then

            For i = 0 To ind
                frmPath = (pic_frmPath + "\" + myListItems.Item(i)).Replace("\\", "\")
                toPath = (pic_toPath + "\" + myListItems.Item(i)).Replace("\\", "\")
                ' Copy without the overwrite flag throws if the target exists. This branch is
                ' reached only when the first pass found no existing target.
                System.IO.File.Copy(frmPath, toPath)

            Next
            MsgBox("選取的檔案已匯出成功!")

        Else

            msgResult = _
                MsgBox("是否一次匯出全部選取的檔案?" & vbCrLf & "以下檔案已存在(已存在的檔案將被覆蓋)：" & vbCrLf & PicName, MsgBoxStyle.YesNoCancel)

            If msgResult = MsgBoxResult.Yes Then

                For i = 0 To ind
                    frmPath = (pic_frmPath + "\" + myListItems.Item(i)).Replace("\\", "\")
                    toPath = (pic_toPath + "\" + myListItems.Item(i)).Replace("\\", "\")
                    ' Skips the copy when the source and target strings are equal, which happens
                    ' when the two folders are the same, since copying a file onto itself would
                    ' change nothing.
                    If frmPath.Trim() <> toPath.Trim() Then
                        System.IO.File.Copy(frmPath, toPath, True)
                    End If
                Next
                MsgBox("選取的檔案已匯出且覆蓋成功!")
            ElseIf msgResult = MsgBoxResult.No Then

                ' In this branch each existing target gets its own Yes/No prompt, while missing
                ' targets are copied without asking. Every copy is confirmed with its own message
                ' box.
                For i = 0 To ind
                    frmPath = (pic_frmPath + "\" + myListItems.Item(i)).Replace("\\", "\")
                    toPath = (pic_toPath + "\" + myListItems.Item(i)).Replace("\\", "\")
                    If System.IO.File.Exists(toPath) Then
                        msgResult = MsgBox((myListItems.Item(i) + "已存在，是否要覆寫原檔案?"), MsgBoxStyle.YesNo)

                        If msgResult = MsgBoxResult.Yes Then
                            If frmPath.Trim() <> toPath.Trim() Then
                                System.IO.File.Copy(frmPath, toPath, True)
                            End If
                            MsgBox((myListItems.Item(i) + "檔案已覆寫成功!"))
                        End If
                    Else
                        System.IO.File.Copy(frmPath, toPath)
                        MsgBox((myListItems.Item(i) + "檔案已匯出成功!"))
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Checks the source folder, then the destination folder, then whether any file is selected.
    ''' The first check that fails shows its message and returns False, and True is returned only
    ''' when all three pass.
    ''' </summary>
    Public Function chk_SaveFile() As Boolean
        Dim myListItems As ListBox.SelectedObjectCollection = Me.lsb_PicFile.SelectedItems
        Dim PicsCount As Integer = myListItems.Count
        Dim ind As Integer = myListItems.Count - 1
        chk_SaveFile = True
        If pic_frmPath = "" Then
            MsgBox("請選取檔案要匯出的來源路徑(資料夾)")
            chk_SaveFile = False
        ElseIf pic_toPath = "" Then
            MsgBox("請選取檔案要匯出的目的路徑(資料夾)")
            chk_SaveFile = False
        ElseIf PicsCount = 0 Then
            MsgBox("請選取要匯出的檔案")
            chk_SaveFile = False
        Else
            ' The function name still holds True here, so this returns True.
            Return chk_SaveFile
        End If
    End Function

    '************************************ 匯出路徑上按鈕 ***********************************
    '********************* 說明：
    '1.呼叫 chk_SaveDir 函式，檢查來源路徑是否存在，並將匯出路徑+目錄名，若存在則問是否要覆寫，
    '並匯出檔案，或取消。不存在即直接匯出。
    '***************************************************************************

    Private Sub btnSaveDir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveDir.Click
        Dim toDir, strTitle As String
        toDir = ""
        strTitle = ""
        If Me.chk_SaveDir = False Then
            Exit Sub
        End If

        '************** 取得來源筆數資料夾的後面名稱(目錄名) **************
        indSlash = pic_frmPath.LastIndexOf("\")
        ' Uses the text after the last backslash as the folder name. For example, "D:\Pics\Taipei"
        ' gives "Taipei", so toPath becomes pic_toPath + "\Taipei". With no backslash, indSlash is
        ' -1 and Substring(0) keeps the whole path.
        toDir = pic_frmPath.Substring(indSlash + 1)
        Me.frmPath = pic_frmPath
        Me.toPath = pic_toPath + "\" + toDir

        ' When the target folder already exists, the user must confirm an overwrite, and identical
        ' source and target paths are refused.
        If System.IO.Directory.Exists(toPath) Then
            If frmPath <> toPath Then
                msgResult = MsgBox(String.Concat("目的路徑中", strTitle, "目錄已存在，是否選擇匯出並覆蓋?"), _
                                   MsgBoxStyle.OkCancel)
                If msgResult = MsgBoxResult.Ok Then
                    ' Applies myPhClass.set_DirAttribute to the existing target before
                    ' CopyDirectory writes into it.
                    myPhClass.set_DirAttribute(toPath)
                    ' With overwrite True, CopyDirectory merges into the existing folder and
                    ' replaces files that have the same names.
                    My.Computer.FileSystem.CopyDirectory(frmPath, toPath, True)
                    MsgBox(toDir + "目錄已匯出且覆蓋成功!")
                ElseIf msgResult = MsgBoxResult.Cancel Then
                    Exit Sub
                End If
            Else
                MsgBox("匯出目錄的來源路徑和目的路徑相同!")
                Exit Sub
            End If

        Else
            ' The target does not exist here, so CopyDirectory creates it, and the overwrite flag
            ' is not needed.
            My.Computer.FileSystem.CopyDirectory(frmPath, toPath)
            MsgBox(toDir & "目錄已匯出成功!")
        End If
    End Sub
    ''' <summary>
    ''' Collects the FullPath of checked nodes, looking only at the given collection and not at
    ''' their children. The array starts with one slot and gains a new slot after each fill, so it
    ''' always ends with one unset element. For example, two checked nodes give a length of 3 with
    ''' the last element Nothing, and no checked nodes give a length of 1.
    ''' </summary>
    Public Function get_chkdNodePaths(ByVal trNodes As TreeNodeCollection)
        Dim chkdPathsScope As String() = New String(0) {}

        For Each trnd As TreeNode In trNodes
            If trnd.Checked Then
                chkdPathsScope(chkdPathsScope.Length - 1) = trnd.FullPath
                ReDim Preserve chkdPathsScope(chkdPathsScope.Length)
            End If
        Next
        Return chkdPathsScope
    End Function

    ''' <summary>
    ''' Uses the same source and destination checks as chk_SaveFile, then refuses a source that is a
    ''' drive root. The source must also have attributes exactly equal to Directory.
    ''' </summary>
    Public Function chk_SaveDir() As Boolean
        chk_SaveDir = True
        If pic_frmPath = "" Then
            MsgBox("請選取檔案要匯出的來源路徑(資料夾)")
            chk_SaveDir = False
        ElseIf pic_toPath = "" Then
            MsgBox("請選取檔案要匯出的目的路徑(資料夾)")
            chk_SaveDir = False
        Else
            Dim myDirInfo As System.IO.DirectoryInfo = New System.IO.DirectoryInfo(pic_frmPath)
            ' Compares the whole attribute value by equality rather than testing one bit. A folder
            ' that also carries a flag such as ReadOnly or Hidden fails here and gets the drive
            ' message.
            If myDirInfo.Attributes <> System.IO.FileAttributes.Directory Then
                MsgBox("請選取目錄，而非磁碟區，謝謝!")
                chk_SaveDir = False
            Else
                ' Compares the source with each drive Name, such as "C:\", so selecting a drive
                ' root is refused.
                For Each siDrive As System.IO.DriveInfo In myAllDrives
                    If pic_frmPath = siDrive.Name Then
                        MsgBox("請選取目錄，而非磁碟區，謝謝!")
                        chk_SaveDir = False
                        Exit Function
                    End If
                Next
                Return chk_SaveDir
            End If
        End If
    End Function

    ''' <summary>
    ''' Asks for confirmation first, then validates. For each selected file, a missing file is
    ''' listed, and an existing file has ReadOnly cleared and is then deleted. Finally the file list
    ''' is reloaded for the selected tree node.
    ''' </summary>
    Private Sub btnDelPic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelPic.Click
        Dim myListItems As ListBox.SelectedObjectCollection = Me.lsb_PicFile.SelectedItems
        Dim PicsCount As Integer = myListItems.Count
        Dim ind As Integer = myListItems.Count - 1
        Dim i As Integer = 0
        Dim PicName, PicNames As String
        PicNames = ""
        PicName = ""

        msgResult = MsgBox("是否刪除已選取的檔案?", MsgBoxStyle.OkCancel)
        If msgResult = MsgBoxResult.Ok Then
            If chk_DelFile() = False Then
                Exit Sub
            Else

                For i = 0 To ind
                    PicName = (pic_frmPath + "\" + myListItems.Item(i))
                    If System.IO.File.Exists(PicName) = False Then
                        PicNames += (vbCrLf + myListItems.Item(i))
                    Else
                        ' Clears ReadOnly first because File.Delete throws
                        ' UnauthorizedAccessException on a read-only file.
                        System.IO.File.SetAttributes(PicName, System.IO.File.GetAttributes(PicName) And Not System.IO.FileAttributes.ReadOnly)
                        System.IO.File.Delete(PicName)
                    End If
                Next
                If PicNames <> "" Then
                    msgResult = MsgBox("下列檔案不存在：" & vbCrLf & PicNames, MsgBoxStyle.OkCancel)
                Else
                    MsgBox("選取的檔案已刪除成功!")
                End If
                ' Reloads the list through ShowPics using the selected node's path, so
                ' trv_FrmPicMng must have a selected node at this point.
                ShowPics(trv_FrmPicMng.SelectedNode.FullPath.Replace("/\", "/"))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Unlike chk_SaveFile, this adds every failing message to one box instead of stopping at the
    ''' first. It returns False if any check failed.
    ''' </summary>
    Public Function chk_DelFile()
        Dim myListItems As ListBox.SelectedObjectCollection = Me.lsb_PicFile.SelectedItems
        Dim PicsCount As Integer = myListItems.Count
        Dim ind As Integer = myListItems.Count - 1
        Dim cNamePic As String = ""

        chk_DelFile = True

        If pic_frmPath = "" Then cNamePic += "請選取刪除檔案的來源路徑(資料夾)" & vbCrLf
        If PicsCount = 0 Then cNamePic += "請選取要刪除的檔案" & vbCrLf

        If cNamePic <> "" Then
            chk_DelFile = False
            MsgBox(cNamePic)
        End If
    End Function

    ''' <summary>
    ''' Lists the top-level .jpg and .bmp files of the lbl_chkPath folder. Each name that
    ''' myPhClass.IsPicUsed reports as unused gets a leading "*", and the names are joined with CRLF
    ''' and then split back into list items.
    ''' </summary>
    Private Sub btnCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheck.Click
        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim k As Integer = 0
        i = 0    'this is empty for loop-Indicator
        j = 0    'this is inner for loop-Indicator
        Dim chkPath As String = ""
        Dim picPatterns() As String = {"*.jpg", "*.bmp"}
        Dim str As String = ""
        chkPath = lbl_chkPath.Text.Trim()
        If chkPath = "" Then
            MsgBox("請先選擇您的資料夾!")
            Exit Sub
        ElseIf Not System.IO.Directory.Exists(chkPath) Then
            MsgBox(String.Concat("目錄<", chkPath, ">不存在!"))
            Exit Sub
        Else
            Dim myDir As System.IO.DirectoryInfo = New System.IO.DirectoryInfo(chkPath)
            For i = 0 To picPatterns.Length - 1
                Dim myFiles As System.IO.FileInfo() = myDir.GetFiles(picPatterns(i))
                For j = 0 To myFiles.Length - 1
                    If myPhClass.IsPicUsed(myFiles(j).Name, chkPath) = False Then
                        str = str + "*" + myFiles(j).Name + vbCrLf
                    Else
                        str = str + myFiles(j).Name + vbCrLf
                    End If
                Next j
            Next i
            '*********** 把所有未使用的照片寫入list ***********
            Dim st() As String = str.Trim().Split(New Char() {Chr(13)})
            lsb_UnusedPics.Items.Clear()
            ' Splitting on CR alone leaves the LF at the start of each later piece, so each item
            ' is trimmed. For example, "a.jpg" CRLF "*b.bmp" yields "a.jpg" and "*b.bmp". If the
            ' folder holds no matching files, the list gets a single empty item.
            For k = 0 To st.Length - 1
                lsb_UnusedPics.Items.Add(st(k).Trim())
            Next
        End If
    End Sub

    ''' <summary>
    ''' Has no Handles clause, so it runs only where it is wired up elsewhere. On each call it
    ''' draws, in red, every item whose first character is "*", stacking them from the top one
    ''' ItemHeight apart, since itemTop starts at 0. It also switches the list to owner-draw and
    ''' sets ItemHeight to the font height plus 10.
    ''' </summary>
    Sub lsb_UnusedPics_DrawItem(ByVal sender As Object, ByVal e As DrawItemEventArgs)
        Dim g As Graphics = e.Graphics
        Dim lb As ListBox
        lb = sender
        Dim myFont As New Font("Times", 10)
        Dim j As Integer
        Dim itemTop As Single
        lsb_UnusedPics.DrawMode = DrawMode.OwnerDrawFixed
        lb.ItemHeight = CInt(myFont.GetHeight(g)) + 10
        For j = 0 To lb.Items.Count - 1
            ' An index of 0 means the first character is the star that btnCheck_Click adds to
            ' unused pictures.
            If lb.Items.Item(j).ToString().IndexOf("*") = 0 Then
                g.DrawString(lb.Items.Item(j).ToString(), myFont, Brushes.Red, 0, itemTop)
                itemTop += lb.ItemHeight
            End If
        Next
        myFont.Dispose()
    End Sub

    ''' <summary>
    ''' Removes the star and trims the item to get the bare file name, joins it to the checked
    ''' folder, and hands the path to the PictureBox to load.
    ''' </summary>
    Private Sub lsb_UnusedPics_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsb_UnusedPics.SelectedIndexChanged
        Dim chkPath, showPicName As String
        chkPath = ""
        If Me.lsb_UnusedPics.SelectedItem Is Nothing Then Exit Sub
        showPicName = Me.lsb_UnusedPics.SelectedItem.ToString.Replace("*", "").Trim
        Dim filesRealname As String = ""
        chkPath = lbl_chkPath.Text.Trim()
        ' Replaces backslashes with the platform separator, which on Windows is the backslash
        ' itself.
        filesRealname = (chkPath + "\" + showPicName).Replace("\", System.IO.Path.DirectorySeparatorChar)
        pcb_ViewPic.ImageLocation = filesRealname
    End Sub


    Private Sub tbc_UnusedPic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbc_UnusedPic.Click

    End Sub
    '********************************* 景點名稱上，排序順序和大小。 ***********************************
    '********************* 說明：
    '判斷上面排序圖片如何顯示(現在是一)，和目前排序大小在(一)大到小、(二)小到大；
    '設定為相反顯示
    '***************************************************************************
    Private Sub btn_UpDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_UpDown.Click
        ' Toggles the order of lsb_spotName by ImageIndex. At 0 the current items are reversed,
        ' for example A, B, C becomes C, B, A, and the index becomes 1. At 1, setting Sorted to
        ' True sorts the items ascending again and the index goes back to 0.
        Dim i, showstatus As Integer
        Dim totalNo As String
        showstatus = btn_UpDown.ImageIndex
        totalNo = lsb_spotName.Items.Count
        Dim str(totalNo - 1) As String
        For i = 0 To totalNo - 1
            str(i) = lsb_spotName.Items(i)
        Next
        If showstatus = 0 Then
            Array.Reverse(str)
            ' Sorted must be off before AddRange, or the list would sort the items again and undo
            ' the reversal.
            lsb_spotName.Sorted = False
            lsb_spotName.Items.Clear()
            lsb_spotName.Items.AddRange(str)
            btn_UpDown.ImageIndex = 1
        ElseIf showstatus = 1 Then
            lsb_spotName.Sorted = True
            btn_UpDown.ImageIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Only two-character text from 21 to 26 moves focus to nud_5. For example, "2" stays, "23"
    ''' jumps, and "27" stays.
    ''' </summary>
    Private Sub nud_4_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nud_4.TextChanged
        '判斷第一個輸入的數值為何(2、3)，必須先輸入值，之後才會自動跳到下一個欄位
        Dim nud4_strTxt As String
        Dim nud4_num As Integer = 0
        Dim strLen As Integer
        nud4_strTxt = Me.nud_4.Text
        strLen = nud4_strTxt.Length
        If nud4_strTxt <> "" Then
            If strLen <= 2 Then
                nud4_num = Convert.ToInt32(nud4_strTxt)
                If strLen = 2 Then
                    If nud4_num >= 21 And nud4_num <= 26 Then
                        Me.nud_5.Focus()
                    End If
                ElseIf strLen = 1 Then

                End If
            End If
        End If
    End Sub

    Private Sub nud_4_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles nud_4.GotFocus
        ' Selects the displayed value so that the next key typed replaces it rather than being
        ' appended.
        nud_4.Select(0, nud_4.Value.ToString.Length)  '按tab鍵可直接將值select起來
    End Sub

    ''' <summary>
    ''' When leaving the box, text of one or two characters is kept and moves focus to nud_5 if it
    ''' is from 21 to 26, and is blanked otherwise. Longer text is left as it is.
    ''' </summary>
    Private Sub nud_4_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles nud_4.Validating
        Dim nud4_strTxt As String
        Dim nud4_num As Integer = 0
        Dim strLen As Integer
        nud4_strTxt = Me.nud_4.Text
        strLen = nud4_strTxt.Length
        If nud4_strTxt <> "" Then
            If strLen <= 2 Then
                nud4_num = Convert.ToInt32(nud4_strTxt)
                If nud4_num >= 21 And nud4_num <= 26 Then
                    Me.nud_5.Focus()
                Else
                    Me.nud_4.Text = ""
                End If
            End If
        End If
    End Sub

    Private Sub nud_1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles nud_1.GotFocus
        nud_1.Select(0, nud_1.Value.ToString.Length)
    End Sub

    ''' <summary>
    ''' Text of up to three characters from 119 to 125 sends focus to nud_2, and any other value
    ''' within that length is blanked.
    ''' </summary>
    Private Sub nud_1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles nud_1.Validating
        Dim nud1_strTxt As String
        Dim nud1_num As Integer = 0
        Dim strLen As Integer
        nud1_strTxt = Me.nud_1.Text
        strLen = nud1_strTxt.Length
        If nud1_strTxt <> "" Then
            If strLen <= 3 Then
                nud1_num = Convert.ToInt32(nud1_strTxt)
                If nud1_num >= 119 And nud1_num <= 125 Then
                    Me.nud_2.Focus()
                Else
                    Me.nud_1.Text = ""
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only a third digit can trigger the jump. For example, "12" stays and "121" moves to nud_2.
    ''' </summary>
    Private Sub nud_1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nud_1.TextChanged
        '判斷第一個輸入的數值為何(119~125)，必須先輸入值，之後才會自動跳到下一個欄位
        Dim nud1_strTxt As String
        Dim nud1_num As Integer = 0
        Dim strLen As Integer
        nud1_strTxt = Me.nud_1.Text
        strLen = nud1_strTxt.Length
        If nud1_strTxt <> "" Then
            If strLen <= 3 Then
                nud1_num = Convert.ToInt32(nud1_strTxt)
                Select Case strLen
                    Case 1
                    Case 2
                    Case 3
                        If nud1_num >= 119 And nud1_num <= 125 Then
                            Me.nud_2.Focus()
                        End If
                    Case Else
                End Select

            End If
        End If
    End Sub

    Private Sub nud_2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nud_2.TextChanged
        ' Reads Text, as Value need not hold the digit just typed yet. One digit jumps only for 0,
        ' and two digits jump for 10 to 59, e.g. "5" stays, "53" jumps to nud_3, and "75" stays.
        Dim nud2_num As Integer = Convert.ToInt32(Val(Me.nud_2.Text))
        Dim nud2_strTxt As String = nud2_num.ToString
        Select Case nud2_strTxt.Length
            Case 1
                If nud2_num = 0 Then
                    Me.nud_3.Focus()
                End If
            Case 2  '值為0到59時跳開
                If nud2_num >= 0 And nud2_num <= 59 Then
                    Me.nud_3.Focus()
                End If
            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' Works like nud_2_TextChanged but sends focus to nud_6. Val returns 0 for empty or
    ''' non-numeric text, so that text also counts as one digit equal to 0 and jumps.
    ''' </summary>
    Private Sub nud_5_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nud_5.TextChanged
        Dim nud5_num As Integer = Convert.ToInt32(Val(Me.nud_5.Text))
        Dim nud5_strTxt As String = nud5_num.ToString
        Select Case nud5_strTxt.Length
            Case 1
                If nud5_num = 0 Then
                    Me.nud_6.Focus()
                End If
            Case 2  '值為0到59時跳開
                If nud5_num >= 0 And nud5_num <= 59 Then
                    Me.nud_6.Focus()
                End If
            Case Else
        End Select

    End Sub

    Private Sub nud_2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles nud_2.GotFocus
        nud_2.Select(0, nud_2.Value.ToString.Length)  '按tab鍵可直接將值select起來
    End Sub

    Private Sub nud_3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles nud_3.GotFocus
        ' Selects by Text length, so a decimal value such as "12.5" is selected whole.
        nud_3.Select(0, nud_3.Text.Length)
    End Sub

    Private Sub nud_5_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles nud_5.GotFocus
        nud_5.Select(0, nud_5.Value.ToString().Length) '按tab鍵可直接將值select起來
    End Sub

    Private Sub nud_6_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles nud_6.GotFocus
        nud_6.Select(0, nud_6.Text.Length)  '按tab鍵可直接將值select起來
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Opens HSpot\Help.htm under the startup folder through late-bound COM automation of Internet
    ''' Explorer. If the file is missing, it shows a message instead.
    ''' </summary>
    Private Sub btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Help.Click
        Dim i_path As String = ""

        i_path = Application.StartupPath + "\HSpot\Help.htm"
        If System.IO.File.Exists(i_path) = True Then
            Dim objIE
            objIE = CreateObject("InternetExplorer.Application")
            objIE.Navigate2(i_path)
            objIE.Visible = True
        Else
            MsgBox("MySpot使用說明文件找尋不到!")
        End If
    End Sub

    Private Sub nud_1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nud_1.ValueChanged
    End Sub

    Private Sub nud_4_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nud_4.ValueChanged
        ' When the box has been emptied, the value is reset to 21, the lowest value that nud_4's
        ' checks accept.
        If Me.nud_4.Text = "" Then
            Me.nud_4.Value = 21
        End If
    End Sub

    ''' <summary>
    ''' Has no length limit, unlike nud_1 and nud_4. Values from 0 to 59 move focus to nud_3, and
    ''' any other value is blanked.
    ''' </summary>
    Private Sub nud_2_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles nud_2.Validating
        Dim nud2_strTxt As String
        Dim nud2_num As Integer = 0
        Dim strLen As Integer
        nud2_strTxt = Me.nud_2.Text
        strLen = nud2_strTxt.Length
        If nud2_strTxt <> "" Then
            nud2_num = Convert.ToInt32(nud2_strTxt)
            If nud2_num >= 0 And nud2_num <= 59 Then
                Me.nud_3.Focus()
            Else
                Me.nud_2.Text = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' Uses the same 0 to 59 rule as nud_2_Validating, with focus moving on to nud_6.
    ''' </summary>
    Private Sub nud_5_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles nud_5.Validating
        Dim nud5_strTxt As String
        Dim nud5_num As Integer = 0
        Dim strLen As Integer
        nud5_strTxt = Me.nud_5.Text
        strLen = nud5_strTxt.Length
        If nud5_strTxt <> "" Then
            nud5_num = Convert.ToInt32(nud5_strTxt)
            If nud5_num >= 0 And nud5_num <= 59 Then
                Me.nud_6.Focus()
            Else
                Me.nud_5.Text = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' Parses up to five characters as Single and accepts 0 through 59.99. For example, "45.5"
    ''' moves focus to nud_4, while "60" is blanked.
    ''' </summary>
    Private Sub nud_3_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles nud_3.Validating
        Dim nud3_strTxt As String
        Dim nud3_num As Single = 0
        Dim strLen As Integer
        nud3_strTxt = Me.nud_3.Text
        strLen = nud3_strTxt.Length
        If nud3_strTxt <> "" Then
            If strLen <= 5 Then
                nud3_num = Convert.ToSingle(nud3_strTxt)
                If nud3_num >= 0 And nud3_num <= 59.99 Then
                    Me.nud_4.Focus()
                Else
                    Me.nud_3.Text = ""
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Applies the same range as nud_3, but as the last box in the chain it keeps an accepted value
    ''' without moving focus.
    ''' </summary>
    Private Sub nud_6_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles nud_6.Validating
        Dim nud6_strTxt As String
        Dim nud6_num As Single = 0
        Dim strLen As Integer
        nud6_strTxt = Me.nud_6.Text
        strLen = nud6_strTxt.Length
        If nud6_strTxt <> "" Then
            If strLen <= 5 Then
                nud6_num = Convert.ToSingle(nud6_strTxt)
                If nud6_num >= 0 And nud6_num <= 59.99 Then
                Else
                    Me.nud_6.Text = ""
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clears the panel only after OK, and the class name field is left as it is.
    ''' </summary>
    Private Sub btnAddSpot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddSpot.Click
        msgResult = MsgBox("是否確定要清除<分類名稱>以外的資料，以建立新的景點?", MsgBoxStyle.OkCancel)
        If msgResult = MsgBoxResult.Ok Then
            clr_Panel()
        End If

    End Sub

    ''' <summary>
    ''' Empties the spot panel but the class name (我要新增, 清除).
    ''' </summary>
    Private Sub clr_Panel()
        Me.txt_Building.Text = ""
        Me.txt_PhotoName.Text = ""
        ' Clears the preview picture only when an image location is set.
        If Not Me.pcb_BrwsPic.ImageLocation Is Nothing Then
            Me.pcb_BrwsPic.ImageLocation = ""
        End If
        ' Index 0 resets each combo box to its first entry, so each list must hold at least one
        ' item.
        Me.cbo_City.SelectedIndex = 0
        Me.cbo_County.SelectedIndex = 0
        Me.txt_Address.Text = ""
        Me.cbo_AreaCode.SelectedIndex = 0
        Me.txt_Tel.Text = ""
        Me.rct_Info.Text = ""
        Me.nud_1.Text = ""
        Me.nud_2.Text = ""
        Me.nud_3.Text = ""
        Me.nud_4.Text = ""
        Me.nud_5.Text = ""
        Me.nud_6.Text = ""
    End Sub

End Class
