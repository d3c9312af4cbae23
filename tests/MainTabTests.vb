Imports MySpot

''' <summary>
''' Each test gets a new instance, because xUnit builds one per test, so every test gets its own
''' empty temp folder and sees no class files from other tests.
''' </summary>
Public Class MainTabTests
    Private ccSpot As New cls_MySpot
    ''' <summary>
    ''' A new folder under the temp path per instance. The class files and pictures a test writes
    ''' are the only ones listed.
    ''' </summary>
    Private folder As String = NewFolder()

    Private Sub AddClass(ByVal className As String, ParamArray spots() As String)
        TestData.AddClass(folder, className, spots)
    End Sub

    <Fact>
    Public Sub SelectingAFolderListsItsClassesAndAClassListsItsSpots()
        ' The spots are added B first, then A. The assertion at 102 expects A, B, so the spot list
        ' is sorted by name and not kept in file order.
        AddClass("美食", "B|b.jpg", "A|a.jpg")
        ' A class file with no spots. AddClass still creates the empty file, so the class shows in
        ' the list.
        AddClass("空")
        Using f As Spot_Mng = OpenForm()
            SelectFolder(f.trv_FileMng, folder)
            ' Only the .pan files are listed, with their extension. OrderBy is there because the
            ' test does not fix the order of the class list.
            Assert.Equal(New String() {"空.pan", "美食.pan"}, Items(f.lsb_spotClass).OrderBy(Function(s) s).ToArray())

            f.lsb_spotClass.SelectedItem = "美食.pan"
            ' The class name box shows the selected file's name without ".pan".
            Assert.Equal("美食", f.txt_ClassName.Text)
            Assert.Equal(New String() {"A", "B"}, Items(f.lsb_spotName))

            ' The class list allows more than one selection (select-all picks three at 117).
            ' Without ClearSelected, setting SelectedItem would add 空 to 美食 instead of replacing
            ' it.
            f.lsb_spotClass.ClearSelected()
            f.lsb_spotClass.SelectedItem = "空.pan"
            Assert.Equal(1, f.lsb_spotName.Items.Count)
            ' An empty class gives one placeholder line starting with "(" rather than an empty
            ' list.
            Assert.StartsWith("(", Items(f.lsb_spotName)(0))
        End Using
    End Sub

    <Fact>
    Public Sub SelectAllSelectsEveryItemAndASecondClickClears()
        AddClass("a") : AddClass("b") : AddClass("c")
        Using f As Spot_Mng = OpenForm()
            SelectFolder(f.trv_FileMng, folder)
            ' btn_SelAllClass toggles: the first click selects all three classes, the second
            ' clears them.
            Click(f.btn_SelAllClass)
            Assert.Equal(3, f.lsb_spotClass.SelectedItems.Count)
            Click(f.btn_SelAllClass)
            Assert.Equal(0, f.lsb_spotClass.SelectedItems.Count)
        End Using
    End Sub

    <Fact>
    Public Sub SelectingAFolderInThePictureTreeListsItsPictures()
        ' The files are empty because only the extension decides what is listed: .jpg and .bmp are
        ' expected, .txt is not.
        System.IO.File.WriteAllText(Path.Combine(folder, "a.jpg"), "")
        System.IO.File.WriteAllText(Path.Combine(folder, "b.bmp"), "")
        System.IO.File.WriteAllText(Path.Combine(folder, "c.txt"), "")
        Using f As Spot_Mng = OpenForm()
            SelectFolder(f.trv_FrmPicMng, folder)
            Assert.Equal(New String() {"a.jpg", "b.bmp"}, Items(f.lsb_PicFile))
        End Using
    End Sub

    <Fact>
    Public Sub CheckMarksThePicturesNoSpotUses()
        ' Only used.jpg is named by a spot. free.jpg sits in the same folder with no spot pointing
        ' at it.
        AddClass("美食", "A|used.jpg")
        System.IO.File.WriteAllText(Path.Combine(folder, "used.jpg"), "")
        System.IO.File.WriteAllText(Path.Combine(folder, "free.jpg"), "")
        Using f As Spot_Mng = OpenForm()
            ' The folder to check is set directly on the label that btnCheck reads, instead of
            ' through a dialog.
            f.lbl_chkPath.Text = folder
            Click(f.btnCheck)
            ' Every picture in the folder is listed. The one no spot refers to gets a leading "*",
            ' and the used one is listed bare.
            Assert.Equal(New String() {"*free.jpg", "used.jpg"}, Items(f.lsb_UnusedPics))
        End Using
    End Sub

    <Fact>
    Public Sub ASelectedPictureIsPreviewed()
        ' bad.jpg is named by spot B but holds text, so it cannot load as a picture.
        AddClass("美食", "A|used.jpg", "B|bad.jpg")
        WritePicture(Path.Combine(folder, "used.jpg"))
        WritePicture(Path.Combine(folder, "free.jpg"))
        System.IO.File.WriteAllText(Path.Combine(folder, "bad.jpg"), "no picture")
        Using f As Spot_Mng = OpenForm()
            SelectFolder(f.trv_FileMng, folder)
            f.lsb_spotClass.SelectedItem = "美食.pan"
            f.lsb_spotName.SelectedItem = "B"
            ' A file that fails to load leaves the preview showing its ErrorImage, the same
            ' object, not a copy.
            Assert.Same(f.pcb_BrwsPic.ErrorImage, f.pcb_BrwsPic.Image)
            f.lsb_spotName.SelectedItem = "A"
            ' The preview loads through ImageLocation, so Shown pumps messages until the 2 x 2
            ' bitmap from WritePicture arrives.
            Assert.Equal(New System.Drawing.Size(2, 2), Shown(f.pcb_BrwsPic))

            ' Switches to the unused-picture tab first, so the check runs with that page's
            ' controls showing, as a user would see it.
            f.tbc_EditSpot.SelectedTab = f.tbc_UnusedPic
            f.lbl_chkPath.Text = folder
            Click(f.btnCheck)
            ' The item is picked by its listed text, including the "*" marker.
            f.lsb_UnusedPics.SelectedItem = "*free.jpg"
            Assert.Equal(New System.Drawing.Size(2, 2), Shown(f.pcb_ViewPic))
        End Using
    End Sub

    <Fact>
    Public Sub DirInCopiesThePickedFolderUnderItsOwnName()
        ' The picked folder is named photoFile and lives in a different temp folder. The copy must
        ' land in the selected class folder under that same name.
        Dim picked As String = Path.Combine(NewFolder(), "photoFile")
        Directory.CreateDirectory(picked)
        System.IO.File.WriteAllText(Path.Combine(picked, "a.jpg"), "jpg")
        Using f As Spot_Mng = OpenForm()
            SelectFolder(f.trv_FileMng, folder)
            ' Presets the path the dialog returns. Answers with no queue gives OK to every box the
            ' click opens.
            f.fldrBrwsDialog.SelectedPath = picked
            Using New Answers()
                Click(f.btnDirIn)
            End Using
        End Using
        ' Checked after the form is disposed. The copy is expected at folder\photoFile\a.jpg.
        Assert.True(System.IO.File.Exists(Path.Combine(folder, "photoFile", "a.jpg")))
    End Sub

    <Fact>
    Public Sub DirOutCopiesTheSelectedFolderEvenIfReadOnly()
        Dim target As String = NewFolder()
        System.IO.File.WriteAllText(Path.Combine(folder, "a.jpg"), "jpg")
        Dim dir As New DirectoryInfo(folder)
        ' The source folder is made read-only. The test expects the copy to still reach
        ' target\<source folder name>.
        dir.Attributes = dir.Attributes Or FileAttributes.ReadOnly
        Using f As Spot_Mng = OpenForm()
            SelectFolder(f.trv_FileMng, folder)
            f.fldrBrwsDialog.SelectedPath = target
            Using New Answers()
                Click(f.btnDirOut)
            End Using
        End Using
        Assert.True(System.IO.File.Exists(Path.Combine(target, dir.Name, "a.jpg")))
    End Sub

    <Fact>
    Public Sub UpdSpotNameListsTheFileItIsGiven()
        AddClass("美食", "A|a.jpg")
        AddClass("旅行", "T|t.jpg")
        Using f As Spot_Mng = OpenForm()
            SelectFolder(f.trv_FileMng, folder)
            f.lsb_spotClass.SelectedItem = "美食.pan"
            ' upd_spotName is given 旅行.pan while 美食 is selected. The list is expected to show that
            ' file's spots, not the selected class's.
            f.upd_spotName(Path.Combine(folder, "旅行.pan"))
            Assert.Equal(New String() {"T"}, Items(f.lsb_spotName))
        End Using
    End Sub
