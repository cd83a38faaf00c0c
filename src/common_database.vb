' Loads ten shared database connection strings as encrypted text, from one-line files on one
' specific host or from literals in the code on any other machine. get_connectionstrings picks the
' source by the machine's host name, removes every "data source=" piece from each value, then
' decrypts each value in place with RijndaelSimple and the shared settings in
' encryption_variables. read_file_first_line supplies the file-based values and retries briefly
' when a file cannot be opened. Any exception ends loading silently, so callers see whatever the
' fields held at that moment.
Imports System.IO
Public Class common_database

    ''' <summary>
    ''' These shared fields stay Nothing until get_connectionstrings runs, so it must be called
    ''' before any of them is used.
    ''' </summary>
    Public Shared OSL_CONNECTIONSTRING As String
    Public Shared WCR_CONNECTIONSTRING As String
    Public Shared MP_CONNECTIONSTRING As String
    Public Shared MSGW_CONNECTIONSTRING As String
    Public Shared TPO_CONNECTIONSTRING As String
    Public Shared XFER_CONNECTIONSTRING As String
    Public Shared WYA_CONNECTIONSTRING As String
    Public Shared OSM_ADMIN_CONNECTIONSTRING As String
    Public Shared OSM_USER_CONNECTIONSTRING As String
    Public Shared PUBLIC_CONNECTIONSTRING As String

    ''' <summary>
    ''' Each field passes through three stages in this order: raw encrypted text, the same text with
    ''' "data source=" removed, then the decrypted result. The method returns nothing and reports no
    ''' errors.
    ''' </summary>
    Public Shared Sub get_connectionstrings()

        Try

            ' The host name is upper-cased before the comparison, so the match ignores the case of
            ' the machine name.
            If System.Net.Dns.GetHostName().ToUpper() = "UTILHOST1.EXAMPLE" Then

                ' read_file_first_line returns Nothing for a missing, unopenable or empty file. A
                ' Nothing field makes its Replace call below throw, and the empty Catch then skips
                ' every later step for all fields.
                OSL_CONNECTIONSTRING = read_file_first_line("D:\_BELSANOR\wwwxfer\privateconnecting_strings\osl_connectionstring_4psub1.txt")
                WCR_CONNECTIONSTRING = read_file_first_line("D:\_BELSANOR\wwwxfer\privateconnecting_strings\wcr_connectionstring_2srdb1.txt")
                MP_CONNECTIONSTRING = read_file_first_line("D:\_BELSANOR\wwwxfer\privateconnecting_strings\mp_connectionstring_2srdb1.txt")
                MSGW_CONNECTIONSTRING = read_file_first_line("D:\_BELSANOR\wwwxfer\privateconnecting_strings\msgw_connectionstring_2srdb1.txt")
                OSM_ADMIN_CONNECTIONSTRING = read_file_first_line("D:\_BELSANOR\wwwxfer\privateconnecting_strings\osm_admin_connectionstring.txt")
                OSM_USER_CONNECTIONSTRING = read_file_first_line("D:\_BELSANOR\wwwxfer\privateconnecting_strings\osm_user_connectionstring.txt")
                PUBLIC_CONNECTIONSTRING = read_file_first_line("D:\_BELSANOR\wwwxfer\privateconnecting_strings\public_connectionstring_4psub1.txt")

                TPO_CONNECTIONSTRING = read_file_first_line("D:\_BELSANOR\wwwxfer\privateconnecting_strings\tpo_connectionstring_2srdb1.txt")
                WYA_CONNECTIONSTRING = read_file_first_line("D:\_BELSANOR\wwwxfer\privateconnecting_strings\wya_connectionstring_2srdb1.txt")
                XFER_CONNECTIONSTRING = read_file_first_line("D:\_BELSANOR\wwwxfer\privateconnecting_strings\xfer_connectionstring_2srdb1.txt")

            Else

                OSL_CONNECTIONSTRING = "ENCRYPTED_CONNECTION_STRING_PLACEHOLDER"

                WCR_CONNECTIONSTRING = "ENCRYPTED_CONNECTION_STRING_PLACEHOLDER"

                MP_CONNECTIONSTRING = "ENCRYPTED_CONNECTION_STRING_PLACEHOLDER"

                MSGW_CONNECTIONSTRING = "ENCRYPTED_CONNECTION_STRING_PLACEHOLDER"

                OSM_ADMIN_CONNECTIONSTRING = "ENCRYPTED_CONNECTION_STRING_PLACEHOLDER"

                OSM_USER_CONNECTIONSTRING = "ENCRYPTED_CONNECTION_STRING_PLACEHOLDER"

                PUBLIC_CONNECTIONSTRING = "ENCRYPTED_PUBLIC_CONNECTION_STRING_PLACEHOLDER"

                TPO_CONNECTIONSTRING = "ENCRYPTED_CONNECTION_STRING_PLACEHOLDER"

                WYA_CONNECTIONSTRING = "ENCRYPTED_WYA_CONNECTION_STRING_PLACEHOLDER"

                XFER_CONNECTIONSTRING = "ENCRYPTED_XFER_CONNECTION_STRING_PLACEHOLDER"

            End If

            ' Replace is case-sensitive and removes every occurrence, not only a leading one. For
            ' example, "data source=XYZ" becomes "XYZ", while "Data Source=XYZ" is left unchanged.
            OSL_CONNECTIONSTRING = OSL_CONNECTIONSTRING.Replace("data source=", "") ' remove old data source= start of connection string
            OSM_ADMIN_CONNECTIONSTRING = OSM_ADMIN_CONNECTIONSTRING.Replace("data source=", "") ' remove old data source= start of connection string
            OSM_USER_CONNECTIONSTRING = OSM_USER_CONNECTIONSTRING.Replace("data source=", "") ' remove old data source= start of connection string
            MSGW_CONNECTIONSTRING = MSGW_CONNECTIONSTRING.Replace("data source=", "") ' remove old data source= start of connection string
            MP_CONNECTIONSTRING = MP_CONNECTIONSTRING.Replace("data source=", "") ' remove old data source= start of connection string
            TPO_CONNECTIONSTRING = TPO_CONNECTIONSTRING.Replace("data source=", "") ' remove old data source= start of connection string
            WYA_CONNECTIONSTRING = WYA_CONNECTIONSTRING.Replace("data source=", "") ' remove old data source= start of connection string
            WCR_CONNECTIONSTRING = WCR_CONNECTIONSTRING.Replace("data source=", "") ' remove old data source= start of connection string
            XFER_CONNECTIONSTRING = XFER_CONNECTIONSTRING.Replace("data source=", "") ' remove old data source= start of connection string
            PUBLIC_CONNECTIONSTRING = PUBLIC_CONNECTIONSTRING.Replace("data source=", "") ' remove old data source= start of connection string

            ' Decryption must follow the prefix removal, so each call receives only the encrypted
            ' payload. All ten calls share the same pass phrase, salt, hash, iteration count, IV
            ' and key size, so one change in encryption_variables affects every field.
            OSL_CONNECTIONSTRING = RijndaelSimple.Decrypt(OSL_CONNECTIONSTRING, encryption_variables.passPhrase, encryption_variables.saltValue, encryption_variables.hashAlgorithm, encryption_variables.passwordIterations, encryption_variables.initVector, encryption_variables.keySize)
            OSM_ADMIN_CONNECTIONSTRING = RijndaelSimple.Decrypt(OSM_ADMIN_CONNECTIONSTRING, encryption_variables.passPhrase, encryption_variables.saltValue, encryption_variables.hashAlgorithm, encryption_variables.passwordIterations, encryption_variables.initVector, encryption_variables.keySize)
            MSGW_CONNECTIONSTRING = RijndaelSimple.Decrypt(MSGW_CONNECTIONSTRING, encryption_variables.passPhrase, encryption_variables.saltValue, encryption_variables.hashAlgorithm, encryption_variables.passwordIterations, encryption_variables.initVector, encryption_variables.keySize)
            MP_CONNECTIONSTRING = RijndaelSimple.Decrypt(MP_CONNECTIONSTRING, encryption_variables.passPhrase, encryption_variables.saltValue, encryption_variables.hashAlgorithm, encryption_variables.passwordIterations, encryption_variables.initVector, encryption_variables.keySize)
            WCR_CONNECTIONSTRING = RijndaelSimple.Decrypt(WCR_CONNECTIONSTRING, encryption_variables.passPhrase, encryption_variables.saltValue, encryption_variables.hashAlgorithm, encryption_variables.passwordIterations, encryption_variables.initVector, encryption_variables.keySize)
            WYA_CONNECTIONSTRING = RijndaelSimple.Decrypt(WYA_CONNECTIONSTRING, encryption_variables.passPhrase, encryption_variables.saltValue, encryption_variables.hashAlgorithm, encryption_variables.passwordIterations, encryption_variables.initVector, encryption_variables.keySize)
            TPO_CONNECTIONSTRING = RijndaelSimple.Decrypt(TPO_CONNECTIONSTRING, encryption_variables.passPhrase, encryption_variables.saltValue, encryption_variables.hashAlgorithm, encryption_variables.passwordIterations, encryption_variables.initVector, encryption_variables.keySize)
            XFER_CONNECTIONSTRING = RijndaelSimple.Decrypt(XFER_CONNECTIONSTRING, encryption_variables.passPhrase, encryption_variables.saltValue, encryption_variables.hashAlgorithm, encryption_variables.passwordIterations, encryption_variables.initVector, encryption_variables.keySize)
            PUBLIC_CONNECTIONSTRING = RijndaelSimple.Decrypt(PUBLIC_CONNECTIONSTRING, encryption_variables.passPhrase, encryption_variables.saltValue, encryption_variables.hashAlgorithm, encryption_variables.passwordIterations, encryption_variables.initVector, encryption_variables.keySize)

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Returns the first line of file_name without line breaks. It returns Nothing when the file is
    ''' absent, cannot be opened after five tries, or begins with an empty line. The parameter and
    ''' the return value have no declared type, so both are Object.
    ''' </summary>
    Public Shared Function read_file_first_line(file_name)

        Try

            Dim current_line As String = ""

            ' Dir returns an empty string when no matching file exists, so a missing file skips
            ' the reader entirely and current_line stays empty.
            If Dir(file_name, FileAttribute.Normal) <> "" Then

                Dim location_password_file As String
                ' The loop exits once the Using block completes. If opening the reader throws,
                ' it retries up to five times, 500 ms apart.
                For attempt As Integer = 1 To 5
                    Try
                        location_password_file = file_name
                        Using sr As StreamReader = New StreamReader(location_password_file)

                            Try
                                ' A read failure is swallowed here, so the Using block still
                                ' completes and Exit For runs. Read errors therefore get no retry;
                                ' only failures to open the file are retried.
                                current_line = sr.ReadLine()
                            Catch ex As Exception
                            End Try


                        End Using
                        Exit For
                    Catch ex As Exception
                        ' Five failed opens take about 2.5 seconds of sleeping in total before the
                        ' loop gives up with current_line still empty.
                        Threading.Thread.Sleep(500)
                    End Try
                Next

            End If

            ' VB compares a Nothing from ReadLine as equal to "". An empty file therefore skips
            ' the assignment, and the function yields Nothing.
            If current_line <> "" Then
                ' Any CR LF pair is removed first, then any lone carriage return, so only the text
                ' of the line is returned.
                current_line = current_line.Replace(ControlChars.NewLine, "")
                current_line = current_line.Replace(Chr(13), "") 'car return
                ' Assigning to the function name sets the return value. Any path that skips this
                ' line returns Nothing.
                read_file_first_line = current_line
            End If

        Catch ex As Exception
        End Try

    End Function

End Class
