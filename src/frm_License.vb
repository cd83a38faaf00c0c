''' <summary>
''' Shows the account id and license key copied from frm_Main, checks them, and switches frm_Main's
''' device panels on or off by the result. check_license_key runs on load and on save. It disables
''' the panels, then either accepts a stored unexpired LICENSE_EXPIRATION_DATE or asks
''' validate_license_key_website, storing the result in the shared LICENSE_STATUS that the save
''' handler then reads. Transfer sends the key with this machine's MAC address, then validates
''' again.
''' </summary>
Public Class frm_License
    '-------EVENTS-------
    Private Sub Form_Loaded(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Centers the form in the screen's working area using integer division.
        Me.Top = (My.Computer.Screen.WorkingArea.Height \ 2) - (Me.Height \ 2)
        Me.Left = (My.Computer.Screen.WorkingArea.Width \ 2) - (Me.Width \ 2)

        ' Copies the main form's values first so the check below sees the current account and key.
        o_account_id.Text = frm_Main.o_account_id.Text
        o_license_key.Text = frm_Main.o_license_key.Text
        check_license_key() 'check the current user key
        b_save_license_key.BackColor = frm_Main.button_background_normal
        b_close.BackColor = frm_Main.button_background_normal
    End Sub

    Private Sub b_close_Click(sender As Object, e As EventArgs) Handles b_close.Click
        Me.Dispose()
    End Sub


    'GUI Button
    Private Sub b_save_license_key_Click(sender As Object, e As EventArgs) Handles b_save_license_key.Click
        ' Clearing the stored date makes check_license_key skip the cached expiration and validate
        ' the edited text through the website.
        LICENSE_EXPIRATION_DATE = ""
        check_license_key() 'check the current user key
        ' Only -1 saves through frm_Main.save_xml; every other status, including -98 and -99,
        ' shows the invalid message.
        If LICENSE_STATUS = -1 Then
            frm_Main.save_xml()
            MsgBox("License key has been renewed. Thank you for your support." & vbCrLf & vbCrLf & "You may now use the application.", vbInformation + vbOKOnly, "Thank You")
        Else
            MsgBox("License key is not valid.", vbInformation + vbOKOnly, "Save License Key")
        End If

        b_save_license_key.BackColor = frm_Main.button_background_normal
    End Sub


    ' check the license key on the screen
    Private Sub check_license_key()
        Dim my_new_date As Date
        Dim date_diff As Integer

        l_key_valid.Visible = False
        l_key_invalid.Visible = False
        l_key_expired.Visible = False
        l_invalid_computer.Visible = False

        ' Disabling first means any status other than -1 leaves the panels off.
        frm_Main.p_device_information.Enabled = False       ' menu system
        frm_Main.p_device_command.Enabled = False
        frm_Main.p_device_status.Enabled = False

        If LICENSE_EXPIRATION_DATE <> "" Then
            ' The short-date round trip drops the time, so the stored Date falls at midnight.
            my_new_date = FormatDateTime(CDate(LICENSE_EXPIRATION_DATE), DateFormat.ShortDate)
            ' DateDiff counts day boundaries, so an expiration of today gives 0 and stays valid,
            ' while yesterday gives -1 and falls through to the website check.
            date_diff = DateDiff(DateInterval.Day, Now, my_new_date)        ' get the difference
            If DateDiff(DateInterval.Day, Now, my_new_date) >= 0 Then       ' the license has not expired yet
                LICENSE_STATUS = -1
            Else
                LICENSE_STATUS = validate_license_key_website(o_account_id.Text, o_license_key.Text, Environment.MachineName.ToUpper, frm_Main.my_mac_address.Text, frm_Main.PRODUCT_ID, My.Application.Info.Version.ToString)
            End If
        Else
            LICENSE_STATUS = validate_license_key_website(o_account_id.Text, o_license_key.Text, Environment.MachineName.ToUpper, frm_Main.my_mac_address.Text, frm_Main.PRODUCT_ID, My.Application.Info.Version.ToString)

        End If

        ' A status outside these four cases shows no label and leaves the panels disabled.
        Select Case LICENSE_STATUS
            Case -1         ' valid
                l_key_valid.Visible = True


                'show the license and support expirations
                o_license_expiration.Text = LICENSE_EXPIRATION_DATE
                o_support_expiration.Text = SUPPORT_EXPIRATION_DATE

                frm_Main.p_device_information.Enabled = True       ' menu system
                frm_Main.p_device_command.Enabled = True
                frm_Main.p_device_status.Enabled = True


            Case 0          ' invalid
                l_key_invalid.Visible = True
            Case -98        ' invalid computer
                l_invalid_computer.Visible = True
            Case -99        ' expired
                l_key_expired.Visible = True
        End Select
    End Sub

    Private Sub transfer_license_Click(sender As Object, e As EventArgs) Handles b_transfer_license.Click
        ' The transfer uses a freshly read MAC address, while the validation below uses the one
        ' shown on frm_Main.
        Dim mac_address As String = get_my_mac_address()
        Dim x As String
        Dim license_key As String

        transfer_license(o_account_id.Text, o_license_key.Text, mac_address)

        '###### Get the returned LICENSE_STATUS from VALIDATION ########
        x = o_account_id.Text
        ' The account id and key are held in locals across the validation call and written back to
        ' the text boxes afterwards.
        license_key = o_license_key.Text
        validate_license_key_website(x, license_key, Environment.MachineName.ToUpper, frm_Main.my_mac_address.Text, frm_Main.PRODUCT_ID, My.Application.Info.Version.ToString)
        o_license_key.Text = license_key
        o_account_id.Text = x

    End Sub

End Class
