''' <summary>
''' Program information: name, version, licence state and the data folder.
''' </summary>
Public Class FrmInfo

    Private Sub FrmInfo_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        LblProgramm.Text = "IxvoTec"
        LblVersion.Text = GetProgrammversion(True)

        ' An empty ProgrammName is checked before the demo flag, so it counts as no licence even
        ' when the demo flag is set.
        If CSILizenz.ProgrammName = "" Then
            LblLizenz.Text = "Lizenz: keine gültige Lizenz"
        ElseIf CSILizenz.IST_DEMOVERSION Then
            LblLizenz.Text = "DEMO-Lizenz bis: " & Trim(CSILizenz.LizenzEndeDatum.ToShortDateString)
        Else
            LblLizenz.Text = "Lizenz bis: " & Trim(CSILizenz.LizenzEndeDatum.ToShortDateString)
            ' The customer name is added only for a full licence, and only when it is neither null
            ' nor empty.
            If StringNOTDBNull(CSILizenz.KDName, "") <> "" Then LblLizenz.Text &= " (" & CSILizenz.KDName & ")"
        End If

        LblDatenordner.Text = "Datenordner: " & CommonAppDataFolder
    End Sub

    Private Sub CmdSchließen_Click(sender As System.Object, e As System.EventArgs) Handles CmdSchließen.Click
        Me.Close()
    End Sub

End Class
