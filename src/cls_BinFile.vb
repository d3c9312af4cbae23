' Loads one place record from mySpot.bin in the startup folder into a binSpot structure.
' getBinSpot first reads the whole file through GetAllData, only to check that it is non-empty; if
' it is empty, it shows a message box. get_SpaceByte turns zero code units in a byte array into
' spaces.
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO
Imports System.IO
Public Class cls_BinFile
    Private mngSpot As Spot_Mng
    Private indSlash As Integer = 0
    Private msgResult As MsgBoxResult
    Dim binFile As String = "mySpot.bin"
    Dim binPath As String = Application.StartupPath & "\" & binFile
    Public Structure binSpot
        <VBFixedArray(256)> Public nBuilding() As Byte
        <VBFixedArray(32)> Public nTel() As Byte
        <VBFixedArray(256)> Public nCounty(), nCity(), nAddress() As Byte
        Public Longi, Lati As Double
        ''' <summary>
        ''' VB array bounds are inclusive, so ReDim x(256) gives 257 elements, while the reads below
        ''' replace each array with 256 or 32 bytes.
        ''' </summary>
        Public Sub Initialize()
            ReDim nBuilding(256)
            ReDim nTel(32)
            ReDim nCounty(256)
            ReDim nCity(256)
            ReDim nAddress(256)
            Longi = 0.0
            Lati = 0.0
        End Sub
    End Structure

    Public Function getBinSpot()
        Dim streamByte() As Byte = {}
        Dim tmpSpot As New binSpot
        tmpSpot.Initialize()
        streamByte = GetAllData(binPath)
        If streamByte.Length > 0 Then
            Dim fileReader As New BinaryReader(File.Open(binPath, FileMode.Open), System.Text.Encoding.Unicode)
            Try
                If fileReader.PeekChar() <> -1 Then
                    fileReader.BaseStream.Position = 0
                    ' The on-disk order differs from the declaration order: building 256, tel 32,
                    ' address 256, two doubles, then county 256 and city 256, 1072 bytes in all; a
                    ' shorter file yields shorter arrays.
                    tmpSpot.nBuilding = fileReader.ReadBytes(256)
                    tmpSpot.nTel = fileReader.ReadBytes(32)
                    tmpSpot.nAddress = fileReader.ReadBytes(256)
                    tmpSpot.Longi = fileReader.ReadDouble
                    tmpSpot.Lati = fileReader.ReadDouble
                    tmpSpot.nCounty = fileReader.ReadBytes(256)
                    tmpSpot.nCity = fileReader.ReadBytes(256)
                End If
            Catch ex As Exception

            Finally
                fileReader.Close()
            End Try
        Else
            MsgBox("选定的景点位置数据已丢失")
        End If
        ' On an empty file or a swallowed read error, the fields keep their Initialize values or
        ' whatever was read before the error.
        Return tmpSpot
    End Function

    Public Function GetAllData(ByVal savPath As String)
        Dim retBytes() As Byte = {}
        ' A missing file throws from File.Open outside the Try, straight to the caller.
        Dim fileReader As New BinaryReader(File.Open(savPath, FileMode.Open), System.Text.Encoding.Unicode)
        Try
            If fileReader.PeekChar() <> -1 Then
                fileReader.BaseStream.Position = 0
                retBytes = fileReader.ReadBytes(fileReader.BaseStream.Length)
            End If
        Catch ex As Exception
        Finally
            fileReader.Close()
        End Try

        Return retBytes
    End Function

    Public Function get_SpaceByte(ByVal bytes() As Byte)

        Dim ind As Integer = 0
        ' Treats the bytes as UTF-16LE pairs in place, so {65,0,0,0} becomes {65,0,32,0}; an odd
        ' trailing byte is left unchanged.
        For ind = 0 To bytes.Length - 2 Step 2
            If bytes(ind) = 0 And bytes(ind + 1) = 0 Then
                bytes(ind) = 32
                bytes(ind + 1) = 0
            End If
        Next
        Return bytes
    End Function


End Class
