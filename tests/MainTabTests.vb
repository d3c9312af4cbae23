Imports MySpot

Public Class MainTabTests
    Private ccSpot As New cls_MySpot
    Private folder As String = NewFolder()

    Private Sub AddClass(ByVal className As String, ParamArray spots() As String)
        TestData.AddClass(folder, className, spots)
    End Sub

    <Fact>
    Public Sub SelectingAFolderListsItsClassesAndAClassListsItsSpots()
        AddClass("美食", "B|b.jpg", "A|a.jpg")
        AddClass("空")
        Using f As Spot_Mng = OpenForm()
            SelectFolder(f.trv_FileMng, folder)
            Assert.Equal(New String() {"空.pan", "美食.pan"}, Items(f.lsb_spotClass).OrderBy(Function(s) s).ToArray())

            f.lsb_spotClass.SelectedItem = "美食.pan"
            Assert.Equal("美食", f.txt_ClassName.Text)
            Assert.Equal(New String() {"A", "B"}, Items(f.lsb_spotName))

            f.lsb_spotClass.ClearSelected()
            f.lsb_spotClass.SelectedItem = "空.pan"
            Assert.Equal(1, f.lsb_spotName.Items.Count)
            Assert.StartsWith("(", Items(f.lsb_spotName)(0))
        End Using
    End Sub

    <Fact>
    Public Sub SelectAllSelectsEveryItemAndASecondClickClears()
        AddClass("a") : AddClass("b") : AddClass("c")
        Using f As Spot_Mng = OpenForm()
            SelectFolder(f.trv_FileMng, folder)
            Click(f.btn_SelAllClass)
            Assert.Equal(3, f.lsb_spotClass.SelectedItems.Count)
            Click(f.btn_SelAllClass)
            Assert.Equal(0, f.lsb_spotClass.SelectedItems.Count)
        End Using
    End Sub

    <Fact>
    Public Sub SelectingAFolderInThePictureTreeListsItsPictures()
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
        AddClass("美食", "A|used.jpg")
        System.IO.File.WriteAllText(Path.Combine(folder, "used.jpg"), "")
        System.IO.File.WriteAllText(Path.Combine(folder, "free.jpg"), "")
        Using f As Spot_Mng = OpenForm()
            f.lbl_chkPath.Text = folder
            Click(f.btnCheck)
            Assert.Equal(New String() {"*free.jpg", "used.jpg"}, Items(f.lsb_UnusedPics))
        End Using
    End Sub

    <Fact>
    Public Sub UpdSpotNameListsTheFileItIsGiven()
        AddClass("美食", "A|a.jpg")
        AddClass("旅行", "T|t.jpg")
        Using f As Spot_Mng = OpenForm()
            SelectFolder(f.trv_FileMng, folder)
            f.lsb_spotClass.SelectedItem = "美食.pan"
            f.upd_spotName(Path.Combine(folder, "旅行.pan"))
            Assert.Equal(New String() {"T"}, Items(f.lsb_spotName))
        End Using
    End Sub
End Class
