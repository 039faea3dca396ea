''' <summary>
''' Picks what an LCD row shows when its own item has nothing to show: bits 6-7 of the row's global
''' byte (top row 89, bottom row 90, chosen by frmFallback_bFallbackIsTopRow). A choice is written
''' at once; Cancel writes nothing.
''' </summary>
Public Class frmFallback
    ''' <summary>
    ''' Stays False until Shown, so a Click raised while the form loads and takes focus does not
    ''' write or close.
    ''' </summary>
    Private bFormIsShown As Boolean = False

    Private RowAddress As Integer

    Private Sub FrmFallback_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SetChildForm(Me)

        butCancel.BackColor = Me.BackColor

        RowAddress = CInt(IIf(frmFallback_bFallbackIsTopRow, dgLcdTop, dgLcdBottom))
        labInfo1.Text = "When the " & IIf(frmFallback_bFallbackIsTopRow, "top", "bottom").ToString & " row has nothing to show, show:"

        ' Mark the current fallback.
        Select Case DataGlobal(RowAddress) And &HC0
            Case DisplayLcd0.FallbackBankName : optBankName.Checked = True
            Case DisplayLcd0.FallbackPatchName : optPatchName.Checked = True
            Case DisplayLcd0.FallbackPageName : optPageName.Checked = True
            Case Else : optNothing.Checked = True
        End Select
    End Sub

    Private Sub FrmFallback_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        bFormIsShown = True
    End Sub

    ''' <summary>
    ''' Click rather than CheckedChanged, so choosing the current fallback also closes the form.
    ''' </summary>
    Private Sub optFallback_Click(sender As Object, e As EventArgs) Handles optNothing.Click, optBankName.Click, optPatchName.Click, optPageName.Click
        If Not bFormIsShown Then Exit Sub
        Dim Value As Byte
        If sender Is optBankName Then
            Value = DisplayLcd0.FallbackBankName
        ElseIf sender Is optPatchName Then
            Value = DisplayLcd0.FallbackPatchName
        ElseIf sender Is optPageName Then
            Value = DisplayLcd0.FallbackPageName
        Else
            Value = DisplayLcd0.FallbackNothing
        End If
        SetDataMask(SettingsType.Globals, RowAddress, &HC0, Value)
        Me.Close()
    End Sub

    Private Sub ButCancel_Click(sender As Object, e As EventArgs) Handles butCancel.Click
        Me.Close()
    End Sub

    Private Sub Button_MouseEnter(sender As Object, e As EventArgs) Handles butCancel.MouseEnter
        butCancel.FlatStyle = FlatStyle.Standard
    End Sub

    Private Sub Button_MouseLeave(sender As Object, e As EventArgs) Handles butCancel.MouseLeave
        butCancel.FlatStyle = FlatStyle.Popup
    End Sub
End Class
