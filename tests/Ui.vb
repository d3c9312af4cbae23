Imports System.Reflection
Imports MySpot

' Windows Forms under Mono wants one form at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Drives the form as a user does: the form's own events and handlers, no dialogs left open.
Public Module Ui
    Public Function OpenForm() As Spot_Mng
        Dim f As New Spot_Mng
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    Public Sub Click(ByVal ctrl As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctrl, New Object() {EventArgs.Empty})
    End Sub

    ' Shows the tree's tab, then selects the folder as a node of its own, as FullPath gives it.
    Public Sub SelectFolder(ByVal trv As TreeView, ByVal folder As String)
        Dim page As Control = trv
        Do Until TypeOf page Is TabPage
            page = page.Parent
        Loop
        CType(page.Parent, TabControl).SelectedTab = page
        Application.DoEvents()
        trv.SelectedNode = trv.Nodes.Add(folder)
    End Sub

    Public Function Items(ByVal lst As ListControl) As String()
        Dim list As IEnumerable = CallByName(lst, "Items", CallType.Get)
        Return list.Cast(Of Object).Select(Function(o) o.ToString()).ToArray()
    End Function
End Module
