Imports System.IO
''' <summary>
''' The spot files (*.pan), one file per class: fixed-length records of panSpot, strings as Big5
''' bytes padded with zeros, records numbered from 1.
''' </summary>
Public Class cls_MySpot
    Private big5 As System.Text.Encoding = System.Text.Encoding.GetEncoding("BIG5")

    Public Structure panSpot
        <VBFixedArray(63)> Public nBuilding() As Byte
        <VBFixedArray(63)> Public nPhoto() As Byte
        <VBFixedArray(31)> Public nClass() As Byte
        <VBFixedArray(7)> Public nAreaCode() As Byte
        <VBFixedArray(31)> Public nTel() As Byte
        <VBFixedArray(15)> Public nCounty(), nCity() As Byte
        <VBFixedArray(127)> Public nAddress() As Byte
        <VBFixedArray(511)> Public nInfo() As Byte
        Public Longi, Lati As Double
        Public Sub Initialize()
            ReDim nBuilding(63)
            ReDim nPhoto(63)
            ReDim nClass(31)
            ReDim nAreaCode(7)
            ReDim nTel(31)
            ReDim nCounty(15)
            ReDim nCity(15)
            ReDim nAddress(127)
            ReDim nInfo(511)
            Longi = 0.0
            Lati = 0.0
        End Sub
    End Structure

    ' 每筆資料的長度：各欄位位元組加上兩個Double
    Public Const recLen As Integer = 64 + 64 + 32 + 8 + 32 + 16 + 16 + 128 + 512 + 8 + 8

    ''' <summary>
    ''' The text as Big5 bytes, cut or padded with zeros to the field's size.
    ''' </summary>
    Public Function toField(ByVal text As String, ByVal size As Integer) As Byte()
        Dim b() As Byte = big5.GetBytes(text)
        ReDim Preserve b(size - 1)
        Return b
    End Function

    Public Function toText(ByVal field() As Byte) As String
        Return big5.GetString(get_SpaceByte(field)).Trim()
    End Function

    ''' <summary>
    ''' A copy of bytes with every zero byte turned into a space. Big5 has no zero inside a
    ''' character, so only the padding changes.
    ''' </summary>
    Public Function get_SpaceByte(ByVal bytes() As Byte) As Byte()
        Dim b() As Byte = CType(bytes.Clone(), Byte())
        For ind As Integer = 0 To b.Length - 1
            If b(ind) = 0 Then b(ind) = 32
        Next
        Return b
    End Function

    Private Function readSpots(ByVal file As String) As panSpot()
        Dim spots() As panSpot = {}
        If Not System.IO.File.Exists(file) Then Return spots
        Dim fileReader As New BinaryReader(System.IO.File.Open(file, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
        Try
            ReDim spots(CInt(fileReader.BaseStream.Length \ recLen) - 1)
            For i As Integer = 0 To spots.Length - 1
                spots(i).Initialize()
                spots(i).nBuilding = fileReader.ReadBytes(spots(i).nBuilding.Length)
                spots(i).nPhoto = fileReader.ReadBytes(spots(i).nPhoto.Length)
                spots(i).nClass = fileReader.ReadBytes(spots(i).nClass.Length)
                spots(i).nAreaCode = fileReader.ReadBytes(spots(i).nAreaCode.Length)
                spots(i).nTel = fileReader.ReadBytes(spots(i).nTel.Length)
                spots(i).nCounty = fileReader.ReadBytes(spots(i).nCounty.Length)
                spots(i).nCity = fileReader.ReadBytes(spots(i).nCity.Length)
                spots(i).nAddress = fileReader.ReadBytes(spots(i).nAddress.Length)
                spots(i).nInfo = fileReader.ReadBytes(spots(i).nInfo.Length)
                spots(i).Longi = fileReader.ReadDouble
                spots(i).Lati = fileReader.ReadDouble
            Next
        Finally
            fileReader.Close()
        End Try
        Return spots
    End Function

    ''' <summary>
    ''' Writes the record at loc (1 is the first record); loc past the end appends. When isPan is
    ''' False the file is not named after the record's class, so the record takes the file's name.
    ''' </summary>
    Private Sub writeSpot(ByVal loc As Integer, ByVal file As String, ByVal spot As panSpot, ByVal isPan As Boolean)
        If Not isPan Then spot.nClass = toField(Path.GetFileNameWithoutExtension(file), spot.nClass.Length)
        Dim fileWriter As New BinaryWriter(System.IO.File.Open(file, FileMode.OpenOrCreate))
        Try
            fileWriter.BaseStream.Position = Math.Min(CLng(loc - 1) * recLen, (fileWriter.BaseStream.Length \ recLen) * recLen)
            fileWriter.Write(spot.nBuilding)
            fileWriter.Write(spot.nPhoto)
            fileWriter.Write(spot.nClass)
            fileWriter.Write(spot.nAreaCode)
            fileWriter.Write(spot.nTel)
            fileWriter.Write(spot.nCounty)
            fileWriter.Write(spot.nCity)
            fileWriter.Write(spot.nAddress)
            fileWriter.Write(spot.nInfo)
            fileWriter.Write(spot.Longi)
            fileWriter.Write(spot.Lati)
        Finally
            fileWriter.Close()
        End Try
    End Sub

    Public Sub Add(ByVal file As String, ByVal spot As panSpot, ByVal isPan As Boolean)
        writeSpot(Integer.MaxValue, file, spot, isPan)
    End Sub

    Public Sub modify(ByVal loc As Integer, ByVal file As String, ByVal spot As panSpot, ByVal isPan As Boolean)
        writeSpot(loc, file, spot, isPan)
    End Sub

    ''' <summary>
    ''' Removes the record at loc; the records after it move up one place.
    ''' </summary>
    Public Sub delete(ByVal loc As Integer, ByVal file As String)
        Dim bytes() As Byte = System.IO.File.ReadAllBytes(file)
        Dim rest As New List(Of Byte)(bytes)
        rest.RemoveRange((loc - 1) * recLen, recLen)
        System.IO.File.WriteAllBytes(file, rest.ToArray())
    End Sub

    Public Function getSpots(ByVal file As String) As String()
        Return Array.ConvertAll(readSpots(file), Function(s) toText(s.nBuilding))
    End Function

    Public Function getPhotos(ByVal file As String) As String()
        Return Array.ConvertAll(readSpots(file), Function(s) toText(s.nPhoto))
    End Function

    ''' <summary>
    ''' The number of the record named name, or 0 when the file has none.
    ''' </summary>
    Public Function getBldgLoc(ByVal file As String, ByVal name As String) As Integer
        Return Array.IndexOf(getSpots(file), name.Trim()) + 1
    End Function

    Public Function getSpotDetails(ByVal file As String, ByVal name As String) As panSpot
        Dim loc As Integer = getBldgLoc(file, name)
        Dim spot As New panSpot
        spot.Initialize()
        If loc > 0 Then spot = readSpots(file)(loc - 1)
        Return spot
    End Function

End Class
