' Lets the user view and edit the shared MoveOriginalList setting through a list box that mirrors
' it entry for entry. Load fills the box from the list. Add, Remove and Default each change the
' list and the box together so their positions stay aligned, and Remove depends on that. Settings
' are saved after a removal and again whenever the form closes.
Imports FENTEDOR.BaseTools

Public Class frmOriginalPaths

    Private Sub frmOriginalPaths_Load(sender As Object, e As EventArgs) Handles Me.Load
        Icon = SoftwareIcon
        ' The box starts as a copy of the list in the same order, so a box index also identifies
        ' the matching list entry.
        lstPaths.Items.AddRange(MySettings.MoveOriginalList.ToArray())

    End Sub

    Private Sub btnBack_Click(sender As Object, e As EventArgs) Handles btnBack.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    Private Sub BtnDefault_Click(sender As Object, e As EventArgs) Handles BtnDefault.Click
        If FENTEDOR.BaseTools.MessageBoxMdu.ShowMessage(Me, Localization.ResourceAccess.GetString(16458), Localization.ResourceAccess.GetString(16494), MessageBoxButtons.YesNo) = DialogResult.Yes Then
            ' Clearing first makes the Count = 0 check always true, so the three resource entries
            ' replace the whole list.
            MySettings.MoveOriginalList.Clear()
            With MySettings
                If .MoveOriginalList.Count = 0 Then
                    .MoveOriginalList.Add(Localization.ResourceAccess.GetString(16580))
                    .MoveOriginalList.Add(Localization.ResourceAccess.GetString(16644))
                    .MoveOriginalList.Add(Localization.ResourceAccess.GetString(16716))
                End If
                lstPaths.Items.Clear()
                lstPaths.Items.AddRange(MySettings.MoveOriginalList.ToArray)
            End With
        End If
    End Sub

    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        Using dlg As OpenFolderDialog = New OpenFolderDialog
            If dlg.ShowDialog(Me) = DialogResult.OK Then
                ' The stored form is the chosen folder with a resource suffix appended, and the
                ' duplicate check compares that combined string. The addition is saved only when
                ' the form closes.
                If MySettings.MoveOriginalList.Contains(dlg.SelectedPath & Localization.ResourceAccess.GetString(16786)) = False Then
                    MySettings.MoveOriginalList.Add(dlg.SelectedPath & Localization.ResourceAccess.GetString(16786))
                    lstPaths.Items.Add(dlg.SelectedPath & Localization.ResourceAccess.GetString(16786))
                End If

            End If
        End Using
    End Sub

    Private Sub btnRemove_Click(sender As Object, e As EventArgs) Handles btnRemove.Click
        If lstPaths.SelectedIndex = -1 Then
            FENTEDOR.BaseTools.MessageBoxMdu.ShowMessage(Me, Localization.ResourceAccess.GetString(16832), Localization.ResourceAccess.GetString(16858), MessageBoxButtons.OK)
        ElseIf lstPaths.SelectedIndex <= 2 Then
            FENTEDOR.BaseTools.MessageBoxMdu.ShowMessage(Me, Localization.ResourceAccess.GetString(16998), Localization.ResourceAccess.GetString(17028), MessageBoxButtons.OK)
        Else
            If FENTEDOR.BaseTools.MessageBoxMdu.ShowMessage(Me, Localization.ResourceAccess.GetString(16832), Localization.ResourceAccess.GetString(17130), MessageBoxButtons.YesNo) = DialogResult.Yes Then
                ' The list entry must be removed before the box item, because removing the box
                ' item changes or clears SelectedIndex, and the second RemoveAt would then use the
                ' wrong index.
                MySettings.MoveOriginalList.RemoveAt(lstPaths.SelectedIndex)
                lstPaths.Items.RemoveAt(lstPaths.SelectedIndex)
                MySettings.SaveSettings()
            End If
        End If
    End Sub

    Private Sub frmOriginalPaths_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Runs on every close, including Back with Cancel, so additions made earlier are persisted
        ' as well.
        MySettings.SaveSettings()
    End Sub
End Class
