''' <summary>
''' Hosts settings pages as borderless, docked MDI children inside this form, with the shared
''' Einstform reference holding the one page that is shown. Each navigation button calls
''' Open_MDIForm_by_Name, which closes the current page and creates the new one by its class name.
''' If creation fails, it retries using the exact casing of a matching Form type in the assembly.
''' Loading opens the automation page first, and closing shuts the open page, clears
''' FBHashProgrammParameter and makes the main form visible again.
''' </summary>
Public Class FrmEinstAllgemein

    ''' <summary>
    ''' Starts False, is reset to False on every load, and becomes True only when the password
    ''' dialog opened by double-clicking PBoxCS returns OK.
    ''' </summary>
    Friend Shared SQLFreischaltung As Boolean = False

    Private Sub CmdExit_Click(sender As Object, e As EventArgs) Handles CmdExit.Click
        Me.Close()
    End Sub

    Private Sub FrmEinstAllgemein_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        Try
            ' Errors from closing the page are swallowed so that the cleanup below and the return
            ' to the main form still run.
            Einstform.Close()
        Catch ex As Exception
        End Try

        FBHashProgrammParameter.Clear()
        Protokoll.WriteEntry("Einstellungen wurden beendet", 999)
        My.Forms.FrmHauptForm.Visible = True
        My.Forms.FrmHauptForm.Statusbar_Eintragen()
    End Sub

    Public Sub Open_MDIForm_by_Name(ByVal Formularname As String, Optional EinstFormularname As String = "")
        Dim types() As Type = System.Reflection.Assembly.GetExecutingAssembly.GetTypes()
        Dim typ As Type

        ' Asking for the page that is already shown does nothing, and the name comparison ignores
        ' case. A non-empty EinstFormularname skips this check and forces the page to reopen.
        If (IsNothing(Einstform) = False And EinstFormularname = "") AndAlso Einstform.Name.ToUpper = Formularname.ToUpper Then Exit Sub

        Try
            ' Closing runs the page's own FormClosing handler, which can cancel the close and
            ' leave the page undisposed.
            If (IsNothing(Einstform) = False) Then Einstform.Close()
            ' A page that refused to close (e.g. invalid scanner characters) stays the shown page.
            If (IsNothing(Einstform) = False) AndAlso Not Einstform.IsDisposed Then Exit Sub
        Catch ex As Exception

        End Try

        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Try
            ' The first attempt uses the name exactly as the caller passed it.
            Einstform = ObjectFinder.CreateForm(Formularname)
            Einstform.MdiParent = Me
            Einstform.Dock = DockStyle.Fill
            Einstform.FormBorderStyle = FormBorderStyle.None
            Einstform.AutoScroll = True
            Einstform.Show()
        Catch ex As Exception
            'Formularname nochmal mit der richtigen Klassierung versuchen
            For Each typ In types
                ' Only types whose direct base is Form are matched, ignoring case. For example,
                ' "frmeinstallgautomatik" is replaced by the class name FrmEinstAllgAutomatik
                ' before the second attempt.
                If UCase(typ.BaseType.ToString) = "SYSTEM.WINDOWS.FORMS.FORM" AndAlso typ.Name.ToUpper = Formularname.ToUpper Then
                    Formularname = typ.Name
                    Try
                        Einstform = ObjectFinder.CreateForm(Formularname)
                        Einstform.MdiParent = Me
                        Einstform.Dock = DockStyle.Fill
                        Einstform.FormBorderStyle = FormBorderStyle.None
                        Einstform.AutoScroll = True
                        Einstform.Show()
                        Windows.Forms.Cursor.Current = Cursors.Default
                        ' A successful retry returns here after resetting the cursor itself, so
                        ' the failure message below is skipped.
                        Exit Sub
                    Catch inner_ex As Exception
                    End Try
                End If
            Next
            Windows.Forms.Cursor.Current = Cursors.Default
            ' The message reports the first failure's exception, not any error raised during the
            ' retries.
            Meldung = "Das eingebettete MDI Formular: " & Formularname & " konnte nicht geöffnet werden - stimmt die Schreibweise?" & vbCrLf & ex.Message
            Protokoll.WriteErrorEntry(Meldung)
            MessageBox.Show(Meldung)
        End Try
        Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    Private Sub FrmEinst_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Clearing the reference ensures the first call below neither compares against nor closes
        ' a page left over from an earlier session.
        Einstform = Nothing

        Me.LblDemo2.Visible = CSILizenz.IST_DEMOVERSION

        'Initialisierung
        SQLFreischaltung = False

        Open_MDIForm_by_Name("FrmEinstAllgAutomatik")

    End Sub

    Private Sub PBoxCS_DoubleClick(sender As Object, e As EventArgs) Handles PBoxCS.DoubleClick
        My.Forms.FrmPasswordInputBox.lblKennwortVorgabe.Text = "****"
        If My.Forms.FrmPasswordInputBox.ShowDialog = DialogResult.OK Then
            SQLFreischaltung = True
        End If
        ' Disposing the default instance means the next access through My.Forms creates a fresh
        ' dialog.
        My.Forms.FrmPasswordInputBox.Dispose()
    End Sub

    Private Sub FrmEinstAllgemein_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
    End Sub

    Private Sub CmdDatenbankzugriff_Automatik_Click(sender As Object, e As EventArgs) Handles CmdDatenbankzugriff_Automatik.Click
        Open_MDIForm_by_Name("FrmEinstAllgAutomatik")
    End Sub

    Private Sub CmdDatenbankzugriff_Barcodescanner_Click(sender As Object, e As EventArgs) Handles CmdDatenbankzugriff_Barcodescanner.Click
        Open_MDIForm_by_Name("FrmEinstAllgBarcodescanner")
    End Sub

    Private Sub CmdDatenbankzugriff_BPFelder_Click(sender As Object, e As EventArgs) Handles CmdDatenbankzugriff_BPFelder.Click
        Open_MDIForm_by_Name("FrmEinstAllgBPFelder")
    End Sub

    Private Sub CmdSync_Artikel_Upload_Click(sender As Object, e As EventArgs) Handles CmdSync_Artikel_Upload.Click
        Open_MDIForm_by_Name("FrmEinstSyncArtikUpload")
    End Sub

    Private Sub CmdSync_Lager_Upload_Click(sender As Object, e As EventArgs) Handles CmdSync_Lager_Upload.Click
        Open_MDIForm_by_Name("FrmEinstSyncLagerUpload")
    End Sub

    Private Sub CmdReorg_FBsql_Click(sender As Object, e As EventArgs) Handles CmdReorg_FBsql.Click
        Open_MDIForm_by_Name("FrmEinstReorgFBSql")
    End Sub

    Private Sub CmdReorg_BPTabellen_Click(sender As Object, e As EventArgs) Handles CmdReorg_BPTabellen.Click
        Open_MDIForm_by_Name("FrmEinstReorgBPTabellen")
    End Sub
End Class
