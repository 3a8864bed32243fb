''' <summary>
''' Dialog that asks for a rotation choice and a tilt amount; the caller reads mintRotate and
''' msngTilt once it closes with OK. Load sets up the controls and selects the first option. OK
''' copies the choice into the public fields. Cancel leaves both fields as they were.
''' </summary>
Public Class frmTilt
    Public mintRotate As Integer = 0
    Public msngTilt As Single = 0.0

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If (Me.optRotate_0.Checked = True) Then
            mintRotate = 0
        Else
            ' mintRotate is 0 when the first option is checked and 1 for any other choice.
            mintRotate = 1
        End If
        msngTilt = TiltUpDown.Value
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub InitiailizeControl()
        Cursor = Cursors.WaitCursor

        With Me
            .KeyPreview = True
        End With

        With optRotate_0
            .Checked = True
        End With

        With TiltUpDown
            ' The spinner allows 0.1 through 5 in steps of 0.1, so after OK msngTilt falls in that
            ' range.
            .Minimum = 0.1
            .Maximum = 5
            .DecimalPlaces = 1
            .Increment = 0.1
        End With

        Cursor = Cursors.Default

    End Sub
    Private Sub frmTilt_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If Me.Tag = "Initialize" Then
            Me.Tag = ""
        End If
    End Sub

    Private Sub frmTilt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Tag = "Initialize"
        InitiailizeControl()

    End Sub

End Class
