' Supports a navigation update tool. It runs self-extracting update packages, checks each
' extracted folder against the list file inside it, and moves the results into place. It then
' copies them to an SD card after comparing versions and free space. A list file's first line is
' DOWNLOADLIST/major/minor/count/... and each later line is name/path/size; several readers parse
' it, and chk_strHeader and chk_echFileInfo validate it. Deletion goes through del_Dir or
' del_MelbetecDir, which clear read-only flags first; for a MelbetecNavi folder, del_MelbetecDir
' parks the user's saved files so cpy_ToSD can put them back after copying. The class also fills a
' folder TreeView on the form held in mngSpot, checks whether photos are named in .pan spot files,
' and checks spot fields by ANSI byte length, with mngSpot assigned only in shw_Folders and every
' prompt sharing msgResult.
Imports System.IO
Imports System.Collections.ObjectModel

Public Class cls_photo

    ' Photo File Path
    Private myPath As String = My.Computer.FileSystem.SpecialDirectories.AllUsersApplicationData & "\photoFile"

    ' 導航程式相關變數
    Private mngSpot As Spot_Mng ' Form Spot_Mng

    ''' <summary>
    ''' Reads photo names out of .pan spot files for both IsPicUsed overloads.
    ''' </summary>
    Dim ccSpot As New cls_MySpot

    ''' <summary>
    ''' List files carried by the packages: MapList with MelbetecMap, NaviList with MelbetecNavi,
    ''' MobileList with MobileNavigator, and BinList for everything else, kept at the root rather
    ''' than in a named folder. The folder or executable name picks which list a check reads.
    ''' </summary>
    Private MapList As String = "MapList.txt"
    Private NaviList As String = "NaviList.txt"
    Private MobileList As String = "MobileList.txt"
    Private BinList As String = "BinList.txt"

    ''' <summary>
    ''' Folder names, also matched against executable names with ".exe" removed. The code compares
    ''' them exactly with DirectoryInfo.Name or the trimmed executable name, so any other name falls
    ''' through to the default cases of each Select.
    ''' </summary>
    Private MelbetecNavi As String = "MelbetecNavi"
    Private MobileNavigator As String = "MobileNavigator"
    Private MelbetecMap As String = "MelbetecMap"

    Private i As Integer
    Private trv As TreeView ' trv_FrmPicMng
    Private imgList As ImageList ' imgList_Mng
    Private indDot As Integer = 0
    ''' <summary>
    ''' Set by chk_echFileInfo to the position of the first backslash in a list line's path field.
    ''' chk_DeComprs and chk_DeComprs_BinFile declare a local of the same name, which leaves this
    ''' field alone.
    ''' </summary>
    Private indSlash As Integer = 0

    ''' <summary>
    ''' Answer of the most recent OK/Cancel dialog; shared by every prompt in the class and always
    ''' read straight after the MsgBox that sets it.
    ''' </summary>
    Private msgResult As MsgBoxResult

    ''' <summary>
    ''' Moves freshly extracted map and navi folders to their working places. When a target already
    ''' exists the user decides: OK deletes the old target, while Cancel deletes the extracted
    ''' source and returns False, leaving the old targets as they were. Returns True after both
    ''' moves.
    ''' </summary>
    Public Function cpy_ToAP(mapPath As String, naviPath As String, mapApPath As String, naviApPath As String) As Boolean

        If My.Computer.FileSystem.DirectoryExists(mapApPath) And _
            My.Computer.FileSystem.DirectoryExists(naviApPath) Then
            msgResult = MsgBox("<" & mapApPath & ">和<" & naviApPath & _
                             ">目錄已存在，是否先將其刪除? (不刪除則無法完成解壓縮動作)", MsgBoxStyle.OkCancel)
            If msgResult = MsgBoxResult.Ok Then
                del_Dir(mapApPath)
                del_Dir(naviApPath)
            Else
                ' Cancel removes the extracted sources named in the prompt, so the existing
                ' targets stay untouched.
                del_Dir(mapPath)
                del_Dir(naviPath)
                MsgBox("解壓縮動作已取消!")
                Return False
            End If
        ElseIf My.Computer.FileSystem.DirectoryExists(mapApPath) Then
            msgResult = MsgBox("<" & mapApPath & _
                            ">目錄已存在，是否先將其刪除? (不刪除則無法完成解壓縮動作)", MsgBoxStyle.OkCancel)
            If msgResult = MsgBoxResult.Ok Then
                del_Dir(mapApPath)
            Else
                del_Dir(mapPath)
                MsgBox("解壓縮動作已取消!")
                Return False
            End If
        ElseIf My.Computer.FileSystem.DirectoryExists(naviApPath) Then
            msgResult = MsgBox("<" & naviApPath & _
                            ">目錄已存在，是否先將其刪除? (不刪除則無法完成解壓縮動作)", MsgBoxStyle.OkCancel)
            If msgResult = MsgBoxResult.Ok Then
                del_Dir(naviApPath)
            Else
                del_Dir(naviPath)
                MsgBox("解壓縮動作已取消!")
                Return False
            End If
        End If

        ' There is no existence check on the sources here, so both must be present; otherwise
        ' MoveDirectory throws and the exception reaches the caller after the map folder may
        ' already have moved.
        My.Computer.FileSystem.MoveDirectory(mapPath, mapApPath, True)
        My.Computer.FileSystem.MoveDirectory(naviPath, naviApPath, True)

        Return True
    End Function

    ''' <summary>
    ''' Five-item form of cpy_ToAP: map, navi and mobile folders plus the AP and OS binary files.
    ''' The ElseIf chain tests existing targets from the largest combination down and runs only the
    ''' first match, so one prompt covers that set. A target outside the matched set, such as
    ''' mobileMyPath when map and navi also exist, is not asked about and is overwritten by the
    ''' moves below.
    ''' </summary>
    Public Function cpy_ToAP_R2(mapPath As String, naviPath As String, mobilePath As String, APBinPath As String, OSBinPath As String, _
                                mapMyPath As String, naviMyPath As String, mobileMyPath As String, APMyPath As String, OSMyPath As String) As Boolean

        If My.Computer.FileSystem.DirectoryExists(mapMyPath) And My.Computer.FileSystem.DirectoryExists(naviMyPath) And _
            My.Computer.FileSystem.FileExists(APMyPath) And My.Computer.FileSystem.FileExists(OSMyPath) Then
            msgResult = MsgBox("<" & mapMyPath & ">和<" & naviMyPath & ">和<" & APMyPath & ">和<" & OSMyPath & _
                             ">目錄/檔案已存在，是否先將其刪除? (不刪除則無法完成解壓縮動作)", MsgBoxStyle.OkCancel)
            If msgResult = MsgBoxResult.Ok Then
                del_Dir(mapMyPath)
                del_Dir(naviMyPath)
                ' DeleteFile is not wrapped, so a locked or read-only AP or OS file throws to the
                ' caller, unlike del_Dir, which reports the failure and returns False.
                My.Computer.FileSystem.DeleteFile(APMyPath)
                My.Computer.FileSystem.DeleteFile(OSMyPath)
            Else
                ' Cancel removes only the extracted sources belonging to the matched combination,
                ' each one only if it is present.
                If My.Computer.FileSystem.DirectoryExists(mapPath) Then
                    del_Dir(mapPath)
                End If
                If My.Computer.FileSystem.DirectoryExists(naviPath) Then
                    del_Dir(naviPath)
                End If
                If My.Computer.FileSystem.FileExists(APBinPath) Then
                    My.Computer.FileSystem.DeleteFile(APBinPath)
                End If
                If My.Computer.FileSystem.FileExists(OSBinPath) Then
                    My.Computer.FileSystem.DeleteFile(OSBinPath)
                End If
                MsgBox("解壓縮動作已取消!")
                Return False
            End If
        ElseIf My.Computer.FileSystem.DirectoryExists(mapMyPath) And My.Computer.FileSystem.DirectoryExists(naviMyPath) And _
            My.Computer.FileSystem.FileExists(APMyPath) Then
            msgResult = MsgBox("<" & mapMyPath & ">和<" & naviMyPath & ">和<" & APMyPath & _
                             ">目錄/檔案已存在，是否先將其刪除? (不刪除則無法完成解壓縮動作)", MsgBoxStyle.OkCancel)
            If msgResult = MsgBoxResult.Ok Then
                del_Dir(mapMyPath)
                del_Dir(naviMyPath)
                My.Computer.FileSystem.DeleteFile(APMyPath)
            Else
                If My.Computer.FileSystem.DirectoryExists(mapPath) Then
                    del_Dir(mapPath)
                End If
                If My.Computer.FileSystem.DirectoryExists(naviPath) Then
                    del_Dir(naviPath)
                End If
                If My.Computer.FileSystem.FileExists(APBinPath) Then
                    My.Computer.FileSystem.DeleteFile(APBinPath)
                End If
                MsgBox("解壓縮動作已取消!")
                Return False
            End If
        ElseIf My.Computer.FileSystem.DirectoryExists(mapMyPath) And My.Computer.FileSystem.DirectoryExists(naviMyPath) Then
            msgResult = MsgBox("<" & mapMyPath & ">和<" & naviMyPath & _
                             ">目錄/檔案已存在，是否先將其刪除? (不刪除則無法完成解壓縮動作)", MsgBoxStyle.OkCancel)
            If msgResult = MsgBoxResult.Ok Then
                del_Dir(mapMyPath)
                del_Dir(naviMyPath)
            Else
                If My.Computer.FileSystem.DirectoryExists(mapPath) Then
                    del_Dir(mapPath)
                End If
                If My.Computer.FileSystem.DirectoryExists(naviPath) Then
                    del_Dir(naviPath)
                End If
                MsgBox("解壓縮動作已取消!")
                Return False
            End If
        ElseIf My.Computer.FileSystem.DirectoryExists(mapMyPath) And My.Computer.FileSystem.DirectoryExists(mobileMyPath) Then
            msgResult = MsgBox("<" & mapMyPath & ">和<" & mobileMyPath & _
                             ">目錄/檔案已存在，是否先將其刪除? (不刪除則無法完成解壓縮動作)", MsgBoxStyle.OkCancel)
            If msgResult = MsgBoxResult.Ok Then
                del_Dir(mapMyPath)
                del_Dir(mobileMyPath)
            Else
                If My.Computer.FileSystem.DirectoryExists(mapPath) Then
                    del_Dir(mapPath)
                End If
                If My.Computer.FileSystem.DirectoryExists(mobilePath) Then
                    del_Dir(mobilePath)
                End If
                MsgBox("解壓縮動作已取消!")
                Return False
            End If
        ElseIf My.Computer.FileSystem.DirectoryExists(mapMyPath) And My.Computer.FileSystem.FileExists(APMyPath) Then
            msgResult = MsgBox("<" & mapMyPath & ">和<" & APMyPath & _
                             ">目錄/檔案已存在，是否先將其刪除? (不刪除則無法完成解壓縮動作)", MsgBoxStyle.OkCancel)
            If msgResult = MsgBoxResult.Ok Then
                del_Dir(mapMyPath)
                My.Computer.FileSystem.DeleteFile(APMyPath)
            Else
                If My.Computer.FileSystem.DirectoryExists(mapPath) Then
                    del_Dir(mapPath)
                End If
                If My.Computer.FileSystem.FileExists(APBinPath) Then
                    My.Computer.FileSystem.DeleteFile(APBinPath)
                End If
                MsgBox("解壓縮動作已取消!")
                Return False
            End If
        ElseIf My.Computer.FileSystem.DirectoryExists(mapMyPath) And My.Computer.FileSystem.FileExists(OSMyPath) Then
            msgResult = MsgBox("<" & mapMyPath & ">和<" & OSMyPath & _
                             ">目錄/檔案已存在，是否先將其刪除? (不刪除則無法完成解壓縮動作)", MsgBoxStyle.OkCancel)
            If msgResult = MsgBoxResult.Ok Then
                del_Dir(mapMyPath)
                My.Computer.FileSystem.DeleteFile(OSMyPath)
            Else
                If My.Computer.FileSystem.DirectoryExists(mapPath) Then
                    del_Dir(mapPath)
                End If
                If My.Computer.FileSystem.FileExists(OSBinPath) Then
                    My.Computer.FileSystem.DeleteFile(OSBinPath)
                End If
                MsgBox("解壓縮動作已取消!")
                Return False
            End If
        ElseIf My.Computer.FileSystem.FileExists(APMyPath) And My.Computer.FileSystem.FileExists(OSMyPath) Then
            msgResult = MsgBox("<" & APMyPath & ">和<" & OSMyPath & _
                             ">目錄/檔案已存在，是否先將其刪除? (不刪除則無法完成解壓縮動作)", MsgBoxStyle.OkCancel)
            If msgResult = MsgBoxResult.Ok Then
                My.Computer.FileSystem.DeleteFile(APMyPath)
                My.Computer.FileSystem.DeleteFile(OSMyPath)
            Else
                If My.Computer.FileSystem.FileExists(APBinPath) Then
                    My.Computer.FileSystem.DeleteFile(APBinPath)
                End If
                If My.Computer.FileSystem.FileExists(OSBinPath) Then
                    My.Computer.FileSystem.DeleteFile(OSBinPath)
                End If
                MsgBox("解壓縮動作已取消!")
                Return False
            End If
        ElseIf My.Computer.FileSystem.DirectoryExists(mapMyPath) Then
            msgResult = MsgBox("<" & mapMyPath & ">目錄已存在，是否先將其刪除? (不刪除則無法完成解壓縮動作)", MsgBoxStyle.OkCancel)
            If msgResult = MsgBoxResult.Ok Then
                del_Dir(mapMyPath)
            Else
                ' The single-folder cases call del_Dir without checking first; del_Dir returns
                ' True at once for a missing path.
                del_Dir(mapPath)
                MsgBox("解壓縮動作已取消!")
                Return False
            End If
        ElseIf My.Computer.FileSystem.DirectoryExists(naviMyPath) Then
            msgResult = MsgBox("<" & naviMyPath & ">目錄已存在，是否先將其刪除? (不刪除則無法完成解壓縮動作)", MsgBoxStyle.OkCancel)
            If msgResult = MsgBoxResult.Ok Then
                del_Dir(naviMyPath)
            Else
                del_Dir(naviPath)
                MsgBox("解壓縮動作已取消!")
                Return False
            End If
        ElseIf My.Computer.FileSystem.DirectoryExists(mobileMyPath) Then
            msgResult = MsgBox("<" & mobileMyPath & ">目錄已存在，是否先將其刪除? (不刪除則無法完成解壓縮動作)", MsgBoxStyle.OkCancel)
            If msgResult = MsgBoxResult.Ok Then
                del_Dir(mobileMyPath)
            Else
                del_Dir(mobilePath)
                MsgBox("解壓縮動作已取消!")
                Return False
            End If
        ElseIf My.Computer.FileSystem.FileExists(APMyPath) Then
            msgResult = MsgBox("<" & APMyPath & ">目錄/檔案已存在，是否先將其刪除? (不刪除則無法完成解壓縮動作)", MsgBoxStyle.OkCancel)
            If msgResult = MsgBoxResult.Ok Then
                My.Computer.FileSystem.DeleteFile(APMyPath)
            Else
                If My.Computer.FileSystem.FileExists(APBinPath) Then
                    My.Computer.FileSystem.DeleteFile(APBinPath)
                End If
                MsgBox("解壓縮動作已取消!")
                Return False
            End If
        ElseIf My.Computer.FileSystem.FileExists(OSMyPath) Then
            msgResult = MsgBox("<" & OSMyPath & ">目錄/檔案已存在，是否先將其刪除? (不刪除則無法完成解壓縮動作)", MsgBoxStyle.OkCancel)
            If msgResult = MsgBoxResult.Ok Then
                My.Computer.FileSystem.DeleteFile(OSMyPath)
            Else
                If My.Computer.FileSystem.FileExists(OSBinPath) Then
                    My.Computer.FileSystem.DeleteFile(OSBinPath)
                End If
                MsgBox("解壓縮動作已取消!")
                Return False
            End If
        End If

        ' 搬移目錄
        If My.Computer.FileSystem.DirectoryExists(mapPath) Then
            ' Each source is moved only if it exists, so a package carrying any subset of the five
            ' items succeeds. Overwrite True replaces targets that the prompts above left in
            ' place.
            My.Computer.FileSystem.MoveDirectory(mapPath, mapMyPath, True)
        End If
        If My.Computer.FileSystem.DirectoryExists(naviPath) Then
            My.Computer.FileSystem.MoveDirectory(naviPath, naviMyPath, True)
        End If
        If My.Computer.FileSystem.DirectoryExists(mobilePath) Then
            My.Computer.FileSystem.MoveDirectory(mobilePath, mobileMyPath, True)
        End If
        If My.Computer.FileSystem.FileExists(APBinPath) Then
            My.Computer.FileSystem.MoveFile(APBinPath, APMyPath, True)
        End If
        If My.Computer.FileSystem.FileExists(OSBinPath) Then
            My.Computer.FileSystem.MoveFile(OSBinPath, OSMyPath, True)
        End If
        ' 搬移BinList到AllUsersApplicationData目錄
        If My.Computer.FileSystem.FileExists(My.Computer.FileSystem.GetParentPath(My.Settings.exePath) & "\" & BinList) Then
            ' BinList is taken from the folder holding the program (the parent of
            ' My.Settings.exePath) and placed in the all-users application data folder, replacing
            ' any earlier copy. The method returns True whether or not BinList was there.
            My.Computer.FileSystem.MoveFile(My.Computer.FileSystem.GetParentPath(My.Settings.exePath) & "\" & BinList, _
                                            My.Computer.FileSystem.SpecialDirectories.AllUsersApplicationData & "\" & BinList, True)
        End If

        Return True
    End Function

    ''' <summary>
    ''' Deletes a folder tree after clearing read-only flags, since a recursive delete can fail on
    ''' read-only files. Returns True when the folder is gone or never existed. Returns False, after
    ''' telling the user to delete it by hand, when the delete throws. Errors from listing the files
    ''' happen before the Try and reach the caller. There is no As clause, so the Boolean comes back
    ''' as Object.
    ''' </summary>
    Public Function del_Dir(delPath As String)

        If Directory.Exists(delPath) Then

            Dim fiPathInfo As FileInfo
            Dim objDirInfo As DirectoryInfo
            objDirInfo = My.Computer.FileSystem.GetDirectoryInfo(delPath)
            Dim subFI As FileInfo() = objDirInfo.GetFiles("*.*", SearchOption.AllDirectories)

            Dim ex As System.Exception
            '去除所有檔案的唯讀屬性
            For Each fiPathInfo In subFI
                ' And Not removes only the read-only bit and keeps hidden, archive and other
                ' flags; folder attributes are not changed.
                fiPathInfo.Attributes = fiPathInfo.Attributes And Not FileAttributes.ReadOnly
            Next

            ' 如果目錄存在的話...
            If Directory.Exists(delPath) Then
                ' 則刪除該目錄
                Try
                    ' DeleteAllContents removes files and subfolders in one call; a file still in
                    ' use makes it throw, which is handled below.
                    My.Computer.FileSystem.DeleteDirectory(delPath, FileIO.DeleteDirectoryOption.DeleteAllContents)
                Catch ex
                    MsgBox("無法刪除：" & ex.Message & vbNewLine & "請先自行刪除<" & delPath & ">，謝謝!")
                    Return False
                End Try

            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' Same as del_Dir, but for a folder named exactly MelbetecNavi it first moves the user's saved
    ''' files and photoFile folder into the parent folder, where cpy_ToSD picks them up again.
    ''' </summary>
    Public Function del_MelbetecDir(delPath As String)

        If Directory.Exists(delPath) Then

            Dim fiPathInfo As FileInfo
            Dim objDirInfo As DirectoryInfo
            objDirInfo = My.Computer.FileSystem.GetDirectoryInfo(delPath)

            ' 去除大修時要保存的檔案
            Dim MelbetecNaviProtFiles() As String = {"fav.dat", "RecentDest.dat", "SystemSet.dat"}
            ' Despite the list's name, its entry is a folder: photoFile inside MelbetecNavi is
            ' parked as a whole directory by the second loop.
            Dim MelbetecMapProtFiles() As String = {"photoFile"}
            Dim i As Integer = 0
            Dim toMoveFile As String = ""
            Dim toMoveFile2 As String = ""

            ' Parking happens only when the folder's own name is MelbetecNavi; any other folder is
            ' just cleared and deleted.
            If objDirInfo.Name = MelbetecNavi Then
                For i = 0 To MelbetecNaviProtFiles.Length - 1
                    ' Replace removes every occurrence of the folder name anywhere in the path.
                    ' This yields the parent only when MelbetecNavi appears just as the last
                    ' segment; e.g. E:\SD\MelbetecNavi gives E:\SD\ before the file name is
                    ' appended.
                    toMoveFile = delPath.Replace(MelbetecNavi, "") & "\" & MelbetecNaviProtFiles(i)
                    toMoveFile2 = delPath & "\" & MelbetecNaviProtFiles(i)
                    If File.Exists(toMoveFile2) Then
                        ' Overwrite True replaces a copy already parked in the parent, so the file
                        ' from the folder being deleted wins.
                        My.Computer.FileSystem.MoveFile(toMoveFile2, toMoveFile, True)
                    End If
                Next i

                For i = 0 To MelbetecMapProtFiles.Length - 1
                    toMoveFile = delPath.Replace(MelbetecNavi, "") & "\" & MelbetecMapProtFiles(i)
                    toMoveFile2 = delPath & "\" & MelbetecMapProtFiles(i)
                    If Directory.Exists(toMoveFile2) Then
                        ' Overwrite True lets the move go ahead when the parent already holds a
                        ' photoFile folder instead of failing.
                        My.Computer.FileSystem.MoveDirectory(toMoveFile2, toMoveFile, True)
                    End If
                Next i
            End If

            ' Files are listed after parking, so the moved items are neither changed nor deleted.
            Dim subFI As FileInfo() = objDirInfo.GetFiles("*.*", SearchOption.AllDirectories)

            Dim ex As System.Exception
            '去除所有檔案的唯讀屬性
            For Each fiPathInfo In subFI
                fiPathInfo.Attributes = fiPathInfo.Attributes And Not FileAttributes.ReadOnly
            Next

            ' 如果目錄存在的話...
            If Directory.Exists(delPath) Then
                ' 則刪除該目錄
                Try
                    My.Computer.FileSystem.DeleteDirectory(delPath, FileIO.DeleteDirectoryOption.DeleteAllContents)
                Catch ex
                    MsgBox("無法刪除：" & ex.Message & vbNewLine & "請先自行刪除<" & delPath & ">，謝謝!")
                    Return False
                End Try

            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' Decides whether a package may go to the card at dirSDPath. Returns the target folder
    ''' (dirSDPath plus the executable name without .exe), or "Older" or "Cancel". Versions are
    ''' compared only when that folder and its list file both exist; a missing list prompts the
    ''' user. Any exception inside the Try is swallowed and the path built so far is returned.
    ''' </summary>
    Public Function chk_ToSD(ByVal frmDirPath As String, ByVal exeName As String, ByVal dirSDPath As String) As String
        Dim fullSDPath As String = ""
        Dim fromList As String = ""
        Dim destList As String = ""

        Dim needMoved As String = ""
        Dim verCodesFrm(1) As String
        Dim verCodesDes(1) As String

        Dim dwnFrm As String = ""
        Dim dwnDes As String = ""

        Dim Listing As String = ""

        Try

            fullSDPath = dirSDPath & "\" & exeName.Replace(".exe", "")
            mngSpot.lbl_SDPath.Text = dirSDPath

            ' Only MelbetecNavi and MelbetecMap set Listing. For any other name it stays empty,
            ' destList then names a folder, FileExists reports False and the missing-list prompt
            ' appears.
            Select Case exeName.Replace(".exe", "")
                Case MelbetecNavi
                    Listing = NaviList
                Case MelbetecMap
                    Listing = MapList
            End Select

            fromList = frmDirPath & "\" & Listing
            destList = fullSDPath & "\" & Listing

            ' When the card has no such folder yet, nothing is compared and the path is returned,
            ' so a first copy needs no list on the card.
            If My.Computer.FileSystem.DirectoryExists(fullSDPath) Then
                If My.Computer.FileSystem.FileExists(destList) Then  ' 如果.txt存在的話...

                    ' Example: a package list starting DOWNLOADLIST/V2/Version0 and a card list
                    ' starting DOWNLOADLIST/V1/Version5 give {"2","0"} and {"1","5"}. Because 5 >
                    ' 0, "Older" is returned even though the card's major part is lower.
                    verCodesFrm = get_VerCode(fromList)
                    verCodesDes = get_VerCode(destList)

                    ' The package is refused when the card's copy is ahead in either version part,
                    ' compared as numbers (10 is ahead of 9).
                    If (Val(verCodesDes(0)) > Val(verCodesFrm(0))) Or (Val(verCodesDes(1)) > Val(verCodesFrm(1))) Then    ' 來源檔較舊
                        MsgBox("<" & exeName.Replace(".exe", "") & ">不是最新的版本!")

                        Return "Older" ' MPM.frm_MySpot.Mng_Spot接收到此回傳碼會關閉表單
                    End If
                Else    ' 如果.txt不存在的話...

                    ' OK falls through to return fullSDPath; only Cancel stops the copy.
                    msgResult = MsgBox("原<" & exeName.Replace(".exe", "") & ">缺少下載清單(可能是第一版或是資料有遺漏)，是否仍要傳送新版本至SD卡?", MsgBoxStyle.OkCancel)
                    If msgResult = MsgBoxResult.Ok Then

                    Else
                        MsgBox("您已選擇取消傳送至SD卡的動作!")
                        Return "Cancel" ' MPM.frm_MySpot.Mng_Spot接收到此回傳碼會關閉表單
                    End If
                End If
            End If

        Catch ex As System.Exception

        End Try
        Return fullSDPath
    End Function

    ''' <summary>
    ''' Same decision as chk_ToSD, with MobileNavigator added and every other executable treated as
    ''' a binary package whose list is BinList and whose target is the card root itself. The label
    ''' is set before fullSDPath is built, so if that line throws, an empty string is returned.
    ''' </summary>
    Public Function chk_ToSD_R2(ByVal frmDirPath As String, ByVal exeName As String, ByVal dirSDPath As String) As String
        Dim fullSDPath As String = ""
        Dim fromList As String = ""
        Dim destList As String = ""

        Dim needMoved As String = ""
        Dim verCodesFrm(1) As String
        Dim verCodesDes(1) As String

        Dim dwnFrm As String = ""
        Dim dwnDes As String = ""

        Dim Listing As String = ""

        Try

            mngSpot.lbl_SDPath.Text = dirSDPath ' 導航應用程式目錄

            Select Case exeName.Replace(".exe", "")
                Case MelbetecMap
                    Listing = MapList
                    fullSDPath = dirSDPath & "\" & exeName.Replace(".exe", "")
                Case MelbetecNavi
                    Listing = NaviList
                    fullSDPath = dirSDPath & "\" & exeName.Replace(".exe", "")
                Case MobileNavigator
                    Listing = MobileList
                    fullSDPath = dirSDPath & "\" & exeName.Replace(".exe", "")
                Case Else
                    Listing = BinList
                    fullSDPath = dirSDPath
            End Select
            fromList = frmDirPath & "\" & Listing
            destList = fullSDPath & "\" & Listing

            If My.Computer.FileSystem.DirectoryExists(fullSDPath) Then
                If My.Computer.FileSystem.FileExists(destList) Then  ' 如果.txt存在的話...

                    verCodesFrm = get_VerCode(fromList)
                    verCodesDes = get_VerCode(destList)

                    ' Same rule as chk_ToSD: a larger value on the card in either part refuses the
                    ' package.
                    If (Val(verCodesDes(0)) > Val(verCodesFrm(0))) Or (Val(verCodesDes(1)) > Val(verCodesFrm(1))) Then    ' 來源檔較舊
                        MsgBox("<" & exeName.Replace(".exe", "") & ">不是最新的版本!")

                        Return "Older" ' MPM.frm_MySpot.Mng_Spot接收到此回傳碼會關閉表單
                    End If
                Else    ' 如果.txt不存在的話...

                    msgResult = MsgBox("原<" & exeName.Replace(".exe", "") & ">缺少下載清單(可能是第一版或是資料有遺漏)，是否仍要傳送新版本至SD卡?", MsgBoxStyle.OkCancel)
                    If msgResult = MsgBoxResult.Ok Then

                    Else
                        MsgBox("您已選擇取消傳送至SD卡的動作!")
                        Return "Cancel" ' MPM.frm_MySpot.Mng_Spot接收到此回傳碼會關閉表單
                    End If
                End If
            End If

        Catch ex As System.Exception

        End Try
        Return fullSDPath

    End Function

    ''' <summary>
    ''' Copies the whole package folder to fullSDPath, then, for MelbetecNavi, moves back inside the
    ''' user files that del_MelbetecDir parked at dirSDPath. AllDialogs shows the Windows copy
    ''' progress and conflict dialogs; cancelling there throws, which is caught and gives False.
    ''' Returns True only when the copy and restore finish, and False at once if frmDirPath is
    ''' missing.
    ''' </summary>
    Public Function cpy_ToSD(frmDirPath As String, exeName As String, dirSDPath As String, _
                             fullSDPath As String)

        Dim objDirInfo As DirectoryInfo

        ' 去除大修時要保存的檔案
        Dim MelbetecNaviProtFiles() As String = {"fav.dat", "RecentDest.dat", "SystemSet.dat"}
        Dim MelbetecMapProtFiles() As String = {"photoFile"}
        Dim i As Integer = 0
        Dim oldFile As String = ""
        Dim newFile As String = ""

        Dim cpyOK As Boolean = False

        If Directory.Exists(frmDirPath) Then
            objDirInfo = My.Computer.FileSystem.GetDirectoryInfo(frmDirPath)
            Try
                mngSpot.lbl_desPath.Text = fullSDPath
                My.Computer.FileSystem.CopyDirectory(frmDirPath, fullSDPath, FileIO.UIOption.AllDialogs)

                ' Tests the source folder's name; the restore paths below are built from dirSDPath
                ' and MelbetecNavi, not from fullSDPath.
                If (objDirInfo.Name = MelbetecNavi) Then
                    For i = 0 To MelbetecNaviProtFiles.Length - 1
                        ' Parked files sit at the card root, where del_MelbetecDir leaves them
                        ' when called on dirSDPath\MelbetecNavi. Overwrite True puts the user's
                        ' copies over the ones just copied from the package.
                        oldFile = dirSDPath & "\" & MelbetecNaviProtFiles(i)
                        newFile = dirSDPath & "\" & MelbetecNavi & "\" & MelbetecNaviProtFiles(i)
                        If File.Exists(oldFile) Then
                            My.Computer.FileSystem.MoveFile(oldFile, newFile, True)
                        End If
                    Next i

                    For i = 0 To MelbetecMapProtFiles.Length - 1
                        oldFile = dirSDPath & "\" & MelbetecMapProtFiles(i)
                        ' Assumes fullSDPath is dirSDPath\MelbetecNavi, as chk_ToSD builds it.
                        newFile = dirSDPath & "\" & MelbetecNavi & "\" & MelbetecMapProtFiles(i)
                        ' A parked photoFile moves in only when the package brought none. If both
                        ' exist, the parked one stays at the card root under a time-stamped name,
                        ' e.g. photoFile_0305140709, so a later run no longer finds it under the
                        ' plain name.
                        If Directory.Exists(oldFile) And Not Directory.Exists(newFile) Then
                            My.Computer.FileSystem.MoveDirectory(oldFile, newFile, True)
                        ElseIf Directory.Exists(oldFile) And Directory.Exists(newFile) Then
                            ' RenameDirectory takes only the new name, so the folder stays in
                            ' dirSDPath.
                            My.Computer.FileSystem.RenameDirectory(oldFile, MelbetecMapProtFiles(i) + "_" + get_RandomNo())
                        End If
                    Next i
                End If

                cpyOK = True
            Catch ex As Exception
                cpyOK = False
            End Try
        End If
        Return cpyOK
    End Function

    ''' <summary>
    ''' Copies only the named files, then the folder's list file. The paths in newFiles are relative
    ''' to echDirInfo's parent and start with the package folder name. Missing sources are skipped.
    ''' If the folder is neither MelbetecMap nor MelbetecNavi, fromList stays empty, the final copy
    ''' throws and False is returned.
    ''' </summary>
    Public Function cpy_ToSD(newFiles() As String, echDirInfo As DirectoryInfo, dirSDPath As String)

        Dim fiPathInfo As FileInfo
        Dim existed As Boolean = False
        Dim i As Integer = 0
        Dim fromFile As String = ""
        Dim toFile As String = ""
        Dim fromList As String = ""
        Dim toList As String = ""
        Dim toName As String = ""

        If echDirInfo.Name = MelbetecMap Then
            toName = MapList
            fromList = echDirInfo.FullName & "\" & toName
            toList = dirSDPath & "\" & MelbetecMap & "\" & toName
        ElseIf echDirInfo.Name = MelbetecNavi Then
            toName = NaviList
            fromList = echDirInfo.FullName & "\" & toName
            toList = dirSDPath & "\" & MelbetecNavi & "\" & toName
        End If

        Try
            For i = 0 To newFiles.Length - 1
                ' Example: echDirInfo C:\pkg\MelbetecMap and entry MelbetecMap\a.dat read
                ' C:\pkg\MelbetecMap\a.dat and, with dirSDPath E:, write E:\MelbetecMap\a.dat.
                fromFile = echDirInfo.Parent.FullName & "\" & newFiles(i)
                toFile = dirSDPath & "\" & newFiles(i)
                If File.Exists(fromFile) Then   ' 如果檔案存在的話...
                    If File.Exists(toFile) Then
                        ' A read-only file on the card would block the overwrite, so its flag is
                        ' cleared first.
                        fiPathInfo = New FileInfo(toFile)
                        fiPathInfo.Attributes = fiPathInfo.Attributes And Not FileAttributes.ReadOnly
                    End If
                    My.Computer.FileSystem.CopyFile(fromFile, toFile, True)
                End If
            Next i
            ' The list file is copied only after every listed file, so an exception part-way
            ' leaves the card's old list in place and returns False.
            My.Computer.FileSystem.CopyFile(fromList, toList, True)
            existed = True
        Catch ex As Exception
            existed = False
        End Try

        Return existed
    End Function

    ''' <summary>
    ''' Reads only the first line of a list file, as Big5, and returns its two version parts with
    ''' their letter prefixes stripped. Example: DOWNLOADLIST/V2/Version3/120 gives {"2","3"}. When
    ''' chk_strHeader rejects the line, after showing its own message, both parts stay Nothing. An
    ''' empty file makes ReadLine return Nothing and Split throw. The result is returned as an
    ''' Object holding the String array.
    ''' </summary>
    Public Function get_VerCode(dlPath As String)

        Dim FirstLine() As String = {"", "", "", "", ""}
        Dim verCodes() As String = {"", ""}
        Dim dlReader As StreamReader = My.Computer.FileSystem.OpenTextFileReader(dlPath, System.Text.Encoding.GetEncoding("BIG5"))

        ' 第一行、內容
        FirstLine = dlReader.ReadLine().Split("/")

        ' 清除verCodes，以免揮之不去的幽靈資料...
        Array.Clear(verCodes, 0, 2)

        ' 加入版本號碼
        If chk_strHeader(FirstLine) Then   ' 標頭檔正確
            verCodes(0) = FirstLine(1).Replace("V", "").Replace("v", "")
            ' Version is stripped before V; the other way round, "Version3" would lose only its V
            ' and leave "ersion3".
            verCodes(1) = FirstLine(2).Replace("Version", "").Replace("V", "").Replace("v", "")
        End If


        ' 關閉檔案
        dlReader.Dispose()
        Return verCodes

    End Function

    ''' <summary>
    ''' Returns the fifth slash-separated field of the list's first line, or "NG" when that field is
    ''' empty. The header is not checked here, and a first line with fewer than five fields throws
    ''' IndexOutOfRangeException.
    ''' </summary>
    Public Function ifComplete(dlPath As String)

        ' Declare conditions & variables
        Dim FirstLine() As String = {"", "", "", "", ""}

        Dim dlReader As StreamReader = My.Computer.FileSystem.OpenTextFileReader(dlPath, System.Text.Encoding.GetEncoding("BIG5"))

        ' 第一行、內容
        FirstLine = dlReader.ReadLine().Split("/")
        dlReader.Dispose()

        If FirstLine(4) <> "" Then
            Return FirstLine(4)
        End If

        Return "NG"
    End Function

    ''' <summary>
    ''' Returns the second field of every line after the header, in file order; a rejected header
    ''' yields an empty array. Example: the line a.dat/MelbetecMap\a.dat/2048 contributes
    ''' MelbetecMap\a.dat. Each line needs at least two fields, and the array grows by one element
    ''' per line through ReDim Preserve.
    ''' </summary>
    Public Function get_FilePaths(dlPath As String)

        ' 用於回傳的檔案陣列
        Dim FirstLine() As String = {"", "", "", "", ""}
        Dim echLine() As String = {"", "", ""}
        Dim paths() As String = {}

        ' 計算陣列數量
        Dim i As Integer = 0

        ' 打開檔案
        Dim dlReader As StreamReader = My.Computer.FileSystem.OpenTextFileReader(dlPath, System.Text.Encoding.GetEncoding("BIG5"))

        ' 第一行、內容
        FirstLine = dlReader.ReadLine().Split("/")

        If chk_strHeader(FirstLine) = False Then ' 標頭不正確
            ' 不做任何事
        Else            ' 正確的話，就繼續讀下去
            Do While dlReader.Peek() >= 0
                ' 清除echLine，以免揮之不去的幽靈資料...
                Array.Clear(echLine, 0, 3)

                ' 從第二行開始的內容
                echLine = dlReader.ReadLine().Split("/")

                ' 將檔案路徑讀入paths()
                i = paths.Length
                ReDim Preserve paths(i)
                paths(i) = echLine(1)
            Loop
        End If

        ' 關閉檔案
        dlReader.Dispose()

        ' 傳回檔案路徑陣列paths()
        Return paths
    End Function

    ''' <summary>
    ''' Checks a split first line. Field 0 must be exactly DOWNLOADLIST and field 3, the file count,
    ''' must be digits only; the other fields are not examined. Fewer than four fields throws. IsNum
    ''' accepts an empty string, so an empty count passes here and is only rejected later, when
    ''' Convert.ToInt32 in chk_DeComprs throws on it.
    ''' </summary>
    Public Function chk_strHeader(Header() As String)

        ' 1. 檢查是否為 "DOWNLOADLIST"
        If Header(0) <> "DOWNLOADLIST" Then
            MsgBox("檔案清單的標頭內容不正確，請下載正確的衛星導航更新版本!")
            Return False
        End If

        '2. 檢查第4項是否為數字
        If IsNum(Header(3)) = False Then
            MsgBox("檔案清單的檔案數格式不正確，請下載正確的衛星導航更新版本!")
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Checks one list line against the extracted folder: the file named in field 1 must exist
    ''' under fileName and be exactly as many bytes as field 2 says. Field 0 only names the file in
    ''' messages. A size containing non-digits, or one beyond Int32 range, makes Convert.ToInt32
    ''' throw to the caller.
    ''' </summary>
    Public Function chk_echFileInfo(fileName As String, echFileInfo() As String)

        Dim fullFileInfo As String = ""
        Dim echFileLen As System.IO.FileInfo

        ' 1. 檢查第1項是否正常為檔案路徑，若檔案不存在，則傳回False表示已損壞、需重下載
        indSlash = echFileInfo(1).IndexOf("\")
        ' The first path segment in the list is swapped for fileName. With fileName
        ' C:\x\MelbetecMap, a line name/MelbetecMap\sub\a.dat/2048 is checked at
        ' C:\x\MelbetecMap\sub\a.dat and must be 2048 bytes long. If there is no backslash,
        ' IndexOf gives -1 and the whole field is used.
        fullFileInfo = fileName & "\" & echFileInfo(1).Substring(indSlash + 1)
        If My.Computer.FileSystem.FileExists(fullFileInfo) = False Then
            MsgBox("<" & echFileInfo(0) & ">檔案遺失，請下載正確的衛星導航更新版本!")
            Return False
        End If

        ' 2. 檢查檔案大小是否正確
        echFileLen = New System.IO.FileInfo(fullFileInfo)
        If echFileLen.Length <> Convert.ToInt32(echFileInfo(2)) Then
            MsgBox("<" & echFileInfo(0) & ">檔案大小不正確，請下載正確的衛星導航更新版本!")
            Return False
        End If

        ' 3. 結束輸出
        Return True
    End Function

    ''' <summary>
    ''' Checks an extracted package folder and returns its file count, or -1 after a message. The
    ''' folder's name picks the list file, the header is checked, each later line must pass
    ''' chk_echFileInfo, and the line count must equal the header's count. Example: count 120 with
    ''' 120 good lines returns 120, while 119 lines returns -1. Every later line counts as an entry,
    ''' so a blank line makes chk_echFileInfo throw on its missing fields.
    ''' </summary>
    Public Function chk_DeComprs(fileName As String) As Integer

        ' Declare conditions & variables
        Dim NaviFiles As String = ""
        Dim indSlash As Integer = 0

        Dim FirstLine() As String = {"", "", "", "", ""}
        Dim echLine() As String = {"", "", ""}

        Dim cnt As Integer = 0
        Dim nowPath As String = ""

        If System.IO.Directory.Exists(fileName) = False Then Return -1

        Dim objDirInfo As DirectoryInfo
        objDirInfo = My.Computer.FileSystem.GetDirectoryInfo(fileName)

        ' Other folder names leave nowPath empty, so NaviFiles names the folder itself,
        ' File.Exists is False and -1 is returned.
        Select Case objDirInfo.Name
            Case MelbetecNavi
                nowPath = NaviList
            Case MobileNavigator
                nowPath = MobileList
            Case MelbetecMap
                nowPath = MapList
        End Select

        NaviFiles = fileName & "\" & nowPath

        ' 如果檔案遺漏，則傳回-1表示已損壞、需重下載
        If File.Exists(NaviFiles) = False Then
            MsgBox("壓縮檔內含的檔案清單已遺失，請下載正確的衛星導航更新版本!")
            Return -1
        End If

        Dim NaviFilesReader As StreamReader = My.Computer.FileSystem.OpenTextFileReader(NaviFiles, System.Text.Encoding.GetEncoding("BIG5"))

        ' 第一行、內容
        FirstLine = NaviFilesReader.ReadLine().Split("/")
        If chk_strHeader(FirstLine) = False Then
            MsgBox("壓縮檔內含的檔案清單<標頭>已損壞，請下載正確的衛星導航更新版本!") '首行不正確時顯示訊息
            NaviFilesReader.Dispose()
            Return -1
        End If

        Do While NaviFilesReader.Peek() >= 0
            ' 清除echLine，以免揮之不去的幽靈資料...
            Array.Clear(echLine, 0, 3)

            ' 從第二行開始的內容
            echLine = NaviFilesReader.ReadLine().Split("/")

            ' 每行的版本號碼
            If chk_echFileInfo(fileName, echLine) = False Then
                MsgBox("壓縮檔內含的檔案清單<內容>已損壞，請下載正確的衛星導航更新版本!") '其他行不正確時顯示訊息
                NaviFilesReader.Dispose()
                Return -1
            End If

            ' 計算有效的檔案數量
            cnt += 1
        Loop

        ' Checked after the loop, so a count mismatch is reported only once every listed file has
        ' passed.
        If cnt <> Convert.ToInt32(FirstLine(3)) Then
            MsgBox("壓縮檔內含的總檔案數量不正確，請下載正確的衛星導航更新版本!")
            NaviFilesReader.Dispose()
            Return -1
        End If

        NaviFilesReader.Dispose()

        Return cnt

    End Function

    ''' <summary>
    ''' Same checks as chk_DeComprs, but the list is always BinList inside fullPath, whatever the
    ''' folder is called. chk_echFileInfo swaps each path's first segment for fullPath, so an entry
    ''' without a backslash is looked for directly under fullPath.
    ''' </summary>
    Public Function chk_DeComprs_BinFile(fullPath As String) As Integer

        ' Declare conditions & variables
        Dim NaviFiles As String = ""
        Dim indSlash As Integer = 0

        Dim FirstLine() As String = {"", "", "", "", ""}
        Dim echLine() As String = {"", "", ""}

        Dim cnt As Integer = 0
        Dim nowPath As String = ""
        Dim nowFile As String = ""

        If System.IO.Directory.Exists(fullPath) = False Then Return -1

        nowPath = BinList

        NaviFiles = fullPath & "\" & nowPath

        ' 如果檔案遺漏，則傳回-1表示已損壞、需重下載
        If File.Exists(NaviFiles) = False Then
            MsgBox("壓縮檔內含的檔案清單已遺失，請下載正確的衛星導航更新版本!")
            Return -1
        End If

        Dim NaviFilesReader As StreamReader = My.Computer.FileSystem.OpenTextFileReader(NaviFiles, System.Text.Encoding.GetEncoding("BIG5"))

        ' 第一行、內容
        FirstLine = NaviFilesReader.ReadLine().Split("/")
        If chk_strHeader(FirstLine) = False Then
            MsgBox("壓縮檔內含的檔案清單<標頭>已損壞，請下載正確的衛星導航更新版本!") '首行不正確時顯示訊息
            NaviFilesReader.Dispose()
            Return -1
        End If

        Do While NaviFilesReader.Peek() >= 0
            ' 清除echLine，以免揮之不去的幽靈資料...
            Array.Clear(echLine, 0, 3)

            ' 從第二行開始的內容
            echLine = NaviFilesReader.ReadLine().Split("/")

            ' 每行的版本號碼
            If chk_echFileInfo(fullPath, echLine) = False Then
                MsgBox("壓縮檔內含的檔案清單<內容>已損壞，請下載正確的衛星導航更新版本!") '其他行不正確時顯示訊息
                NaviFilesReader.Dispose()
                Return -1
            End If

            ' 計算有效的檔案數量
            cnt += 1
        Loop

        If cnt <> Convert.ToInt32(FirstLine(3)) Then
            MsgBox("壓縮檔內含的總檔案數量不正確，請下載正確的衛星導航更新版本!")
            NaviFilesReader.Dispose()
            Return -1
        End If

        NaviFilesReader.Dispose()

        Return cnt

    End Function

    ''' <summary>
    ''' Runs the self-extracting package and waits. MelbetecMap and MelbetecNavi beside it must be
    ''' removed first, or the user cancels and False is returned.
    ''' </summary>
    Public Function DeCompress(exePath As String)

        ' Declare Conditions & Variables
        Dim exeName As String = ""
        Dim achPath As String = ""
        Dim locPath As String = ""
        Dim checkVar As String = ""
        Dim destMap As String = ""
        Dim destNavi As String = ""

        Dim fi As System.IO.FileInfo
        fi = My.Computer.FileSystem.GetFileInfo(exePath)

        ' 取得資料夾完整名稱和exe檔案名稱字串
        achPath = fi.DirectoryName
        exeName = fi.Name

        ' 取得<MelbetecMap><MelbetecNavi>完整路徑
        destMap = achPath & "\" & MelbetecMap
        destNavi = achPath & "\" & MelbetecNavi

        ' 檢查<MelbetecMap><MelbetecNavi>是否存在...
        If My.Computer.FileSystem.DirectoryExists(destMap) And _
            My.Computer.FileSystem.DirectoryExists(destNavi) Then
            msgResult = MsgBox("<" & destMap & ">和<" & destNavi & _
                             ">目錄已存在，是否先將其刪除? (不刪除則無法完成解壓縮動作)", MsgBoxStyle.OkCancel)
            If msgResult = MsgBoxResult.Ok Then
                ' Or evaluates both sides, so the navi folder is still deleted when deleting the
                ' map folder fails.
                If del_Dir(destMap) = False Or del_Dir(destNavi) = False Then
                    Return False
                End If
            Else
                MsgBox("解壓縮動作已取消!")
                Return False
            End If
        ElseIf My.Computer.FileSystem.DirectoryExists(destMap) Then
            msgResult = MsgBox("<" & destMap & ">目錄已存在，是否先將其刪除? (不刪除則無法完成解壓縮動作)", MsgBoxStyle.OkCancel)
            If msgResult = MsgBoxResult.Ok Then
                If del_Dir(destMap) = False Then
                    Return False
                End If
            Else
                MsgBox("解壓縮動作已取消!")
                Return False
            End If
        ElseIf My.Computer.FileSystem.DirectoryExists(destNavi) Then
            msgResult = MsgBox("<" & destNavi & ">目錄已存在，是否先將其刪除? (不刪除則無法完成解壓縮動作)", MsgBoxStyle.OkCancel)
            If msgResult = MsgBoxResult.Ok Then
                If del_Dir(destNavi) = False Then
                    Return False
                End If
            Else
                MsgBox("解壓縮動作已取消!")
                Return False
            End If
        End If

        ' 執行解壓縮動作
        Dim proApp As New Process()
        proApp.StartInfo.FileName = exePath   ' 要執行的應用程式路徑
        ' Start and WaitForExit block the calling thread until the extractor ends. The exit code
        ' is not read, so True only means the extractor ran and ended.
        proApp.Start()
        proApp.WaitForExit()            ' 等待執行中的程式結束。
        proApp.Close()
        proApp.Dispose()

        Return True

    End Function

    ''' <summary>
    ''' Same flow as DeCompress, but the items cleared beside the executable are MelbetecMap, the AP
    ''' file and NK.bin. The AP file is the first top-level file there whose contents include
    ''' LightAVN. Existing items are offered for deletion in one prompt per combination, largest
    ''' first; Cancel or a failed del_Dir returns False, otherwise the executable runs and is waited
    ''' for.
    ''' </summary>
    Public Function DeCompress_R2(exePath As String)

        ' Declare Conditions & Variables
        Dim exeName As String = ""
        Dim achPath As String = ""
        Dim locPath As String = ""
        Dim checkVar As String = ""

        Dim destMap As String = ""

        Dim destAP As String = ""
        Dim destNK As String = ""

        Dim lstDir As ReadOnlyCollection(Of String)

        Dim fi As System.IO.FileInfo
        fi = My.Computer.FileSystem.GetFileInfo(exePath)

        ' 取得資料夾完整名稱和exe檔案名稱字串
        achPath = fi.DirectoryName
        exeName = fi.Name

        ' 取得<MelbetecMap>完整路徑
        destMap = achPath & "\" & MelbetecMap

        ' 取得含有LightAVN字串的檔案
        lstDir = My.Computer.FileSystem.FindInFiles(achPath, "LightAVN", False, FileIO.SearchOption.SearchTopLevelOnly)
        ' FindInFiles matches file contents, not names, case-sensitively here and only in achPath
        ' itself. lstDir(0), already a full path, is taken as the AP file.
        If lstDir.Count > 0 Then
            destAP = lstDir(0)
        End If

        ' 取得NK.bin檔案
        destNK = achPath & "\NK.bin"

        ' 檢查<MelbetecMap>、AP檔案、NK.bin檔案是否存在...
        If My.Computer.FileSystem.DirectoryExists(destMap) And _
            My.Computer.FileSystem.FileExists(destAP) And My.Computer.FileSystem.FileExists(destNK) Then
            msgResult = MsgBox("<" & destMap & ">和<" & destAP & ">和<" & destNK & _
                             ">目錄/檔案已存在，是否先將其刪除? (不刪除則無法完成解壓縮動作)", MsgBoxStyle.OkCancel)
            If msgResult = MsgBoxResult.Ok Then
                ' Files are deleted before the folder; DeleteFile errors are not caught and reach
                ' the caller.
                My.Computer.FileSystem.DeleteFile(destAP)
                My.Computer.FileSystem.DeleteFile(destNK)
                If del_Dir(destMap) = False Then
                    Return False
                End If
            Else
                MsgBox("解壓縮動作已取消!")
                Return False
            End If

        ElseIf My.Computer.FileSystem.DirectoryExists(destMap) And My.Computer.FileSystem.FileExists(destAP) Then
            msgResult = MsgBox("<" & destMap & ">和<" & destAP & _
                             ">目錄/檔案已存在，是否先將其刪除? (不刪除則無法完成解壓縮動作)", MsgBoxStyle.OkCancel)
            If msgResult = MsgBoxResult.Ok Then
                My.Computer.FileSystem.DeleteFile(destAP)
                If del_Dir(destMap) = False Then
                    Return False
                End If
            Else
                MsgBox("解壓縮動作已取消!")
                Return False
            End If
        ElseIf My.Computer.FileSystem.DirectoryExists(destMap) And My.Computer.FileSystem.FileExists(destNK) Then
            msgResult = MsgBox("<" & destMap & ">和<" & destNK & _
                             ">目錄/檔案已存在，是否先將其刪除? (不刪除則無法完成解壓縮動作)", MsgBoxStyle.OkCancel)
            If msgResult = MsgBoxResult.Ok Then
                My.Computer.FileSystem.DeleteFile(destNK)
                If del_Dir(destMap) = False Then
                    Return False
                End If
            Else
                MsgBox("解壓縮動作已取消!")
                Return False
            End If

        ElseIf My.Computer.FileSystem.FileExists(destAP) And My.Computer.FileSystem.FileExists(destNK) Then
            msgResult = MsgBox("<" & destAP & ">和<" & destNK & _
                             ">目錄已存在，是否先將其刪除? (不刪除則無法完成解壓縮動作)", MsgBoxStyle.OkCancel)
            If msgResult = MsgBoxResult.Ok Then
                My.Computer.FileSystem.DeleteFile(destAP)
                My.Computer.FileSystem.DeleteFile(destNK)
            Else
                MsgBox("解壓縮動作已取消!")
                Return False
            End If
        ElseIf My.Computer.FileSystem.DirectoryExists(destMap) Then
            msgResult = MsgBox("<" & destMap & ">目錄已存在，是否先將其刪除? (不刪除則無法完成解壓縮動作)", MsgBoxStyle.OkCancel)
            If msgResult = MsgBoxResult.Ok Then
                If del_Dir(destMap) = False Then
                    Return False
                End If
            Else
                MsgBox("解壓縮動作已取消!")
                Return False
            End If

        ElseIf My.Computer.FileSystem.FileExists(destAP) Then
            msgResult = MsgBox("<" & destAP & ">目錄已存在，是否先將其刪除? (不刪除則無法完成解壓縮動作)", MsgBoxStyle.OkCancel)
            If msgResult = MsgBoxResult.Ok Then
                My.Computer.FileSystem.DeleteFile(destAP)
            Else
                MsgBox("解壓縮動作已取消!")
                Return False
            End If
        ElseIf My.Computer.FileSystem.FileExists(destNK) Then
            msgResult = MsgBox("<" & destNK & ">目錄已存在，是否先將其刪除? (不刪除則無法完成解壓縮動作)", MsgBoxStyle.OkCancel)
            If msgResult = MsgBoxResult.Ok Then
                My.Computer.FileSystem.DeleteFile(destNK)
            Else
                MsgBox("解壓縮動作已取消!")
                Return False
            End If
        End If

        ' 執行解壓縮動作
        Dim proApp As New Process
        proApp.StartInfo.FileName = exePath   ' 要執行的應用程式路徑
        proApp.Start()
        proApp.WaitForExit()        ' 等待執行中的程式結束。
        proApp.Close()
        proApp.Dispose()

        Return True

    End Function

    ''' <summary>
    ''' Looks for picName in each .pan file directly inside chkPath, without searching subfolders,
    ''' and returns True at the first match or False, as an Object. Names are compared trimmed and
    ''' upper-cased, so " a.JPG" matches "A.jpg". A missing chkPath makes GetFiles throw.
    ''' </summary>
    Public Function IsPicUsed(picName As String, chkPath As String)

        ' 檢查picName是否為屬於chkPath所含的Building.pan檔內的照片名稱
        ' 若被使用-1、未使用-0；用Return @result來代表。
        Dim dirInfo As DirectoryInfo = New DirectoryInfo(chkPath)
        Dim fileInfos As FileInfo() = dirInfo.GetFiles("*.pan")
        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim aryPhotos() As String

        Dim strPhoto As String = ""
        Dim result As Object = False

        For i = 0 To fileInfos.Length - 1

            aryPhotos = ccSpot.getPhotos(fileInfos(i).FullName)
            For j = 0 To aryPhotos.Length - 1
                strPhoto = aryPhotos(j).Trim
                If strPhoto.ToUpper = picName.Trim.ToUpper Then
                    result = True
                    Return result
                End If
            Next j
        Next i

        Return result

    End Function

    ''' <summary>
    ''' Same test against an explicit list of spot file paths; only pic.Name, the file name with its
    ''' extension, is compared.
    ''' </summary>
    Public Function IsPicUsed(pic As FileInfo, files() As String) As Object
        ' 檢查picName是否為屬於chkPath所含的Building.pan檔內的照片名稱
        ' 若被使用-1、未使用-0；用Return @result來代表。
        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim aryPhotos() As String

        Dim strPhoto As String = ""
        Dim result As Object = False

        For i = 0 To files.Length - 1
            aryPhotos = ccSpot.getPhotos(files(i))
            For j = 0 To aryPhotos.Length - 1
                strPhoto = aryPhotos(j).Trim
                If strPhoto.ToUpper = pic.Name.Trim.ToUpper Then
                    result = True
                    Return result
                End If
            Next j
        Next i
        Return result
    End Function

    ''' <summary>
    ''' Refills one of the form's two tree views with each logical drive and two folder levels below
    ''' it, selects C:\ when present, sorts, and returns the node collection as Object. trvSender
    ''' must name one of the two controls; any other value keeps trv from an earlier call, which is
    ''' Nothing on the first call.
    ''' </summary>
    Public Function shw_Folders(ByVal trvSender As String)

        '        ------------------------------------------------------------------------
        ' 程式名稱 : ShowFolders
        ' 說明     : 顯示資料夾目錄樹
        '        ------------------------------------------------------------------------

        ' 宣告變數
        Dim MyFolder() As String ' 邏輯硬碟陣列
        Dim MySubDirName As String
        Dim Node As TreeNode ' 節點


        If mngSpot Is Nothing Then mngSpot = New Spot_Mng

        ' 指定TreeView
        Select Case trvSender
            Case "trv_FileMng"
                trv = mngSpot.trv_FileMng
            Case "trv_FrmPicMng"
                trv = mngSpot.trv_FrmPicMng
        End Select

        ' TreeView起始化
        trv.BeginUpdate()
        trv.Nodes.Clear()

        ' 列舉邏輯硬碟的符號
        MyFolder = Directory.GetLogicalDrives
        For Each MySubDirName In MyFolder

            ' 子節點的目錄名稱
            Node = New TreeNode(MySubDirName, 0, 0)
            ' 新增第一層節點
            trv.Nodes.Add(Node)
            ' Name is set after Add because FullPath needs the node to be in a tree; it makes each
            ' node's key equal to its path.
            Node.Name = Node.FullPath

            ' 列出目錄內子目錄
            AddDirectories(Node)

            ' 如果是C槽的話，就設定預設反白
            If MySubDirName = "C:\" Then trv.SelectedNode = Node
        Next

        ' 排列順序
        trv.Sort()
        trv.EndUpdate()

        ' 顯示trv_FrmPicMng
        Return trv.Nodes


    End Function

    ''' <summary>
    ''' Replaces tn's children with its subfolders and gives each of them its own child folders
    ''' through AddSubDirectories, so each listed folder that has subfolders shows an expand marker.
    ''' A location that cannot be listed, such as a drive with no media, is left without children.
    ''' </summary>
    Public Sub AddDirectories(ByVal tn As TreeNode)

        '        ------------------------------------------------------------------------
        ' 程式名稱 : AddDirectories
        ' 說明     : 加入感應到的目錄或檔案
        '        ------------------------------------------------------------------------


        Dim SubDirName As DirectoryInfo
        Dim SubDir As DirectoryInfo()
        Dim Node As TreeNode
        Dim TravelNodePath As String

        ' 上層的頁面 (the tree joins a root such as "/" to its folders with "\": "/\tmp" is "/tmp")
        TravelNodePath = tn.FullPath.Replace("/\", "/")

        ' 初始化
        SubDirName = New DirectoryInfo(TravelNodePath)
        tn.Nodes.Clear()

        Try
            ' 取得指定位置底下的目錄
            SubDir = SubDirName.GetDirectories()
        Catch e As Exception
            ' 出現錯誤甚麼都不做
            Exit Sub
        End Try

        ' 顯示子目錄
        For Each SubDirName In SubDir
            ' Image index 1 for folders and 2 when selected, against the tree view's image list;
            ' drives use 0.
            Node = New TreeNode(SubDirName.Name, 1, 2)
            tn.Nodes.Add(Node)
            Node.Name = Node.FullPath

            ' 顯示以下的目錄
            AddSubDirectories(Node)

        Next

    End Sub

    ''' <summary>
    ''' Fills one level of child folders without recursing further. A node whose path is exactly 桌面
    ''' is resolved to the user's Desktop folder instead of a literal path. Any listing error leaves
    ''' the node empty.
    ''' </summary>
    Public Sub AddSubDirectories(ByVal tn As TreeNode)

        '        ------------------------------------------------------------------------
        ' 程式名稱 : AddSubDirectories
        ' 說明     : 加入感應到的目錄或檔案，但不含第一層
        '        ------------------------------------------------------------------------

        Dim SubDirName As DirectoryInfo
        Dim SubDir As DirectoryInfo()
        Dim Node As TreeNode
        Dim TravelNodePath As String

        ' 上層的頁面 (the tree joins a root such as "/" to its folders with "\": "/\tmp" is "/tmp")
        TravelNodePath = tn.FullPath.Replace("/\", "/")

        ' 初始化
        tn.Nodes.Clear()

        ' 找每一層的子目錄
        If TravelNodePath = "桌面" Then
            SubDirName = New DirectoryInfo(My.Computer.FileSystem.SpecialDirectories.Desktop)
        Else
            SubDirName = New DirectoryInfo(TravelNodePath)
        End If

        Try
            SubDir = SubDirName.GetDirectories()
        Catch e As Exception
            Exit Sub
        End Try

        ' 顯示子目錄
        For Each SubDirName In SubDir
            Node = New TreeNode(SubDirName.Name, 1, 2)
            tn.Nodes.Add(Node)
            Node.Name = Node.FullPath
        Next

    End Sub

    ''' <summary>
    ''' Asc gives the character's code in the current ANSI code page. A single-byte code from 16 to
    ''' 255 has two hex digits and counts 1, while a double-byte character, such as a Chinese one
    ''' under Big5, gives a longer hex string and counts 2. Codes below 16, such as tab (9, hex
    ''' "9"), also count 2.
    ''' </summary>
    Public Function getCharLen(aChar As Char) As Integer
        '        -----------------------------
        ' 程式名稱 : getCharLen
        ' 功    能 : 計算一個字元所佔的長度。半型字元計為 1 ，全型字元計為 2。
        ' 傳入參數 : String
        ' 傳 回 值 : Integer
        '        -----------------------------

        ' 假設半型字元中 (Hex(Asc("^")) 將會得到大於255的值，例如：AA），為大字集
        ' 在 Windows 中，任何一個全型字元都會佔用兩個半型字元的空間
        ' 空白鍵其實是一個半型字元，要忽略
        If Hex(Asc(aChar)).Length = 2 Then
            getCharLen = 1
        Else
            getCharLen = 2
        End If

    End Function

    ''' <summary>
    ''' Sums getCharLen over the string, giving its byte length in the ANSI code page; under Big5,
    ''' two Chinese characters and one letter give 2 + 2 + 1 = 5.
    ''' </summary>
    Public Function cntString(sText As String) As Integer
        '        -----------------------------
        ' 程式名稱 : cntString
        ' 功    能 : 計算字串的長度。半型字元計為 1 ，全型字元計為 2。
        ' 傳入參數 : String
        ' 傳 回 值 : Integer

        '        -----------------------------

        Dim i As Integer = 0, wCnt As Integer = 0, w As Char

        For i = 0 To sText.Length - 1
            w = sText.Substring(i, 1)
            If getCharLen(w) = 1 Then
                wCnt = wCnt + 1
            ElseIf getCharLen(w) = 2 Then
                wCnt = wCnt + 2
            End If
        Next

        Return wCnt
    End Function

    ''' <summary>
    ''' Checks spot input in this order: the building name must not be blank, the phone must be
    ''' digits only (an empty phone passes, since IsNum accepts it), then each of nine values must
    ''' fit, by cntString, in the length of the matching panSpot field after Initialize. values,
    ''' sizes and fields are parallel arrays, so reordering one means reordering all three. Example:
    ''' a limit of 5 rejects three Chinese characters (6).
    ''' </summary>
    Public Function checkPhoto(chPhoto As String, chBuilding As String, chClass As String, chAreaCode As String, chTel As String, _
                               chCounty As String, chCity As String, chAddress As String, chInfo As String, _
                               chLongitude As String, chLatitude As String) As Boolean
        ' 各欄位不可超過景點檔的欄位長度(Big5)，電話只能是數字，景點名稱不可空白
        Dim spot As New cls_MySpot.panSpot
        spot.Initialize()
        Dim values() As String = {chBuilding, chPhoto, chClass, chAreaCode, chTel, chCounty, chCity, chAddress, chInfo}
        Dim sizes() As Integer = {spot.nBuilding.Length, spot.nPhoto.Length, spot.nClass.Length, spot.nAreaCode.Length, spot.nTel.Length, _
                                  spot.nCounty.Length, spot.nCity.Length, spot.nAddress.Length, spot.nInfo.Length}
        Dim fields() As String = {"景點名稱", "圖檔名稱", "分類名稱", "區碼", "電話", "縣市", "鄉鎮市區", "地址", "資訊內容"}
        Dim isOK As Boolean = True

        If chBuilding.Trim() = "" Then
            MsgBox("請輸入<景點名稱>!")
            Return False
        End If
        If IsNum(chTel) = False Then
            MsgBox("<電話>只能輸入數字!")
            Return False
        End If
        For i As Integer = 0 To values.Length - 1
            If cntString(values(i)) > sizes(i) Then
                MsgBox("<" & fields(i) & ">的長度不可超過" & sizes(i) & "個字元(中文字為2個字元)!")
                Return False
            End If
        Next
        Return isOK
    End Function

    ''' <summary>
    ''' True only if every character is an ASCII digit 0-9, so "-1", "1.5" and full-width digits
    ''' fail; an empty string has nothing to reject and returns True.
    ''' </summary>
    Public Function IsNum(sNum As String) As Boolean
        '        -----------------------------
        ' 程式名稱 : checkNum
        ' 功    能 : 判斷字串是否只含數字？
        ' 傳入參數 : 字串sNum
        ' 傳 回 值 : True 只含數字 / False 不是數字，須排除
        '        -----------------------------
        Dim i As Integer = 0, w As Char
        For i = 0 To sNum.Length - 1
            w = sNum.Substring(i, 1)
            If Asc(w) < Asc("0") Or Asc(w) > Asc("9") Then Return False
        Next
        Return True
    End Function

    ''' <summary>
    ''' Builds a ten-digit MMddHHmmss time stamp, e.g. 5 March 14:07:09 gives 0305140709. It holds
    ''' no year, and two calls within the same second return the same value. Returned as Object.
    ''' </summary>
    Public Function get_RandomNo()

        ' 宣告一個日期時間的變數
        Dim I_DateTime As DateTime
        Dim myDate As String = ""

        ' 取得現在時間
        I_DateTime = DateTime.Now

        ' 指定回傳值
        myDate = I_DateTime.Month.ToString().PadLeft(2, "0")
        myDate = myDate & I_DateTime.Day.ToString().PadLeft(2, "0")
        myDate = myDate & I_DateTime.Hour.ToString().PadLeft(2, "0")
        myDate = myDate & I_DateTime.Minute.ToString().PadLeft(2, "0")
        myDate = myDate & I_DateTime.Second.ToString().PadLeft(2, "0")

        Return myDate
    End Function

    ''' <summary>
    ''' Decides whether the local MelbetecMap and MelbetecNavi folders under all-users application
    ''' data fit on the drive of dirSDPath, counting the card's old copies of those folders as
    ''' reusable. Only folders directly under dirSDPath with those exact names are counted, and
    ''' dirSDPath must exist or GetDirectories throws. Sizes are sums of file lengths, not the space
    ''' the file system allocates.
    ''' </summary>
    Public Function ifSpaceEnough(dirSDPath As String) As Boolean
        Dim myDir As System.IO.DirectoryInfo = New DirectoryInfo(dirSDPath)
        Dim myDrv As System.IO.DriveInfo = New DriveInfo(myDir.Root.FullName)

        Dim sum_SDFree As Long = 0 ' 總可用空間
        Dim sum_SDMap As Long = 0 ' 隨身硬碟上PanaMap資料夾檔案大小總和
        Dim SDfi As FileInfo
        Dim pPath As String = ""
        Dim nPath As String = ""

        Dim sum_pSize As Long = 0 ' MelbetecMap資料夾與檔案大小總和
        Dim sum_nSize As Long = 0 ' MelbetecNavi資料夾與檔案大小總和
        Dim mapFi As FileInfo
        Dim naviFi As FileInfo
        Dim ifEnough As Boolean = True

        Dim sum_SDNavi As Long ' 隨身硬碟上PanaNavi資料夾檔案大小總和

        Dim dirSub As DirectoryInfo()

        Dim i As Integer

        Dim subFI As FileInfo() = Nothing

        ' 取得隨身硬碟上的PanaMap與PanaNavi檔案大小...
        dirSub = myDir.GetDirectories()
        For i = 0 To dirSub.Length - 1 ' 加上隨身硬碟上的PanaMap與PanaNavi檔案大小
            Select Case dirSub(i).Name
                Case MelbetecNavi
                    subFI = dirSub(i).GetFiles("*.*", SearchOption.AllDirectories)
                    For Each SDfi In subFI
                        sum_SDNavi = sum_SDNavi + SDfi.Length
                    Next
                Case MelbetecMap
                    subFI = dirSub(i).GetFiles("*.*", SearchOption.AllDirectories)
                    For Each SDfi In subFI
                        sum_SDMap = sum_SDMap + SDfi.Length
                    Next
            End Select
        Next i

        ' Space the copy may use is the drive's free space plus what the old MelbetecNavi and
        ' MelbetecMap folders on the card hold, since those get replaced. E.g. 500 MB free, 200 MB
        ' old navi and 1000 MB old map give 1700 MB.
        sum_SDFree = sum_SDNavi + sum_SDMap + myDrv.AvailableFreeSpace

        ' 計算本機PanaMap資料夾與PanaNavi資料夾現有的檔案大小
        pPath = My.Computer.FileSystem.SpecialDirectories.AllUsersApplicationData & "\" & MelbetecMap
        nPath = My.Computer.FileSystem.SpecialDirectories.AllUsersApplicationData & "\" & MelbetecNavi

        Dim mapDir As DirectoryInfo = New DirectoryInfo(pPath)
        Dim naviDir As DirectoryInfo = New DirectoryInfo(nPath)

        If mapDir.Exists Then
            Dim mapFiles = mapDir.GetFiles("*.*", SearchOption.AllDirectories)
            For Each mapFi In mapFiles
                sum_pSize = sum_pSize + mapFi.Length
            Next
        End If

        If naviDir.Exists Then
            Dim naviFiles = naviDir.GetFiles("*.*", SearchOption.AllDirectories)
            For Each naviFi In naviFiles
                sum_nSize = sum_nSize + naviFi.Length
            Next
        End If

        ' Less-or-equal, so an exact fit counts as not enough: 1700 MB usable against 1700 MB
        ' needed gives False.
        If sum_SDFree <= (sum_pSize + sum_nSize) Then
            ifEnough = False
        End If

        Return ifEnough
        ' ----------------計算檔案大小結束-----------------
    End Function

    ''' <summary>
    ''' Checks the map viewer DLL and LIB and the MelbetecMap folder beside the running program.
    ''' Returns 1 when all exist and 2 when either library file is missing; libraries are checked
    ''' before the folder, so all three missing also gives 2. Returns 3 when only the folder is
    ''' missing. Every case is covered, so the result is always 1, 2 or 3.
    ''' </summary>
    Public Function ifLoadMapExist() As Integer

        Dim loadMapExist As Integer
        Dim strDll As String = Application.StartupPath() & "\" & "MapViewerTradi.dll"
        Dim strLib As String = Application.StartupPath() & "\" & "MapViewerTradi.lib"
        Dim strMap As String = Application.StartupPath() & "\" & "MelbetecMap"

        If File.Exists(strDll) And File.Exists(strLib) And Directory.Exists(strMap) Then
            loadMapExist = 1 ' 全部檔案存在
        ElseIf (File.Exists(strDll) = False Or File.Exists(strLib) = False) Then
            loadMapExist = 2 ' 缺少必要DLL/LIB檔案，請重新安裝車資工具程式。
        ElseIf Directory.Exists(strMap) = False Then
            loadMapExist = 3 ' 下載的新地圖檔案已遺失，必須再下載車資更新!
        End If

        Return loadMapExist

    End Function

    ''' <summary>
    ''' True when any text field is non-empty or any numeric field is non-zero. In VB an empty
    ''' String equals Nothing and Nothing for an Integer is 0, so both sides of each Or test the
    ''' same thing. Example: all empty and zero gives False; tmp_City = 3 alone gives True.
    ''' </summary>
    Public Function ifAnyValue(tmp_Building As String, tmp_AreaCode As Integer, tmp_Tel As String, tmp_County As Integer, tmp_City As Integer, _
                               tmp_Address As String) As Boolean
        ifAnyValue = False

        ' 給提示視窗的顯示訊息
        If tmp_Building <> "" Or tmp_Building <> Nothing Then
            ifAnyValue = True
        End If

        If tmp_AreaCode <> 0 Or tmp_AreaCode <> Nothing Then
            ifAnyValue = True
        End If

        If tmp_Tel <> "" Or tmp_Tel <> Nothing Then
            ifAnyValue = True
        End If

        If tmp_County <> 0 Or tmp_County <> Nothing Then
            ifAnyValue = True
        End If

        If tmp_City <> 0 Or tmp_City <> Nothing Then
            ifAnyValue = True
        End If

        If tmp_Address <> "" Or tmp_Address <> Nothing Then
            ifAnyValue = True
        End If

        Return ifAnyValue
    End Function

    ''' <summary>
    ''' Clears the read-only flag on every file under dirPath, the same step del_Dir takes before
    ''' deleting; folders keep their attributes. dirPath must exist or GetFiles throws. Returns
    ''' True, as Object, once the loop finishes.
    ''' </summary>
    Public Function set_DirAttribute(dirPath As String)

        '        ------------------------------------------------------------------------
        ' 程式名稱 : set_DirAttribute
        ' 說明     : Files設成一般屬性 - 可讀寫刪除
        '        ------------------------------------------------------------------------

        Dim objDirInfo As DirectoryInfo
        objDirInfo = My.Computer.FileSystem.GetDirectoryInfo(dirPath)
        Dim subFI As FileInfo() = objDirInfo.GetFiles("*.*", SearchOption.AllDirectories)
        Dim fiPathInfo As FileInfo
        '去除所有檔案的唯讀屬性
        For Each fiPathInfo In subFI
            fiPathInfo.Attributes = fiPathInfo.Attributes And Not FileAttributes.ReadOnly
        Next

        Return True
    End Function

End Class
