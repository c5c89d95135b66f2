''' <summary>
''' Dialog that collects an integer spacing amount; callers read SpaceValue after checking
''' DialogResult, since Cancel does not reset it.
''' </summary>
Public Class AddSpacePoint

  Public SpaceValue As Integer

  Public Sub New(Optional ByVal DefValue As Integer = 10, Optional ByVal Title As String = "余白")
    InitializeComponent()
    ' DefValue must fall within the control's Minimum–Maximum range or NumericUpDown throws.
    Me.nudAddSpace.Value = DefValue
    Me.lblTitle.Text = Title
  End Sub

  Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
    Me.DialogResult = System.Windows.Forms.DialogResult.OK
    Me.Close()
  End Sub

  Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
    Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.Close()
  End Sub

  Private Sub nudAddSpace_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudAddSpace.ValueChanged
    ' CInt rounds any fractional decimal, halves to even.
    SpaceValue = CInt(nudAddSpace.Value)
  End Sub
End Class
