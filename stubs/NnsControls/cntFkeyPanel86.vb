' Stand-in for the maker's function key panel cntFkeyPanel86: the keys F1 to F12 as one row of
' buttons, with a message line and a progress bar under them, drawn from the public arrays.
Namespace cntFkeyPanel86

    Public Class cntFkeyPanel86
        Inherits UserControl

        ' Index = key number.
        Public mcntFPintF_FUNC(24) As Boolean
        Public mcntFPstrL_NAME(24) As String
        Public mcntFPstrB_NAME(24) As String
        Public mcntFPcolBColor(24) As Color
        Public mcntFPcolFColor(24) As Color
        ''' <summary>(0) = maximum, (1) = current value of the progress bar.</summary>
        Public mcntFPintPbar(1) As Integer
        Public mcntFPstrMsg As String

        Public Event cntFkey_Down(ByVal e As Integer)
        Public Event cntFkey_Mouse(ByVal e As Boolean, ByVal intI As Integer)

        Private ReadOnly btnKey(12) As Button
        Private ReadOnly lblMsg As New Label()
        Private ReadOnly pbrBar As New ProgressBar()
        ' The form's focused control when the pointer came onto the keys; a click gives the focus back to it.
        Private ctlFocusBefore As Control

        Public Sub New()
            Size = New Size(788, 92)
            ' A click on a disabled key or between the keys leaves the focus where it is.
            SetStyle(ControlStyles.Selectable, False)
            TabStop = False
            For n As Integer = 1 To 12
                Dim btn As New Button()
                btn.Tag = n
                btn.TabStop = False
                btn.UseVisualStyleBackColor = False
                ' Groups of four keys, with a gap between the groups.
                btn.Bounds = New Rectangle(2 + (n - 1) * 64 + ((n - 1) \ 4) * 8, 2, 62, 46)
                AddHandler btn.Click, AddressOf Key_Click
                AddHandler btn.MouseEnter, AddressOf Key_MouseEnter
                AddHandler btn.MouseLeave, AddressOf Key_MouseLeave
                btnKey(n) = btn
                Controls.Add(btn)
            Next
            lblMsg.BorderStyle = BorderStyle.Fixed3D
            lblMsg.TextAlign = ContentAlignment.MiddleLeft
            lblMsg.Bounds = New Rectangle(2, 51, 784, 19)
            pbrBar.Bounds = New Rectangle(2, 72, 784, 18)
            Controls.Add(lblMsg)
            Controls.Add(pbrBar)
            cntsubFP_Disp(1)
        End Sub

        Public Sub mcntFP_Init()
            mcntFPintF_FUNC = New Boolean(24) {}
            mcntFPstrL_NAME = New String(24) {}
            mcntFPstrB_NAME = New String(24) {}
            mcntFPcolBColor = New Color(24) {}
            mcntFPcolFColor = New Color(24) {}
            mcntFPintPbar = New Integer(1) {}
            mcntFPstrMsg = ""
            cntsubFP_Disp(5)
            cntsubFP_Disp(6)
        End Sub

        ''' <summary>1 redraws the keys, 5 the message line, 6 the progress bar.</summary>
        Public Sub cntsubFP_Disp(ByVal n As Integer)
            Select Case n
                Case 1
                    For i As Integer = 1 To 12
                        btnKey(i).Text = mcntFPstrL_NAME(i) & vbCrLf & mcntFPstrB_NAME(i)
                        btnKey(i).BackColor = mcntFPcolBColor(i)
                        btnKey(i).ForeColor = mcntFPcolFColor(i)
                        btnKey(i).Enabled = mcntFPintF_FUNC(i)
                    Next
                ' The form fills the grid in a loop on the UI thread, so both lines are painted at once.
                Case 5
                    lblMsg.Text = mcntFPstrMsg
                    lblMsg.Refresh()
                ' Mono's ProgressBar does not lower Value with Maximum, so Value goes to 0 first.
                Case 6
                    pbrBar.Value = 0
                    pbrBar.Maximum = mcntFPintPbar(0)
                    If mcntFPintPbar(0) > 0 Then pbrBar.Value = mcntFPintPbar(1)
                    pbrBar.Refresh()
            End Select
        End Sub

        Public Sub cntFkey_Down_Chk(ByVal n As Integer)
            If mcntFPintF_FUNC(n) Then RaiseEvent cntFkey_Down(n)
        End Sub

        Private Sub Key_Click(sender As Object, e As EventArgs)
            Dim btn As Button = DirectCast(sender, Button)
            cntFkey_Down_Chk(CInt(btn.Tag))
            ' Unless the form moved the focus on, it goes back to where it was.
            If btn.Focused AndAlso ctlFocusBefore IsNot Nothing AndAlso ctlFocusBefore.CanFocus Then ctlFocusBefore.Focus()
        End Sub

        Private Sub Key_MouseEnter(sender As Object, e As EventArgs)
            If Not ContainsFocus Then ctlFocusBefore = FindForm().ActiveControl
            RaiseEvent cntFkey_Mouse(True, CInt(DirectCast(sender, Button).Tag))
        End Sub

        Private Sub Key_MouseLeave(sender As Object, e As EventArgs)
            RaiseEvent cntFkey_Mouse(False, CInt(DirectCast(sender, Button).Tag))
        End Sub

    End Class

End Namespace
