Public Class frmMarkI
    ' The settings file layout of the original model is not defined anywhere in this program, so
    ' this dialog only says that the export is not available. It writes no file and leaves
    ' frmMarkI_bExportOK False, so the caller reports nothing.

    Private Sub FrmMarkI_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SetChildForm(Me)
        butCancel.BackColor = Me.BackColor
        labInfo.Text = "Exporting a settings file for the original " & TbModelName(ModelIndexNow) & " is not available." & vbLf & vbLf _
            & "This editor does not hold the layout of the original model's settings file, so no file is written."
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
