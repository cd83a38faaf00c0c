''' <summary>
''' The Help menu, the licence dialog and the About dialog (no licence needed).
''' </summary>
Public Class HelpMenuTests
    ' The web pages and User-Guide.pdf go to Process.Start, which finds no browser or viewer here and
    ' is passed over: only the two dialogs show.
    <Fact>
    Public Sub HelpMenuItemsOpenTheirDialogs()
        ' Labels are collected in menu order, so the assertion below checks both the texts and
        ' their order.
        Dim labels As New List(Of String)
        Dim messages = ProgramWindow.Run(
            Sub(main)
                ' MenuItems(1) is the second top-level menu. Each of its items is clicked in turn
                ' inside the window that ProgramWindow.Run keeps open.
                For Each item As MenuItem In main.Menu.MenuItems(1).MenuItems
                    labels.Add(item.Text)
                    item.PerformClick()
                Next
            End Sub, licensed:=False)
        Assert.Equal({"Activate / License", "Online Blog / User Guide", "About PrinoFen-YoLink", "Check for the latest Release", "Help"}, labels)
        ' Skip(1) drops the first message, the licence-not-found box raised by the unlicensed
        ' start. Modal dialogs are recorded by the runner as their form name in brackets and then
        ' closed.
        Assert.Equal({"[frm_License]", "[frm_About]"}, messages.Skip(1))
    End Sub

    <Fact>
    Public Sub LicenceDialogShowsTheKeyAndRefusesRenewAndTransfer()
        Dim shown As String = "", afterTransfer As String = ""
        Dim closed As Boolean = False
        Dim messages = ProgramWindow.Run(
            Sub(main)
                ' The account and key are set on the main window before the dialog opens. The
                ' shown string checks that the dialog copies both and starts with the invalid-key
                ' label visible.
                main.o_account_id.Text = "ACCOUNT-1"
                main.o_license_key.Text = "KEY-1"
                ' This is the My.Forms default instance. The runner starts a new thread for each
                ' run, so this is a fresh dialog each time.
                Dim dialog As frm_License = Global.TelleNo.My.MyProject.Forms.frm_License
                dialog.Show()
                shown = String.Join("|", dialog.o_account_id.Text, dialog.o_license_key.Text, dialog.l_key_invalid.Visible, dialog.l_key_valid.Visible)
                dialog.o_license_key.Text = "TYPED-KEY"
                ' Saving a key that is not accepted gives the single "License key is not valid."
                ' box. The transfer adds no message, keeps the typed key and leaves LICENSE_STATUS
                ' other than -1 with the device panel disabled.
                dialog.b_save_license_key.PerformClick()
                dialog.b_transfer_license.PerformClick()
                afterTransfer = String.Join("|", dialog.o_license_key.Text, common_osl.LICENSE_STATUS = -1, main.p_device_information.Enabled)
                dialog.b_close.PerformClick()
                ' Closing a dialog shown with Show disposes it, so IsDisposed is the check here.
                closed = dialog.IsDisposed
            End Sub, licensed:=False)
        Assert.Equal("ACCOUNT-1|KEY-1|True|False", shown)
        Assert.Equal({"License key is not valid."}, messages.Skip(1))
        Assert.Equal("TYPED-KEY|False|False", afterTransfer)
        Assert.True(closed)
    End Sub

    <Fact>
    Public Sub AboutDialogShowsTheVersionAndTheLogo()
        Dim shown As String = ""
        Dim visibleAfterClose As Boolean = True
        ProgramWindow.Run(
            Sub(main)
                Dim dialog As frm_About = Global.TelleNo.My.MyProject.Forms.frm_About
                dialog.Show()
                shown = dialog.l_version.Text & "|" & (dialog.PictureBox1.Image IsNot Nothing)
                dialog.b_close.PerformClick()
                ' Only the visibility is checked after closing the About dialog.
                visibleAfterClose = dialog.Visible
            End Sub, licensed:=False)
        Assert.Equal("Version 1.0.0.0|True", shown)
        Assert.False(visibleAfterClose)
    End Sub
End Class
