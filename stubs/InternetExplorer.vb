' Stand-in for Internet Explorer's automation object, which is not to be had here: compiled into
' MySpot.exe, it is what CreateObject("InternetExplorer.Application") makes (btn_Help_Click).
' It shows no page; made visible, it prints the page it was asked to show.
<System.Runtime.InteropServices.ProgId("InternetExplorer.Application")> _
Public Class InternetExplorer
    Private page As String = ""
    Private shown As Boolean

    Public Sub Navigate2(ByVal url As Object)
        page = url.ToString()
    End Sub

    Public Property Visible() As Boolean
        Get
            Return shown
        End Get
        Set(ByVal value As Boolean)
            shown = value
            If shown Then Console.WriteLine(page)
        End Set
    End Property
End Class
