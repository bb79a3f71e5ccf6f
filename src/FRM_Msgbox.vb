' Works as a custom message box. Style and PaintLOAD must be set before the form first paints,
' since the paint handler lays out the buttons, icon and focus only while PaintLOAD is True and
' then clears it. The layout uses one of three button groups chosen from Style: OK alone, Yes/No,
' or Yes/No/Cancel. Each button click writes its MsgBoxResult into Result and closes the form, so
' Result is meaningful once the form has closed.
Option Explicit On 

Public Class FRM_Msgbox

    ''' <summary>
    ''' Read only in the paint handler, so changing it after the first laid-out paint has no effect
    ''' unless PaintLOAD is set True again.
    ''' </summary>
    Public Style As MsgBoxStyle
    ''' <summary>
    ''' Stays at its default of 0, which is no MsgBoxResult member, if the form closes without any
    ''' of its buttons being clicked.
    ''' </summary>
    Public Result As MsgBoxResult
    ''' <summary>
    ''' One-shot switch: the paint handler's Finally block resets it to False, so repaints after the
    ''' first one leave the layout and focus alone.
    ''' </summary>
    Public PaintLOAD As Boolean

    Private Sub FRM_Msgbox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Focuses the form before the control so the control can take focus within it; the call on
    ''' Controle is late-bound because it is typed Object, and any failure is ignored.
    ''' </summary>
    Private Sub SetFocus(ByVal Controle As Object)
        Try
            Me.Focus()
            Controle.Focus()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btOk1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btOk1.Click
        Try
            Result = MsgBoxResult.Ok
            Me.Close()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Yes button of the two-button layout; btSim3 gives the same result in the three-button
    ''' layout.
    ''' </summary>
    Private Sub btSim2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSim2.Click
        Try
            Result = MsgBoxResult.Yes
            Me.Close()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' No button of the two-button layout, paired with btNao3 in the three-button one.
    ''' </summary>
    Private Sub btNao2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btNao2.Click
        Try
            Result = MsgBoxResult.No
            Me.Close()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub btSim3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSim3.Click
        Try
            Result = MsgBoxResult.Yes
            Me.Close()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub btNao3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btNao3.Click
        Try
            Result = MsgBoxResult.No
            Me.Close()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Cancel is visible only in the three-button layout shown for the YesNoCancel styles.
    ''' </summary>
    Private Sub btCancela3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCancela3.Click
        Try
            Result = MsgBoxResult.Cancel
            Me.Close()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub FRM_Msgbox_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint

        Try
            Try
                If PaintLOAD Then

                    ' Style must equal one of these combined values exactly. For example, YesNo +
                    ' Question is 4 + 32 = 36, and adding DefaultButton2 gives 36 + 256 = 292. A
                    ' plain OkOnly, YesNo or YesNoCancel takes the layout of its usual icon. Any
                    ' other value matches no case, so every button keeps Visible = False from the
                    ' designer.
                    Select Case Style
                        ' Critical and Exclamation each get the OK-only layout with their own
                        ' image, index 2 and index 1 of ImageList1.
                        Case MsgBoxStyle.Critical
                            btOk1.Visible = True
                            btSim2.Visible = False
                            btNao2.Visible = False
                            btSim3.Visible = False
                            btNao3.Visible = False
                            btCancela3.Visible = False
                            pbImage.Image = ImageList1.Images(2)
                            SetFocus(btOk1)
                        Case MsgBoxStyle.Exclamation
                            btOk1.Visible = True
                            btSim2.Visible = False
                            btNao2.Visible = False
                            btSim3.Visible = False
                            btNao3.Visible = False
                            btCancela3.Visible = False
                            pbImage.Image = ImageList1.Images(1)
                            SetFocus(btOk1)
                        Case MsgBoxStyle.Information, MsgBoxStyle.OkOnly
                            btOk1.Visible = True
                            btSim2.Visible = False
                            btNao2.Visible = False
                            btSim3.Visible = False
                            btNao3.Visible = False
                            btCancela3.Visible = False
                            pbImage.Image = ImageList1.Images(0)
                            SetFocus(btOk1)
                        ' Without DefaultButton2 the Yes button receives focus; the next case
                        ' differs only in focusing No instead.
                        Case MsgBoxStyle.YesNo + MsgBoxStyle.Question, MsgBoxStyle.YesNo
                            btOk1.Visible = False
                            btSim2.Visible = True
                            btNao2.Visible = True
                            btSim3.Visible = False
                            btNao3.Visible = False
                            btCancela3.Visible = False
                            pbImage.Image = ImageList1.Images(3)
                            SetFocus(btSim2)
                        Case MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2
                            btOk1.Visible = False
                            btSim2.Visible = True
                            btNao2.Visible = True
                            btSim3.Visible = False
                            btNao3.Visible = False
                            btCancela3.Visible = False
                            pbImage.Image = ImageList1.Images(3)
                            SetFocus(btNao2)
                        ' Three-button layout, sharing image index 3 with the YesNo cases; the
                        ' following case moves focus to No when DefaultButton2 is included.
                        Case MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question, MsgBoxStyle.YesNoCancel
                            btOk1.Visible = False
                            btSim2.Visible = False
                            btNao2.Visible = False
                            btSim3.Visible = True
                            btNao3.Visible = True
                            btCancela3.Visible = True
                            pbImage.Image = ImageList1.Images(3)
                            SetFocus(btSim3)
                        Case MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, MsgBoxStyle.YesNoCancel + MsgBoxStyle.DefaultButton2
                            btOk1.Visible = False
                            btSim2.Visible = False
                            btNao2.Visible = False
                            btSim3.Visible = True
                            btNao3.Visible = True
                            btCancela3.Visible = True
                            pbImage.Image = ImageList1.Images(3)
                            SetFocus(btNao3)
                    End Select
                End If

            Catch ex As Exception
                ' Errors from the layout are reported in a standard message box, and the flag is
                ' still cleared below.
                MsgBox(ex.Message)
            End Try
        Finally
            ' Runs even after an exception, so a failing layout is not retried on every repaint.
            PaintLOAD = False
        End Try
    End Sub
End Class
