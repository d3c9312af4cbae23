Imports MySpot

''' <summary>
''' Helpers shared by every test file: fresh folders, records, class files, pictures and waits.
''' </summary>
Public Module TestData
    Public Function NewFolder() As String
        ' The GUID in "N" format is 32 hex digits with no hyphens, so each call makes a new,
        ' distinct folder.
        Dim folder As String = Path.Combine(Path.GetTempPath(), "myspot_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    Public Function NewSpot(ByVal ccSpot As cls_MySpot, ByVal name As String, ByVal photo As String, ByVal className As String) As cls_MySpot.panSpot
        Dim spot As New cls_MySpot.panSpot
        ' Initialize sizes the record's fixed fields. toField is given each field's length, so the
        ' text is fitted to that width before it is stored.
        spot.Initialize()
        spot.nBuilding = ccSpot.toField(name, spot.nBuilding.Length)
        spot.nPhoto = ccSpot.toField(photo, spot.nPhoto.Length)
        spot.nClass = ccSpot.toField(className, spot.nClass.Length)
        ' A fixed longitude lets the tests check that a number survives a write and a read. The
        ' test at 351 expects 121.5 back.
        spot.Longi = 121.5
        Return spot
    End Function

    ' A class file in folder with spots given as "name|picture".
    Public Sub AddClass(ByVal folder As String, ByVal className As String, ByVal ParamArray spots() As String)
        Dim ccSpot As New cls_MySpot
        Dim file As String = Path.Combine(folder, className & ".pan")
        ' Creates the file empty first, so a class given no spots still exists and shows in the
        ' class list.
        System.IO.File.Create(file).Dispose()
        For Each spot As String In spots
            ' Each entry must contain "|": the part before it is the spot name and the part after
            ' it is the picture.
            Dim fields() As String = spot.Split("|"c)
            ccSpot.Add(file, NewSpot(ccSpot, fields(0), fields(1), className), True)
        Next
    End Sub

    ' A 2 x 2 picture, or side x side (a bitmap, whatever its name ends in).
    Public Sub WritePicture(ByVal file As String, Optional ByVal side As Integer = 2)
        ' Always saved as a BMP, so a name ending in .jpg still holds a readable bitmap.
        Using bmp As New System.Drawing.Bitmap(side, side)
            bmp.Save(file, System.Drawing.Imaging.ImageFormat.Bmp)
        End Using
    End Sub

    ' Waits for a PictureBox to load its ImageLocation; the size of what it shows.
    Public Function Shown(ByVal pcb As PictureBox) As System.Drawing.Size
        Dim until As DateTime = DateTime.Now.AddSeconds(10)
        ' While the asynchronous load runs, the box shows nothing or its InitialImage. DoEvents
        ' lets the load's completion be processed. The wait gives up after 10 seconds.
        Do While (pcb.Image Is Nothing OrElse pcb.Image Is pcb.InitialImage) AndAlso DateTime.Now < until
            Application.DoEvents()
        Loop
        ' Gives Size.Empty if nothing ever loaded, so the calling assertion fails on the size
        ' rather than with a null error.
        Return If(pcb.Image Is Nothing, System.Drawing.Size.Empty, pcb.Image.Size)
    End Function

    ' The photo name as btnNameOut decodes it.
    Public Function PhotoOf(ByVal ccSpot As cls_MySpot, ByVal details As Object) As String
        ' details is late-bound. nPhoto's bytes go through get_SpaceByte, are decoded as Big5,
        ' then trimmed of padding.
        Return System.Text.Encoding.GetEncoding("BIG5").GetString(ccSpot.get_SpaceByte(details.nPhoto)).Trim()
    End Function
End Module

Public Class SpotFileTests
    Private ccSpot As New cls_MySpot
    ''' <summary>
    ''' Each instance writes to a new 美食.pan in its own temp folder. The file does not exist until
    ''' the first Add.
    ''' </summary>
    Private file As String = Path.Combine(NewFolder(), "美食.pan")

    <Fact>
    Public Sub AddedSpotsComeBackByNameWithTheirPictures()
        ccSpot.Add(file, NewSpot(ccSpot, "鼎泰豐", "小籠包.jpg", "美食"), True)
        ccSpot.Add(file, NewSpot(ccSpot, "Cafe", "cafe.bmp", "美食"), True)

        ' Names come back in the order they were added (鼎泰豐 before Cafe), not sorted.
        Assert.Equal(New String() {"鼎泰豐", "Cafe"}, ccSpot.getSpots(file))
        ' Positions count from 1: Cafe is the second record, so it gives 2.
        Assert.Equal(2, ccSpot.getBldgLoc(file, "Cafe"))
        Dim details As Object = ccSpot.getSpotDetails(file, "鼎泰豐")
        Assert.Equal("小籠包.jpg", PhotoOf(ccSpot, details))
        Assert.Equal(121.5, details.Longi)
        Assert.Equal(New String() {"小籠包.jpg", "cafe.bmp"}, ccSpot.getPhotos(file))
    End Sub

    <Fact>
    Public Sub ModifyRewritesOnlyItsRecord()
        ccSpot.Add(file, NewSpot(ccSpot, "A", "a.jpg", "美食"), True)
        ccSpot.Add(file, NewSpot(ccSpot, "B", "b.jpg", "美食"), True)
        ccSpot.Add(file, NewSpot(ccSpot, "C", "c.jpg", "美食"), True)

        ' Rewrites record 2 (B) with a new picture. The test expects the other records and their
        ' order to be untouched.
        ccSpot.modify(ccSpot.getBldgLoc(file, "B"), file, NewSpot(ccSpot, "B", "新.jpg", "美食"), True)

        Assert.Equal(New String() {"A", "B", "C"}, ccSpot.getSpots(file))
        Assert.Equal(New String() {"a.jpg", "新.jpg", "c.jpg"}, ccSpot.getPhotos(file))
    End Sub

    <Fact>
    Public Sub ARecordWrittenToAnotherFileTakesThatFilesClass()
        Dim other As String = Path.Combine(Path.GetDirectoryName(file), "旅行.pan")
        ' The record is built with class 美食 but written to 旅行.pan. The test expects the stored
        ' class to come from the file name.
        ccSpot.Add(other, NewSpot(ccSpot, "A", "a.jpg", "美食"), False)
        ccSpot.modify(1, other, NewSpot(ccSpot, "A", "b.jpg", "美食"), False)

        Assert.Equal("旅行", ccSpot.toText(ccSpot.getSpotDetails(other, "A").nClass))
    End Sub

    <Fact>
    Public Sub ANameNotInTheFileGivesZeroAndAnEmptyRecord()
        ccSpot.Add(file, NewSpot(ccSpot, "A", "a.jpg", "美食"), True)

        ' A name not in the file gives position 0. getSpotDetails then gives a record whose photo
        ' decodes to an empty string.
        Assert.Equal(0, ccSpot.getBldgLoc(file, "Z"))
        Assert.Equal("", PhotoOf(ccSpot, ccSpot.getSpotDetails(file, "Z")))
    End Sub
End Class
