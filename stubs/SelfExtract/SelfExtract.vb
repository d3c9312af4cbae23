' Stand-in for the vendor's self-extracting navigation update package, which is not to be had
' here. Copied as NAME.exe beside NAME.zip and run (cls_photo.DeCompress runs the package and
' waits), it unpacks NAME.zip into its own folder.
Imports System.IO
Imports System.IO.Compression

Module SelfExtract
    Sub Main()
        Dim exe As String = System.Reflection.Assembly.GetEntryAssembly().Location
        ZipFile.ExtractToDirectory(Path.ChangeExtension(exe, ".zip"), Path.GetDirectoryName(exe))
    End Sub
End Module
