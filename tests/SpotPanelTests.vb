Imports MySpot

Public Class SpotPanelTests
    Private ccSpot As New cls_MySpot
    Private folder As String = NewFolder()
    ''' <summary>
    ''' The class file OpenClass creates. The tests read it back through cls_MySpot to see what the
    ''' form saved.
    ''' </summary>
    Private panFile As String = Path.Combine(folder, "美食.pan")

    ' The form on folder with the class 美食 selected.
    Private Function OpenClass(ParamArray spots() As String) As Spot_Mng
        ' Creates the class before the form opens, so the form's first listing of the folder
        ' already includes it.
        AddClass(folder, "美食", spots)
        Dim f As Spot_Mng = OpenForm()
        SelectFolder(f.trv_FileMng, folder)
        ' With 美食 selected, saves and deletes made on the panel go to panFile.
        f.lsb_spotClass.SelectedItem = "美食.pan"
        Return f
    End Function

    Private Sub FillPanel(ByVal f As Spot_Mng, ByVal info As String)
        f.txt_Building.Text = "鼎泰豐"
        f.txt_PhotoName.Text = "店.jpg"
        ' The county is set before the city, because choosing a county refills the city list (see
        ' ACountyListsItsPlaces). A city set first would be lost.
        f.cbo_AreaCode.SelectedItem = "02"
        f.txt_Tel.Text = "23218928"
        f.cbo_County.SelectedItem = "臺北市"
        f.cbo_City.SelectedItem = "大安區"
        f.txt_Address.Text = "信義路二段194號"
        f.rct_Info.Text = info
        ' nud_1 to nud_3 are longitude degrees, minutes and seconds, and nud_4 to nud_6 are the
        ' same for latitude (see the sums at 464 and 465).
        f.nud_1.Value = 121 : f.nud_2.Value = 31 : f.nud_3.Value = 47.25D
        f.nud_4.Value = 25 : f.nud_5.Value = 2 : f.nud_6.Value = 0.5D
    End Sub

    <Fact>
    Public Sub ASavedSpotComesBackInThePanelWithItsPicture()
        Dim other As String = NewFolder()
        WritePicture(Path.Combine(other, "店.jpg"))
        Using f As Spot_Mng = OpenClass()
            FillPanel(f, "小籠包")
            ' The picture comes from another folder, as browsing would give it. Saving is expected
            ' to copy it into the class folder (asserted at 424).
            f.pcb_BrwsPic.ImageLocation = Path.Combine(other, "店.jpg")
            Using New Answers()
                Click(f.btnSave)
            End Using
            Assert.True(System.IO.File.Exists(Path.Combine(folder, "店.jpg")))
            Assert.Equal(New String() {"鼎泰豐"}, Items(f.lsb_spotName))

            ' btnAddSpot opens one box, answered OK, and is expected to clear the panel.
            Using New Answers(DialogResult.OK)
                Click(f.btnAddSpot)
            End Using
            Assert.Equal("", f.txt_Building.Text)
            f.lsb_spotName.SelectedItem = "鼎泰豐"
            ' Every text field is expected to come back exactly as filled, including the class
            ' name taken from the selected class.
            Assert.Equal(New String() {"鼎泰豐", "店.jpg", "美食", "02", "23218928", "臺北市", "大安區", "信義路二段194號", "小籠包"},
                         New String() {f.txt_Building.Text, f.txt_PhotoName.Text, f.txt_ClassName.Text, f.cbo_AreaCode.Text, f.txt_Tel.Text,
                                       f.cbo_County.Text, f.cbo_City.Text, f.txt_Address.Text, f.rct_Info.Text})
            ' The decimals also round-trip, e.g. 47.25 seconds and 0.5 seconds.
            Assert.Equal(New Decimal() {121, 31, 47.25D, 25, 2, 0.5D},
                         New Decimal() {f.nud_1.Value, f.nud_2.Value, f.nud_3.Value, f.nud_4.Value, f.nud_5.Value, f.nud_6.Value})
        End Using
    End Sub

    ' Types into a box as a user does, a key at a time; each key moves the focus as the box's handler says.
    Private Sub Type(ByVal box As NumericUpDown, ByVal keys As String)
        box.Focus()
        ' Lets the focus change be processed before typing starts, so the box's handlers see it as
        ' focused.
        Application.DoEvents()
        ' The NumericUpDown's own edit box. Typing goes there rather than into Value, so the box's
        ' text handlers run.
        Dim edit As TextBox = box.Controls.OfType(Of TextBox)().First()
        For i As Integer = 1 To keys.Length
            ' Grows the text one character at a time, e.g. "1", then "12", then "121", firing a
            ' text change per key as typing does.
            edit.Text = keys.Substring(0, i)
            Application.DoEvents()
        Next
    End Sub

    <Fact>
    Public Sub TypedCoordinatesAreWhatIsSaved()
        Using f As Spot_Mng = OpenClass()
            f.txt_Building.Text = "鼎泰豐"
            Type(f.nud_1, "121") : Type(f.nud_2, "3")
            ' A single digit such as 3 in the minutes box keeps the focus there.
            Assert.True(f.nud_2.ContainsFocus, "one digit but 0 stays")
            Type(f.nud_3, "50") : Type(f.nud_4, "25") : Type(f.nud_5, "45")
            ' Two digits of 59 or less, such as 45, move the focus on to the next box.
            Assert.True(f.nud_6.ContainsFocus, "two digits up to 59 move on")
            ' The minutes are retyped as 2 after the focus has moved on, so the saved value is 2,
            ' not 45.
            Type(f.nud_5, "2") : Type(f.nud_6, "15.20")
            Using New Answers()
                Click(f.btnSave)
            End Using
            Dim spot As cls_MySpot.panSpot = ccSpot.getSpotDetails(panFile, "鼎泰豐")
            ' Degrees, minutes and seconds combine as 121 + 3/60 + 50/3600 = 121.063888…, compared
            ' to 9 decimal places.
            Assert.Equal(121 + 3 / 60 + 50 / 3600, spot.Longi, 9)
            ' 25 + 2/60 + 15.2/3600 = 25.037555…
            Assert.Equal(25 + 2 / 60 + 15.2 / 3600, spot.Lati, 9)
        End Using
    End Sub

    <Fact>
    Public Sub ASpotSelectedAfterClearShowsItsCoordinates()
        Using f As Spot_Mng = OpenClass()
            f.txt_Building.Text = "鼎泰豐"
            Type(f.nud_1, "121") : Type(f.nud_2, "3") : Type(f.nud_3, "50") : Type(f.nud_4, "25") : Type(f.nud_5, "2") : Type(f.nud_6, "15.20")
            ' Two OK answers: one for the box btnSave opens and one for the box btnClear opens.
            Using New Answers(DialogResult.OK, DialogResult.OK)
                Click(f.btnSave)
                Click(f.btnClear)
            End Using
            f.lsb_spotName.SelectedItem = "鼎泰豐"
            ' After a clear and a reselect, degrees and minutes show as whole numbers and seconds
            ' with two decimals, so the typed 50 shows as "50.00".
            Assert.Equal(New String() {"121", "3", "50.00", "25", "2", "15.20"},
                         New String() {f.nud_1.Text, f.nud_2.Text, f.nud_3.Text, f.nud_4.Text, f.nud_5.Text, f.nud_6.Text})
        End Using
    End Sub

    <Fact>
    Public Sub BrowsingAPictureGivesItsFileName()
        Dim other As String = NewFolder()
        WritePicture(Path.Combine(other, "店.bmp"))
        ' A .jpg holding text, to check browsing a picture that cannot load.
        System.IO.File.WriteAllText(Path.Combine(other, "壞.jpg"), "no picture")
        Using f As Spot_Mng = OpenClass()
            ' The path is given as the open dialog's file name. The name box is expected to take
            ' just the file name.
            Using New Answers(Path.Combine(other, "店.bmp"))
                Click(f.btnBrwsPic)
            End Using
            Assert.Equal("店.bmp", f.txt_PhotoName.Text)
            Using New Answers(Path.Combine(other, "壞.jpg"))
                Click(f.btnBrwsPic)
            End Using
            ' Even a picture that fails to load gives its file name. The preview shows its
            ' ErrorImage.
            Assert.Equal("壞.jpg", f.txt_PhotoName.Text)
            Assert.Same(f.pcb_BrwsPic.ErrorImage, f.pcb_BrwsPic.Image)
        End Using
    End Sub

    <Fact>
    Public Sub SelectAllSpotsWithPicturesThenExportCarriesThemAll()
        ' Large 3000 x 3000 pictures, so the preview and copy work on big files.
        WritePicture(Path.Combine(folder, "p1.jpg"), 3000) : WritePicture(Path.Combine(folder, "p2.jpg"), 3000)
        Dim target As String = NewFolder()
        Using f As Spot_Mng = OpenClass("士林夜市|p1.jpg", "饒河夜市|p2.jpg")
            Click(f.btn_SelAllName)
            Assert.Equal(2, f.lsb_spotName.SelectedItems.Count)
            ' Read with no wait. The test expects the preview's Image to be set by the time the
            ' select-all click returns.
            Assert.Equal(New System.Drawing.Size(3000, 3000), f.pcb_BrwsPic.Image.Size)
            Using New Answers(Path.Combine(target, "美食.pan"))
                Click(f.btnNameOut)
            End Using
        End Using
        ' Both selected spots, with their pictures, are expected in the exported 美食.pan.
        Assert.Equal(New String() {"士林夜市", "饒河夜市"}, ccSpot.getSpots(Path.Combine(target, "美食.pan")))
        Assert.True(System.IO.File.Exists(Path.Combine(target, "p1.jpg")) AndAlso System.IO.File.Exists(Path.Combine(target, "p2.jpg")))
    End Sub

    <Fact>
    Public Sub SavingAnExistingSpotAgainRewritesItsOneRecord()
        Using f As Spot_Mng = OpenClass()
            FillPanel(f, "舊")
            Using New Answers()
                Click(f.btnSave)
            End Using
            FillPanel(f, "新")
            ' The second save of the same name opens a question, answered Yes, then a box answered
            ' OK. Shown confirms exactly two boxes.
            Using a As New Answers(DialogResult.Yes, DialogResult.OK)
                Click(f.btnSave)
                Assert.Equal(2, a.Shown)
            End Using
            ' Still one record, now holding the new info text.
            Assert.Equal(New String() {"鼎泰豐"}, ccSpot.getSpots(panFile))
            Assert.Equal("新", ccSpot.toText(ccSpot.getSpotDetails(panFile, "鼎泰豐").nInfo))
        End Using
    End Sub

    <Fact>
    Public Sub SaveIsRefusedWithAMessageForAnEmptySpotName()
        Using f As Spot_Mng = OpenClass()
            FillPanel(f, "")
            ' A name of one space counts as empty. The single box is the refusal, and nothing is
            ' written.
            f.txt_Building.Text = " "
            Using a As New Answers()
                Click(f.btnSave)
                Assert.Equal(1, a.Shown)
            End Using
            Assert.Empty(ccSpot.getSpots(panFile))
        End Using
    End Sub

    <Fact>
    Public Sub CheckPhotoRefusesEachWrongFieldAndPassesAGoodSpot()
        Dim photo As New cls_photo
        ' The values are in checkPhoto's argument order: photo, name, class, area code, phone,
        ' county, city, address, info, longitude, latitude.
        Dim good() As String = {"a.jpg", "景點", "美食", "02", "0223218928", "臺北市", "大安區", "路", "資訊", "121.5", "25.0"}
        Using New Answers()
            Assert.True(photo.checkPhoto(good(0), good(1), good(2), good(3), good(4), good(5), good(6), good(7), good(8), good(9), good(10)))
            Assert.False(photo.checkPhoto(good(0), "", good(2), good(3), good(4), good(5), good(6), good(7), good(8), good(9), good(10)))
            ' A phone number with a hyphen is refused.
            Assert.False(photo.checkPhoto(good(0), good(1), good(2), good(3), "02-2321", good(5), good(6), good(7), good(8), good(9), good(10)))
            ' Each text field, one at a time, one Big5 byte longer than its record field.
            Dim spot As New cls_MySpot.panSpot
            spot.Initialize()
            ' The record field widths in the same order as good. Phone (index 4) is 0 so it is
            ' skipped here; it is tested with digits at 569.
            Dim sizes() As Integer = {spot.nPhoto.Length, spot.nBuilding.Length, spot.nClass.Length, spot.nAreaCode.Length, 0,
                                      spot.nCounty.Length, spot.nCity.Length, spot.nAddress.Length, spot.nInfo.Length}
            For i As Integer = 0 To sizes.Length - 1
                If sizes(i) = 0 Then Continue For
                ' A fresh copy per field, so only one value differs from the good set each time.
                Dim v() As String = CType(good.Clone(), String())
                ' 字 takes 2 Big5 bytes, so for a 20-byte field 10 of them fill it exactly, and the
                ' added "x" makes 21 bytes, which must be refused.
                v(i) = New String("字"c, sizes(i) \ 2) & "x"
                Assert.False(photo.checkPhoto(v(0), v(1), v(2), v(3), v(4), v(5), v(6), v(7), v(8), v(9), v(10)), "field " & i)
                v(i) = New String("字"c, sizes(i) \ 2)
                Assert.True(photo.checkPhoto(v(0), v(1), v(2), v(3), v(4), v(5), v(6), v(7), v(8), v(9), v(10)), "field " & i)
            Next
            ' A phone one digit longer than its record field is refused.
            Assert.False(photo.checkPhoto(good(0), good(1), good(2), good(3), New String("1"c, spot.nTel.Length + 1), good(5), good(6), good(7), good(8), good(9), good(10)))
        End Using
    End Sub

    <Fact>
    Public Sub IfAnyValueFindsAnyFilledField()
        Dim photo As New cls_photo
        Assert.False(photo.ifAnyValue("", 0, "", 0, 0, ""))
        ' Any non-empty text or nonzero number among the arguments makes the result True. All
        ' empty and zero gives False.
        Assert.True(photo.ifAnyValue("", 0, "", 0, 0, "路"))
        Assert.True(photo.ifAnyValue("", 0, "", 3, 0, ""))
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheShownSpotAndDelNameTheSelectedOnes()
        Using f As Spot_Mng = OpenClass("A|a.jpg", "B|b.jpg", "C|c.jpg", "D|d.jpg")
            ' Selecting B shows it in the panel. btnDelete removes the spot the panel shows.
            f.lsb_spotName.SelectedItem = "B"
            Using New Answers(DialogResult.OK)
                Click(f.btnDelete)
            End Using
            Assert.Equal(New String() {"A", "C", "D"}, ccSpot.getSpots(panFile))

            f.lsb_spotName.SelectedItem = "A"
            ' The spot list allows more than one selection, so the second assignment adds D to A
            ' rather than replacing it. btnDelName then removes both.
            f.lsb_spotName.SelectedItem = "D"
            Using New Answers(DialogResult.OK)
                Click(f.btnDelName)
            End Using
            Assert.Equal(New String() {"C"}, ccSpot.getSpots(panFile))
            ' The list is refreshed to match the file.
            Assert.Equal(New String() {"C"}, Items(f.lsb_spotName))
        End Using
    End Sub

    <Fact>
    Public Sub AddClassCreatesItsFileAndRefusesAnExistingNameAndDelClassDeletesIt()
        System.IO.File.WriteAllText(Path.Combine(folder, "a.jpg"), "jpg")
        Using f As Spot_Mng = OpenClass("A|a.jpg")
            ' The class name is typed into the input box.
            Using New Answers("旅行")
                Click(f.btnAddClass)
            End Using
            Assert.Contains("旅行.pan", Items(f.lsb_spotClass))
            ' An existing name is typed. A second box refuses it, answered OK, so Shown is 2 and
            ' 美食 keeps its one spot.
            Using a As New Answers("美食", DialogResult.OK)
                Click(f.btnAddClass)
                Assert.Equal(2, a.Shown)
            End Using
            Assert.Equal(New String() {"A"}, ccSpot.getSpots(panFile))

            ' 旅行 may be selected after being added. Clearing makes 美食 the only class btnDelClass
            ' acts on.
            f.lsb_spotClass.ClearSelected()
            f.lsb_spotClass.SelectedItem = "美食.pan"
            Using New Answers(DialogResult.OK)
                Click(f.btnDelClass)
            End Using
            Assert.False(System.IO.File.Exists(panFile))
            ' Deleting a class removes only its .pan file. Its pictures stay.
            Assert.True(System.IO.File.Exists(Path.Combine(folder, "a.jpg")))
            Assert.Equal(New String() {"旅行.pan"}, Items(f.lsb_spotClass))
        End Using
    End Sub

    <Fact>
    Public Sub ACountyListsItsPlaces()
        Using f As Spot_Mng = OpenForm()
            ' A placeholder line first, followed by the counties, 23 items in all.
            Assert.Equal(23, f.cbo_County.Items.Count)
            Assert.Equal("------", f.cbo_County.Items(0))
            f.cbo_County.SelectedItem = "連江縣"
            ' Both sides are sorted because only the set of places is checked, not their order.
            Assert.Equal(New String() {"------", "北竿鄉", "南竿鄉", "東引鄉", "莒光鄉"}.OrderBy(Function(s) s), Items(f.cbo_City).OrderBy(Function(s) s))
            ' After a county change the city box rests on the placeholder.
            Assert.Equal(0, f.cbo_City.SelectedIndex)
        End Using
    End Sub
End Class
