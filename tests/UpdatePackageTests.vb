Imports System.IO.Compression
Imports MySpot

Public Class UpdatePackageTests
    ''' <summary>
    ''' A per-instance temp folder for tests that build package folders directly instead of
    ''' unpacking.
    ''' </summary>
    Private work As String = NewFolder()

    ' A package folder (MelbetecMap or MelbetecNavi) under root: its files and the list that
    ' cls_photo reads, "DOWNLOADLIST/V<ver>/Version<ver>/<count>/<mode>" then "name/path/size".
    Private Sub MakeFolder(ByVal root As String, ByVal folderName As String, ByVal version As Integer, ByVal mode As String, ParamArray files() As String)
        Dim dir As String = Path.Combine(root, folderName)
        Directory.CreateDirectory(dir)
        ' The header joins its fields with "/": list tag, version, version, file count and mode,
        ' e.g. "DOWNLOADLIST/V1/Version1/2/A".
        Dim list As New List(Of String) From {String.Join("/", "DOWNLOADLIST", "V" & version, "Version" & version, files.Length, mode)}
        For Each name As String In files
            ' The content holds the version, e.g. "map1.dat1". Files from different versions
            ' therefore differ in text, as at 785.
            System.IO.File.WriteAllText(Path.Combine(dir, name), name & version)
            ' Each entry is name/folder\name/size in bytes, with the size read back from the file
            ' just written.
            list.Add(name & "/" & folderName & "\" & name & "/" & New FileInfo(Path.Combine(dir, name)).Length)
        Next
        ' The map and navi folders each get their own list file name.
        System.IO.File.WriteAllLines(Path.Combine(dir, If(folderName = "MelbetecMap", "MapList.txt", "NaviList.txt")), list)
    End Sub

    ' The package as the README makes it: the stand-in exe beside the zip of the two folders.
    Private Function MakePackage(ByVal version As Integer, ByVal mode As String) As String
        Dim src As String = NewFolder()
        MakeFolder(src, "MelbetecMap", version, mode, "map1.dat", "map2.dat")
        MakeFolder(src, "MelbetecNavi", version, mode, "navi.exe")
        ' Written after the list, so extra.dat is in the folder but not in the list and not
        ' counted.
        System.IO.File.WriteAllText(Path.Combine(src, "MelbetecMap", "extra.dat"), "not listed")
        Dim pkg As String = NewFolder()
        ZipFile.CreateFromDirectory(src, Path.Combine(pkg, "update.zip"))
        ' SelfExtract.exe unpacks the zip with its own name into its own folder. Copying it as
        ' update.exe beside update.zip makes the two a runnable package.
        System.IO.File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SelfExtract.exe"), Path.Combine(pkg, "update.exe"))
        Return Path.Combine(pkg, "update.exe")
    End Function

    Private Sub WaitFor(ByVal done As Func(Of Boolean))
        Dim until As DateTime = DateTime.Now.AddSeconds(60)
        ' The work runs in the background while the buttons are disabled. This pumps messages and
        ' sleeps 20 ms between checks, for up to 60 seconds.
        Do Until done() OrElse DateTime.Now > until
            Application.DoEvents()
            System.Threading.Thread.Sleep(20)
        Loop
        ' Fails the test if the condition never became true in time.
        Assert.True(done())
    End Sub

    Private Sub Unpack(ByVal f As Spot_Mng, ByVal exe As String)
        f.txt_Loc.Text = exe
        Using New Answers()
            Click(f.btn_deComprs)
            ' The button is re-enabled when the unpack ends, so that marks completion.
            WaitFor(Function() f.btn_deComprs.Enabled)
        End Using
    End Sub

    Private Sub SendTo(ByVal f As Spot_Mng, ByVal card As String)
        ' Presets the card folder the send button's folder dialog returns.
        f.fldrBrwsDialog.SelectedPath = card
        Using New Answers()
            Click(f.btn_SendToSD)
            WaitFor(Function() f.btn_SendToSD.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub UnpackRunsThePackageChecksItsFilesAndShowsTheCount()
        Using f As Spot_Mng = OpenForm()
            Unpack(f, MakePackage(1, "A"))
            ' Three files are listed across both folders (two map, one navi). The unlisted
            ' extra.dat is not counted.
            Assert.Equal("3", f.lbl_FileCnt.Text)
            Assert.Equal("解壓縮後的檔案檢查正確!", f.lbl_Correct.Text)
            ' lbl_desPath holds where the package was unpacked.
            Assert.True(System.IO.File.Exists(Path.Combine(f.lbl_desPath.Text, "MelbetecNavi", "navi.exe")))
        End Using
    End Sub

    <Fact>
    Public Sub SendingModeAReplacesTheFoldersAndKeepsTheCardsOwnFiles()
        Dim card As String = NewFolder()
        ' The card has its own photoFile folder, fav.dat and old.dat, and a list of version 9 with
        ' no files, older than the package's version 10.
        Directory.CreateDirectory(Path.Combine(card, "MelbetecNavi", "photoFile"))
        System.IO.File.WriteAllText(Path.Combine(card, "MelbetecNavi", "fav.dat"), "mine")
        System.IO.File.WriteAllText(Path.Combine(card, "MelbetecNavi", "old.dat"), "old")
        System.IO.File.WriteAllText(Path.Combine(card, "MelbetecNavi", "NaviList.txt"), "DOWNLOADLIST/V9/Version9/0/A")
        Using f As Spot_Mng = OpenForm()
            Unpack(f, MakePackage(10, "A"))
            SendTo(f, card)
            Assert.Equal(card, f.lbl_SDPath.Text)
            Assert.Equal("3", f.lbl_SDFileCnt.Text)
        End Using
        ' In mode A the test expects the card's own fav.dat and photoFile to survive, old.dat to
        ' be gone, and even the unlisted extra.dat to be copied.
        Assert.Equal("mine", System.IO.File.ReadAllText(Path.Combine(card, "MelbetecNavi", "fav.dat")))
        Assert.True(Directory.Exists(Path.Combine(card, "MelbetecNavi", "photoFile")))
        Assert.False(System.IO.File.Exists(Path.Combine(card, "MelbetecNavi", "old.dat")))
        Assert.True(System.IO.File.Exists(Path.Combine(card, "MelbetecMap", "extra.dat")))
    End Sub

    <Fact>
    Public Sub SendingModeBCopiesOnlyTheListedFiles()
        Dim card As String = NewFolder()
        Using f As Spot_Mng = OpenForm()
            ' Mode B on an empty card: only the listed files and the list file itself are
            ' expected, so extra.dat must not be copied.
            Unpack(f, MakePackage(2, "B"))
            SendTo(f, card)
            Assert.Equal("3", f.lbl_SDFileCnt.Text)
        End Using
        Assert.True(System.IO.File.Exists(Path.Combine(card, "MelbetecMap", "map2.dat")))
        Assert.True(System.IO.File.Exists(Path.Combine(card, "MelbetecMap", "MapList.txt")))
        Assert.False(System.IO.File.Exists(Path.Combine(card, "MelbetecMap", "extra.dat")))
    End Sub

    <Fact>
    Public Sub AnOlderPackageIsNotSent()
        Dim card As String = NewFolder()
        ' The card already holds a version 9 map folder, so the version 1 package is older and the
        ' send is refused with the message on lbl_SDInfo.
        MakeFolder(card, "MelbetecMap", 9, "A", "map1.dat")
        Using f As Spot_Mng = OpenForm()
            Unpack(f, MakePackage(1, "A"))
            SendTo(f, card)
            Assert.Equal("傳送動作已取消，更新的檔案為舊版本!", f.lbl_SDInfo.Text)
        End Using
        ' The card's map file keeps its version 9 text, and no navi folder is created.
        Assert.Equal("map1.dat9", System.IO.File.ReadAllText(Path.Combine(card, "MelbetecMap", "map1.dat")))
        Assert.False(Directory.Exists(Path.Combine(card, "MelbetecNavi")))
    End Sub

    <Fact>
    Public Sub UnpackR2OffersToDeleteTheApplicationFileLeftBesideThePackage()
        Dim exe As String = Path.Combine(work, "update.exe")
        System.IO.File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SelfExtract.exe"), exe)
        ' A file beside the package that DeCompress_R2 is expected to offer to delete. Answers
        ' gives OK to that offer.
        System.IO.File.WriteAllText(Path.Combine(work, "ap.bin"), "LightAVN 2")
        Using New Answers()
            Assert.True(New cls_photo().DeCompress_R2(exe))
        End Using
        Assert.False(System.IO.File.Exists(Path.Combine(work, "ap.bin")))
    End Sub

    <Fact>
    Public Sub AListWithAWrongSizeOrCountIsRefused()
        Dim photo As New cls_photo
        MakeFolder(work, "MelbetecMap", 1, "A", "map1.dat", "map2.dat")
        Dim mapDir As String = Path.Combine(work, "MelbetecMap")
        Using New Answers()
            ' A list matching its folder gives the file count, 2.
            Assert.Equal(2, photo.chk_DeComprs(mapDir))
            ' One byte added makes map2.dat's size differ from its list entry, giving -1.
            System.IO.File.AppendAllText(Path.Combine(mapDir, "map2.dat"), "x")
            Assert.Equal(-1, photo.chk_DeComprs(mapDir))

            Dim other As String = NewFolder()
            MakeFolder(other, "MelbetecMap", 1, "A", "map1.dat", "map2.dat")
            mapDir = Path.Combine(other, "MelbetecMap")
            Dim list() As String = System.IO.File.ReadAllLines(Path.Combine(mapDir, "MapList.txt"))
            ' The header claims 3 files while only 2 are listed, giving -1.
            list(0) = "DOWNLOADLIST/V1/Version1/3/A"
            System.IO.File.WriteAllLines(Path.Combine(mapDir, "MapList.txt"), list)
            Assert.Equal(-1, photo.chk_DeComprs(mapDir))
        End Using
    End Sub
End Class

Public Class HelpTests
    <Fact>
    Public Sub HelpOpensThePageThroughTheBrowser()
        Using f As Spot_Mng = OpenForm()
            ' btn_Help looks beside the running program, here the test host.
            Dim page As String = Application.StartupPath & "\HSpot\Help.htm"
            ' Copies the page only if it is missing, so that only a page this test made is deleted
            ' afterwards.
            Dim made As Boolean = Not System.IO.File.Exists(page)
            If made Then
                Directory.CreateDirectory(Path.Combine(Application.StartupPath, "HSpot"))
                System.IO.File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "HSpot", "Help.htm"), page)
            End If
            ' The browser object btn_Help creates prints the page it shows to the console, so
            ' console output is captured to see which page was opened.
            Dim out As New StringWriter, stdout As TextWriter = Console.Out
            Try
                Console.SetOut(out)
                Click(f.btn_Help)
            Finally
                ' Restored in Finally, so a failing click still leaves later tests writing to the
                ' real console.
                Console.SetOut(stdout)
                If made Then Directory.Delete(Path.Combine(Application.StartupPath, "HSpot"), True)
            End Try
            Assert.Contains(page, out.ToString())
        End Using
    End Sub
End Class
