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

    ' Shows the tree's tab, then expands the tree down to the folder and selects it, as a user does.
    Public Sub SelectFolder(ByVal trv As TreeView, ByVal folder As String)
        Dim page As Control = trv
        Do Until TypeOf page Is TabPage
            page = page.Parent
        Loop
        CType(page.Parent, TabControl).SelectedTab = page
        Application.DoEvents()
        Dim node As TreeNode = trv.Nodes.Cast(Of TreeNode).First(Function(n) n.Text = Path.GetPathRoot(folder))
        For Each part As String In folder.Substring(node.Text.Length).Split(Path.DirectorySeparatorChar)
            node.Expand()
            node = node.Nodes.Cast(Of TreeNode).First(Function(n) n.Text = part)
        Next
        trv.SelectedNode = node
    End Sub

    Public Function Items(ByVal lst As ListControl) As String()
        Dim list As IEnumerable = CallByName(lst, "Items", CallType.Get)
        Return list.Cast(Of Object).Select(Function(o) o.ToString()).ToArray()
    End Function
End Module
