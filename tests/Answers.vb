Imports MySpot

' Answers the boxes that an action opens (MsgBox, InputBox) from a timer that ticks inside their
' modal loop: a DialogResult is the button pressed, a String is typed into the box (or a file
' dialog's name) and confirmed.
' With no answer left, a box gets OK.
Public Class Answers
    Implements IDisposable
    Private WithEvents timer As New Timer With {.Interval = 50}
    Private queue As Queue(Of Object)
    Private answered As New HashSet(Of Form)
    Public ReadOnly Property Shown As Integer
        Get
            Return answered.Count
        End Get
    End Property

    Public Sub New(ParamArray answers() As Object)
        queue = New Queue(Of Object)(answers)
        timer.Start()
    End Sub

    Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs) Handles timer.Tick
        For Each box As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            If TypeOf box Is Spot_Mng OrElse Not box.Visible OrElse Not answered.Add(box) Then Continue For
            Dim answer As Object = If(queue.Count > 0, queue.Dequeue(), DialogResult.OK)
            If TypeOf answer Is String Then
                AllControls(box).First(Function(c) TypeOf c Is TextBox OrElse (TypeOf c Is ComboBox AndAlso CType(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown)).Text = answer
                Ui.Click(AllControls(box).OfType(Of Button)().First(Function(b) b Is box.AcceptButton OrElse b.DialogResult = DialogResult.OK))
            Else
                box.DialogResult = answer
            End If
        Next
    End Sub

    Private Function AllControls(ByVal parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        timer.Stop()
    End Sub
End Class