End Class

''' <summary>
''' The shared setup for these tests is run once per test. 美食 names a.jpg and b.jpg, but only a.jpg
''' is written. 旅行 names t.jpg. unused.jpg is named by no spot. The target already holds its own
''' t.jpg.
''' </summary>
Public Class ExportImportTests
    Private ccSpot As New cls_MySpot
    Private folder As String = NewFolder()
    Private target As String = NewFolder()

    Public Sub New()
        AddClass(folder, "美食", "A|a.jpg", "B|b.jpg")
        AddClass(folder, "旅行", "T|t.jpg")
        For Each pic As String In {"a.jpg", "t.jpg", "unused.jpg"}
            System.IO.File.WriteAllText(Path.Combine(folder, pic), "source")
        Next
        ' The target's t.jpg has different text, so the assertions can tell whether an export
        ' overwrote it.
        System.IO.File.WriteAllText(Path.Combine(target, "t.jpg"), "target's")
    End Sub

    <Fact>
    Public Sub ClassExportCarriesTheClassesAndTheirPictures()
        Using f As Spot_Mng = OpenForm()
            SelectFolder(f.trv_FileMng, folder)
            Click(f.btn_SelAllClass)
            ' The string answer is typed into the save dialog's name box and confirmed. It is the
            ' target path plus the first selected class's file name.
            Using New Answers(Path.Combine(target, f.lsb_spotClass.SelectedItems(0)))
                Click(f.btnClassOut)
            End Using
        End Using
        ' Each exported class is written under its own name, with the spots in file order.
        Assert.Equal(New String() {"A", "B"}, ccSpot.getSpots(Path.Combine(target, "美食.pan")))
        Assert.Equal(New String() {"T"}, ccSpot.getSpots(Path.Combine(target, "旅行.pan")))
        Assert.Equal("source", System.IO.File.ReadAllText(Path.Combine(target, "a.jpg")))
        ' t.jpg already in the target keeps the target's text, so existing pictures are not
        ' overwritten. b.jpg, which never existed in the source, is not created. unused.jpg, named
        ' by no spot, is not carried.
        Assert.Equal("target's", System.IO.File.ReadAllText(Path.Combine(target, "t.jpg")))
        Assert.False(System.IO.File.Exists(Path.Combine(target, "b.jpg")))
        Assert.False(System.IO.File.Exists(Path.Combine(target, "unused.jpg")))
    End Sub

    <Fact>
    Public Sub ClassExportUnderAnotherFileNameStillWritesEachClassByItsName()
        Using f As Spot_Mng = OpenForm()
            SelectFolder(f.trv_FileMng, folder)
            f.lsb_spotClass.SelectedItem = "美食.pan"
            ' The dialog is answered with other.pan. The assertion at 252 expects the class still
            ' to be written as 美食.pan.
            Using New Answers(Path.Combine(target, "other.pan"))
                Click(f.btnClassOut)
            End Using
        End Using
        Assert.Equal(New String() {"A", "B"}, ccSpot.getSpots(Path.Combine(target, "美食.pan")))
        Assert.Equal("source", System.IO.File.ReadAllText(Path.Combine(target, "a.jpg")))
    End Sub

    <Fact>
    Public Sub SpotExportToAnotherClassFileCarriesTheSpotAndItsPicture()
        Using f As Spot_Mng = OpenForm()
            SelectFolder(f.trv_FileMng, folder)
            f.lsb_spotClass.SelectedItem = "美食.pan"
            f.lsb_spotName.SelectedItem = "A"
            ' Exports spot A into a class file that does not exist yet in the target.
            Using New Answers(Path.Combine(target, "收藏.pan"))
                Click(f.btnNameOut)
            End Using
        End Using
        Dim exported As String = Path.Combine(target, "收藏.pan")
        Assert.Equal(New String() {"A"}, ccSpot.getSpots(exported))
        ' The copied record's class field is expected to be the target file's name, 收藏, not the
        ' source class 美食.
        Assert.Equal("收藏", ccSpot.toText(ccSpot.getSpotDetails(exported, "A").nClass))
        Assert.Equal("source", System.IO.File.ReadAllText(Path.Combine(target, "a.jpg")))
    End Sub

    <Fact>
    Public Sub ClassImportCopiesTheClassAndItsPictures()
        Using f As Spot_Mng = OpenForm()
            ' Selects the empty target folder, so the import brings the class in from the source
            ' folder.
            SelectFolder(f.trv_FileMng, target)
            Using New Answers(Path.Combine(folder, "美食.pan"))
                Click(f.btnClassIn)
            End Using
            ' After the import the class list is refreshed and shows only the imported file.
            Assert.Equal(New String() {"美食.pan"}, Items(f.lsb_spotClass))
        End Using
        Assert.Equal(New String() {"A", "B"}, ccSpot.getSpots(Path.Combine(target, "美食.pan")))
        Assert.Equal("source", System.IO.File.ReadAllText(Path.Combine(target, "a.jpg")))
    End Sub
End Class
