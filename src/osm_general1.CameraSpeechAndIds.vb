' Works with the data grids held on frm_Data: it looks up camera commands and device images in
' o_device_specification, makes ids that are not yet used in o_node_list, and adds new categories
' to o_category_list. It also makes a working copy of the camera snapshot under a random name, and
' speaks text by running helper programs from APPLICATION_XML_FILE_PATH. The grids are the only
' shared state, and each method reads them row by row at the moment it is called. The id makers
' can only avoid clashes with rows already in o_node_list, so ids made before their rows are added
' are not checked against each other.
Imports System.Runtime.InteropServices
Imports System
Imports System.IO
Imports System.Threading
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.ComponentModel
Imports System.Threading.Thread
Imports System.IO.File
Imports System.Net.Dns
Imports System.Net.WebClient
Imports System.Security.Cryptography
Imports System.Drawing.Imaging
Imports System.Management
Imports Microsoft.VisualBasic.ControlChars
Imports Microsoft.VisualBasic
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Security.Cryptography.X509Certificates
Imports System.Net.Security
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports RestSharp
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq


Partial Public Class osm_general1


    ''' <summary>
    ''' Returns the path of a fresh copy of camera_snapshot.jpg, so the caller works on its own
    ''' file. The copy comes from file_folder, or from APPLICATION_XML_FILE_PATH if the folder has
    ''' none. The path is returned even when neither source exists and nothing was copied, so
    ''' callers must check that the file exists.
    ''' </summary>
    Public Shared Function get_last_camera_snapshot(ByRef file_folder As Object) As Object
        Try

            Dim work_filename As String
            Dim nbr As String
            Dim image_source_file As String

            ' RND.Next excludes its upper bound, so the name number runs from 1111 to 99998.
            nbr = osm_public_variables.RND.Next(1111, 99999)
            image_source_file = file_folder & "\camera_snapshot.jpg"
            work_filename = file_folder & "\working_" & nbr & ".jpg"

            Try
                ' A leftover file with the same random name is deleted first, so that FileCopy
                ' writes into an empty slot.
                If Dir(work_filename) <> "" Then Kill(work_filename)

                If Dir(image_source_file) <> "" Then
                    FileCopy(image_source_file, work_filename)
                Else
                    If Dir(APPLICATION_XML_FILE_PATH & "\camera_snapshot.jpg", vbNormal) <> "" Then
                        FileCopy(APPLICATION_XML_FILE_PATH & "\camera_snapshot.jpg", work_filename)
                    End If
                End If

            Catch ex As Exception

            End Try

            ' If anything in the outer block throws, the function falls through and returns
            ' Nothing.
            Return (work_filename)

        Catch ex As Exception

        End Try


    End Function

    ''' <summary>
    ''' Finds the first grid row whose manufacturer (column 0) and model (column 1) match, ignoring
    ''' case, and copies columns 2 to 28 into the ByRef arguments in declaration order. If no row
    ''' matches, the arguments keep whatever the caller passed in.
    ''' </summary>
    Public Shared Sub get_camera_info(ByVal mfg_name, ByVal model, ByRef pantilt, ByRef motion, ByRef get_image_url, ByRef move_up_start, ByRef move_up_stop, ByRef move_down_start, ByRef move_down_stop, ByRef move_left_start, ByRef move_left_stop, ByRef move_right_start, ByRef move_right_stop, ByRef motion_check, ByRef motion_set_value, ByRef motion_clear_value, ByRef preset_count, ByRef preset_go_1, ByRef preset_set_1, ByRef preset_go_2, ByRef preset_set_2, ByRef preset_go_3, ByRef preset_set_3, ByRef preset_go_4, ByRef preset_set_4, ByRef preset_go_5, ByRef preset_set_5, ByRef preset_go_6, ByRef preset_set_6)

        Try

            Dim i As Integer

            For i = 0 To frm_Data.o_device_specification.Rows.Count - 1
                ' DoEvents runs on every row, so the UI keeps handling messages during a long
                ' scan, and the grid could change while it is read.
                Application.DoEvents()

                ' Rows with a blank model are skipped, which also passes over the empty new-row
                ' line at the end of the grid.
                If Not frm_Data.o_device_specification.Item(1, i).Value = "" Then

                    If mfg_name.ToString.ToUpper = frm_Data.o_device_specification.Item(0, i).Value.ToString.ToUpper Then
                        If model.ToString.ToUpper = frm_Data.o_device_specification.Item(1, i).Value.ToString.ToUpper Then
                            pantilt = frm_Data.o_device_specification.Item(2, i).Value
                            motion = frm_Data.o_device_specification.Item(3, i).Value
                            get_image_url = frm_Data.o_device_specification.Item(4, i).Value
                            move_up_start = frm_Data.o_device_specification.Item(5, i).Value
                            move_up_stop = frm_Data.o_device_specification.Item(6, i).Value
                            move_down_start = frm_Data.o_device_specification.Item(7, i).Value
                            move_down_stop = frm_Data.o_device_specification.Item(8, i).Value
                            move_left_start = frm_Data.o_device_specification.Item(9, i).Value
                            move_left_stop = frm_Data.o_device_specification.Item(10, i).Value
                            move_right_start = frm_Data.o_device_specification.Item(11, i).Value
                            move_right_stop = frm_Data.o_device_specification.Item(12, i).Value
                            motion_check = frm_Data.o_device_specification.Item(13, i).Value
                            motion_set_value = frm_Data.o_device_specification.Item(14, i).Value
                            motion_clear_value = frm_Data.o_device_specification.Item(15, i).Value
                            preset_count = frm_Data.o_device_specification.Item(16, i).Value
                            preset_go_1 = frm_Data.o_device_specification.Item(17, i).Value
                            preset_set_1 = frm_Data.o_device_specification.Item(18, i).Value
                            preset_go_2 = frm_Data.o_device_specification.Item(19, i).Value
                            preset_set_2 = frm_Data.o_device_specification.Item(20, i).Value
                            preset_go_3 = frm_Data.o_device_specification.Item(21, i).Value
                            preset_set_3 = frm_Data.o_device_specification.Item(22, i).Value
                            preset_go_4 = frm_Data.o_device_specification.Item(23, i).Value
                            preset_set_4 = frm_Data.o_device_specification.Item(24, i).Value
                            preset_go_5 = frm_Data.o_device_specification.Item(25, i).Value
                            preset_set_5 = frm_Data.o_device_specification.Item(26, i).Value
                            preset_go_6 = frm_Data.o_device_specification.Item(27, i).Value
                            preset_set_6 = frm_Data.o_device_specification.Item(28, i).Value
                            ' The first match wins, so a later duplicate mfg/model row is never
                            ' read.
                            Exit For
                        End If
                    End If

                End If
            Next i

        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Each Shell call waits for its program to exit, so the default speaker and the volume are set
    ''' before voice.exe starts speaking. Only voice.exe is checked for; the other two tools are run
    ''' without a check.
    ''' </summary>
    Public Shared Sub play_message(ByVal msg, ByVal speaker, ByVal speaker_volume)

        'if speaker = "" then the default is used
        'otherwise, use the specified defaults
        'use the default volume unless the volume is specified in the speaker volume parameter
        If Dir(APPLICATION_XML_FILE_PATH & "\voice.exe", vbNormal) <> "" Then

            ' Nothing compares equal to "" here, so a missing speaker also keeps the current
            ' default device.
            If Not speaker = "" Then

                ' Double quotes are removed from the device name so it stays one quoted argument.
                Dim x2 = Shell(APPLICATION_XML_FILE_PATH & "\soundvolumeview.exe /SetDefault " & Chr(34) & Strings.Replace(speaker & "", Chr(34), "") & Chr(34), vbHide, True)
            End If

            Dim new_volume As Integer
            ' The volume is scaled from a percentage to the 0 to 65535 range, e.g. 50 gives
            ' 32767.5, which rounds to even as 32768, and 100 gives 65535. A blank
            ' speaker_volume keeps the default volume; a non-numeric one throws here, outside any
            ' Try.
            If speaker_volume & "" <> "" Then
                new_volume = 65535 * (CInt(speaker_volume) / 100)

                Dim X As Integer = Shell(APPLICATION_XML_FILE_PATH & "\nircmd.exe setsysvolume " & new_volume, vbHide, True)
            End If

            'wait for the above applications to finish running before continuing processing
            Dim x1 = Shell(APPLICATION_XML_FILE_PATH & "\voice.exe " & Chr(34) & Strings.Replace(msg & "", Chr(34), "'") & Chr(34), vbHide, True)

        Else
            'voice.exe was not located
            log("", "Text To Speech Disabled. Unable to locate the file voice.exe")
        End If
    End Sub

    ''' <summary>
    ''' Builds an id as millisecond-random-random, for example 345-12345-67890. It retries until no
    ''' used row in o_node_list holds the id in column 12 or column 49. The 100 ms sleep moves
    ''' Now.Millisecond on between calls.
    ''' </summary>
    Public Shared Function generate_unique_id()
        Thread.Sleep(100)

        'for workflow id
        Dim duplicate_id As Integer
        Dim new_id As String

        ' Each random part is between 11111 and 999998.
        new_id = Now.Millisecond & "-" & osm_public_variables.RND.Next(11111, 999999) & "-" & osm_public_variables.RND.Next(11111, 999999)
        Do
            duplicate_id = 0
            For i = 0 To frm_Data.o_node_list.Rows.Count - 1
                If Not frm_Data.o_node_list.Item(0, i).Value = "" Then
                    If frm_Data.o_node_list.Item(12, i).Value = new_id Then duplicate_id = -1
                    If frm_Data.o_node_list.Item(49, i).Value = new_id Then duplicate_id = -1

                    If duplicate_id = -1 Then
                        Thread.Sleep(100)
                        ' The + 1 binds before &, so only the last random part is raised, giving
                        ' 11112 to 999999. Exit For then starts a fresh full scan through the Do
                        ' loop, so the new id is checked against every row again.
                        new_id = Now.Millisecond & "-" & osm_public_variables.RND.Next(11111, 999999) & "-" & osm_public_variables.RND.Next(11111, 999999) + 1
                        Exit For
                    End If
                End If
            Next i

        Loop While duplicate_id <> 0

        Return new_id

    End Function

    ''' <summary>
    ''' Works like generate_unique_id but makes a shorter millisecond-random id, for example
    ''' 87-4521, and checks only column 53. The random part is 1111 to 9998 at first, and 1112 to
    ''' 9999 on retries because of the + 1.
    ''' </summary>
    Public Shared Function generate_unique_cmd_id()
        Thread.Sleep(100)
        Dim duplicate_id As Integer
        Dim new_id As String

        new_id = Now.Millisecond & "-" & osm_public_variables.RND.Next(1111, 9999)
        Do
            duplicate_id = 0
            For i = 0 To frm_Data.o_node_list.Rows.Count - 1
                If Not frm_Data.o_node_list.Item(0, i).Value = "" Then
                    If frm_Data.o_node_list.Item(53, i).Value = new_id Then duplicate_id = -1

                    If duplicate_id = -1 Then
                        Thread.Sleep(100)
                        new_id = Now.Millisecond & "-" & osm_public_variables.RND.Next(1111, 9999) + 1
                        Exit For
                    End If

                End If
            Next i

        Loop While duplicate_id <> 0

        Return new_id

    End Function

    ''' <summary>
    ''' Returns the image path for the first row that matches manufacturer (column 0) and model
    ''' (column 1), built from column 32 under images\mobile\devices. The match uses plain =, unlike
    ''' the upper-cased match in get_camera_info. With no match the result is Nothing.
    ''' </summary>
    Public Shared Function get_device_specification_image_filename(ByVal mfg, ByVal model)
        Dim device_img As String

        'new images are displayed using the mobile image location
        'this will fix existing device specifications to that location

        If mfg = "YoLink" And model = "PC-100" Then
            mfg = "YoLink"
            model = "PC-1000"
        End If

        For i = 0 To frm_Data.o_device_specification.Rows.Count - 1
            If Not frm_Data.o_device_specification.Item(0, i).Value = "" Then
                Dim sample_name As String

                sample_name = model & "\" & frm_Data.o_device_specification.Item(0, i).Value

                If mfg = frm_Data.o_device_specification.Item(0, i).Value Then

                    'get the image location from the device specification.  This location is reletive to the application defined mobile directory
                    sample_name = model & "\" & frm_Data.o_device_specification.Item(1, i).Value
                    If model = frm_Data.o_device_specification.Item(1, i).Value Then
                        device_img = APPLICATION_XML_FILE_PATH & "\images\mobile\devices\" & frm_Data.o_device_specification.Item(32, i).Value
                        Exit For
                    End If

                End If
            End If
        Next i

        Return device_img

    End Function

    ''' <summary>
    ''' Adds a row of category, filename and enabled flag to o_category_list unless a row with the
    ''' same name already exists. Any error is swallowed, so the caller cannot tell whether a row
    ''' was added.
    ''' </summary>
    Public Shared Sub update_category_list(ByRef category, ByRef filename, ByRef category_enabled)
        Try

            Dim category_found As Integer = 0

            For i = 0 To frm_Data.o_category_list.Rows.Count - 1
                If Not frm_Data.o_category_list.Item(0, i).Value = "" Then
                    ' The stored name and the category argument are both upper-cased and trimmed
                    ' before comparing. A Nothing category throws, and nothing is added.
                    Select Case CStr(frm_Data.o_category_list.Item(0, i).Value).ToUpper.Trim
                        Case category.ToString.ToUpper.Trim
                            category_found = -1
                            Exit For
                    End Select

                End If
            Next i
            If category_found = 0 Then
                'add category to grid
                Dim newrow As Integer
                ' The values fill the grid's first three columns in this order, and column 0 is
                ' the name the duplicate check reads.
                newrow = frm_Data.o_category_list.Rows.Add(category, filename, category_enabled)
            End If


        Catch ex As Exception

        End Try


    End Sub

End Class
