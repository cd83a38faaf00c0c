' Loads the action definitions in ACTIONS.xml from the configured application folder into the
' frm_Data.o_event_list table, making up to five attempts. Each child of an "objects" element
' yields one header row built from its own fields, followed by one row for each "event" child and
' one for each "condition" child. Every row starts with the object's first two fields, so event
' and condition rows can be matched to their header row. Some fields are decrypted with
' RijndaelSimple.Decrypt using the shared settings in encryption_variables, and the rest are
' copied as plain text. Rows are added in document order, and the table is rebuilt from empty on
' each attempt.
Imports System
Imports System.IO
Imports System.Windows.Forms
Imports System.Threading
Imports System.Linq
Imports Microsoft.VisualBasic.Strings
Imports System.Runtime.CompilerServices
Imports System.Net.Sockets
Imports System.Xml
Imports System.Security.Cryptography
Imports ApiClient

Partial Public Class osm_general1

    ''' <summary>
    ''' Rebuilds the table directly from the XML tree by walking three levels: "objects" elements,
    ''' their children (one per object), and those children's children (fields, events and
    ''' conditions). Events and conditions go one level further down for their own fields. The
    ''' method returns nothing, and failures only show up in the log. Callers see the result only
    ''' through frm_Data.o_event_list, which is cleared and refilled as a side effect.
    ''' </summary>
    Public Shared Sub read_action_xml()
        Dim nodeList As XmlNodeList
        Dim parentNode As XmlNode
        ' Declared once and reused across all loops. myValue to myValue13 hold an object's own
        ' fields, myValue14 to myValue21 hold one event's fields, and myValue22 to myValue50 hold
        ' one condition's fields. Each group is reset before it is filled, so values do not carry
        ' over from one object, event or condition to the next.
        Dim myValue, myValue2, myValue3, myValue4, myValue5, myValue6, myValue7, myValue8, myValue9, myValue10, myValue11, myValue12, myValue13, myValue14, myValue15, myValue16, myValue17, myValue18, myValue19, myValue20, myValue21, myValue22, myValue23, myValue24, myValue25, myValue26, myValue27, myValue28, myValue29, myValue30, myValue31, myValue32, myValue33, myValue34, myValue35, myValue36, myValue37, myValue38, myValue39, myValue40, myValue41, myValue42, myValue43, myValue44, myValue45, myValue46, myValue47, myValue48, myValue49, myValue50 As String
        ' Tracks whether the current object's header row has been added yet: -1 means not yet, and
        ' 0 means added. It is reset to -1 for each object, so every object gets at most one
        ' header row.
        Dim intValue As Integer
        Try
            Dim oFilename As String = "ACTIONS.xml"
            ' Up to five passes over the file. A pass that finishes reaches Exit For and ends the
            ' loop, and a pass that throws is logged and retried after a short pause.
            For zi = 1 To 5

                ' The log level must match this exact text for the per-attempt messages to be
                ' written.
                If osm_public_variables.LOG_LEVEL = "1. FULL" Then
                    log("", "attempt to open xml file <" & zi & ">")
                End If

                ' Anything that throws inside this block ends only the current attempt. That
                ' includes a missing or malformed file and a value that fails to decrypt. The same
                ' file content will therefore fail the same way on every retry.
                Try
                    ' The table is cleared at the start of each attempt, so a failed attempt
                    ' leaves no rows behind for the next one.
                    frm_Data.o_event_list.Rows.Clear()

                    Dim filename As String = osm_public_variables.APPLICATION_XML_FILE_PATH & "\" & oFilename

                    ' XmlDocument.Load reads and parses the whole file before any rows are added.
                    ' A file that cannot be opened or parsed fails here, with the table already
                    ' empty from the Clear above.
                    Dim doc As New XmlDocument()
                    doc.Load(osm_public_variables.APPLICATION_XML_FILE_PATH & "\" & oFilename)
                    ' GetElementsByTagName matches "objects" elements at any depth, in document
                    ' order. If the file holds several, all of them are read into the same table
                    ' one after another.
                    nodeList = doc.GetElementsByTagName("objects")

                    For Each parentNode In nodeList
                        If parentNode.NodeType <> XmlNodeType.XmlDeclaration Then
                            ' Each child of an "objects" element is treated as one object. A child
                            ' with no child nodes of its own, such as an XML comment, skips the
                            ' inner loop and adds no rows.
                            For i As Integer = 0 To parentNode.ChildNodes.Count - 1
                                ' The object's own fields are cleared for each new object, so one
                                ' object's values do not fill gaps in the next. Fields missing
                                ' from the XML end up as empty strings in the header row.
                                myValue = ""
                                myValue2 = ""
                                myValue3 = ""
                                myValue4 = ""
                                myValue5 = ""
                                myValue6 = ""
                                myValue7 = ""
                                myValue8 = ""
                                myValue9 = ""
                                myValue10 = ""
                                myValue11 = ""
                                myValue12 = ""
                                myValue13 = ""
                                myValue14 = ""
                                myValue15 = ""
                                myValue17 = ""
                                myValue18 = ""
                                myValue19 = ""
                                myValue20 = ""
                                myValue21 = ""
                                myValue22 = ""
                                myValue23 = ""
                                myValue25 = ""
                                myValue26 = ""
                                myValue27 = ""
                                myValue28 = ""
                                myValue29 = ""
                                myValue30 = ""
                                myValue31 = ""
                                myValue32 = ""
                                myValue33 = ""
                                myValue34 = ""
                                myValue35 = ""
                                myValue36 = ""
                                myValue37 = ""
                                myValue38 = ""
                                myValue39 = ""
                                myValue40 = ""
                                myValue41 = ""
                                myValue42 = ""
                                myValue43 = ""
                                myValue44 = ""
                                myValue45 = ""
                                myValue46 = ""
                                myValue47 = ""
                                myValue48 = ""
                                myValue49 = ""
                                myValue50 = ""
                                ' The header row is written lazily, when the first event or
                                ' condition of this object is met. An object with no event or
                                ' condition children therefore adds no rows at all.
                                intValue = -1

                                ' Walks the object's children in document order, and the order
                                ' matters. The header row is built from whatever object fields
                                ' were read before the first event or condition. For example, if
                                ' <object_name> appeared after the first <event>, the header row
                                ' would carry an empty object name.
                                For j = 0 To parentNode.ChildNodes.Item(i).ChildNodes.Count - 1

                                    ' The object-field names below are matched only when the
                                    ' object element itself is named "base_objects". The "event"
                                    ' and "condition" checks further down sit outside this test,
                                    ' so they apply under any child of "objects".
                                    If parentNode.ChildNodes.Item(i).Name.ToString = "base_objects" Then
                                        'process base_objects
                                        If parentNode.ChildNodes.Item(i).ChildNodes.Item(j).Name.ToString = "used_me_to" Then
                                            ' Decrypted with the shared key settings;
                                            ' "in_the_case_of" and "heres_what_I_did" below are
                                            ' handled the same way. These first two decrypted
                                            ' values are repeated at the start of every event and
                                            ' condition row. If a name occurs twice, the later
                                            ' element wins, since each match simply overwrites the
                                            ' variable.
                                            myValue = RijndaelSimple.Decrypt(parentNode.ChildNodes.Item(i).ChildNodes.Item(j).InnerText, encryption_variables.passPhrase, encryption_variables.saltValue, encryption_variables.hashAlgorithm, encryption_variables.passwordIterations, encryption_variables.initVector, encryption_variables.keySize)
                                        End If
                                        If parentNode.ChildNodes.Item(i).ChildNodes.Item(j).Name.ToString = "in_the_case_of" Then
                                            myValue2 = RijndaelSimple.Decrypt(parentNode.ChildNodes.Item(i).ChildNodes.Item(j).InnerText, encryption_variables.passPhrase, encryption_variables.saltValue, encryption_variables.hashAlgorithm, encryption_variables.passwordIterations, encryption_variables.initVector, encryption_variables.keySize)
                                        End If
                                        If parentNode.ChildNodes.Item(i).ChildNodes.Item(j).Name.ToString = "heres_what_I_did" Then
                                            myValue3 = RijndaelSimple.Decrypt(parentNode.ChildNodes.Item(i).ChildNodes.Item(j).InnerText, encryption_variables.passPhrase, encryption_variables.saltValue, encryption_variables.hashAlgorithm, encryption_variables.passwordIterations, encryption_variables.initVector, encryption_variables.keySize)
                                        End If
                                        ' From here to email_body the values are copied as plain
                                        ' text, with no decryption or validation.
                                        If parentNode.ChildNodes.Item(i).ChildNodes.Item(j).Name.ToString = "object_type" Then
                                            myValue4 = parentNode.ChildNodes.Item(i).ChildNodes.Item(j).InnerText
                                        End If
                                        If parentNode.ChildNodes.Item(i).ChildNodes.Item(j).Name.ToString = "object_name" Then
                                            myValue5 = parentNode.ChildNodes.Item(i).ChildNodes.Item(j).InnerText
                                        End If
                                        If parentNode.ChildNodes.Item(i).ChildNodes.Item(j).Name.ToString = "action" Then
                                            myValue6 = parentNode.ChildNodes.Item(i).ChildNodes.Item(j).InnerText
                                        End If
                                        If parentNode.ChildNodes.Item(i).ChildNodes.Item(j).Name.ToString = "conditions" Then
                                            myValue7 = parentNode.ChildNodes.Item(i).ChildNodes.Item(j).InnerText
                                        End If
                                        If parentNode.ChildNodes.Item(i).ChildNodes.Item(j).Name.ToString = "math" Then
                                            myValue8 = parentNode.ChildNodes.Item(i).ChildNodes.Item(j).InnerText
                                        End If

                                        If parentNode.ChildNodes.Item(i).ChildNodes.Item(j).Name.ToString = "value" Then
                                            myValue9 = parentNode.ChildNodes.Item(i).ChildNodes.Item(j).InnerText
                                        End If
                                        If parentNode.ChildNodes.Item(i).ChildNodes.Item(j).Name.ToString = "then_do_this" Then
                                            myValue10 = parentNode.ChildNodes.Item(i).ChildNodes.Item(j).InnerText
                                        End If

                                        If parentNode.ChildNodes.Item(i).ChildNodes.Item(j).Name.ToString = "email_subject" Then
                                            myValue11 = parentNode.ChildNodes.Item(i).ChildNodes.Item(j).InnerText
                                        End If
                                        If parentNode.ChildNodes.Item(i).ChildNodes.Item(j).Name.ToString = "email_cc" Then
                                            myValue12 = parentNode.ChildNodes.Item(i).ChildNodes.Item(j).InnerText
                                        End If


                                        If parentNode.ChildNodes.Item(i).ChildNodes.Item(j).Name.ToString = "email_body" Then
                                            myValue13 = parentNode.ChildNodes.Item(i).ChildNodes.Item(j).InnerText
                                        End If
                                    End If

                                    ' Each "event" child produces its own row, after first making
                                    ' sure the object's header row has been added.
                                    If parentNode.ChildNodes.Item(i).ChildNodes.Item(j).Name.ToString = "event" Then
                                        ' Only the first event or condition of an object sees -1
                                        ' here. Later ones skip straight to their own row, so an
                                        ' object with two events and one condition adds four rows:
                                        ' the header, event, event, condition.
                                        If intValue = (-1) Then
                                            ' The header row puts the thirteen object fields in
                                            ' the leading columns and leaves every other column
                                            ' empty. Event and condition rows leave these columns
                                            ' empty, except the first two.
                                            Dim rowObjectArray = New Object() {myValue, myValue2, myValue3, myValue4, myValue5, myValue6, myValue7, myValue8, myValue9, myValue10, myValue11, myValue12, myValue13, "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""}
                                            frm_Data.o_event_list.Rows.Add(rowObjectArray)
                                            intValue = 0
                                        End If
                                        ' Cleared per event so that a field missing from one event
                                        ' does not inherit the value from the previous event of
                                        ' the same object.
                                        myValue14 = ""
                                        myValue15 = ""
                                        myValue16 = ""
                                        myValue17 = ""
                                        myValue18 = ""
                                        myValue19 = ""
                                        myValue20 = ""
                                        myValue21 = ""
                                        ' Reads the event's own child elements. Names not listed
                                        ' here are ignored, and the event row is still added with
                                        ' empty strings in their place.
                                        For j2 = 0 To parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Count - 1
                                            If parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j2).Name.ToString = "event_type" Then
                                                ' The event type and the manual event value are the
                                                ' only event fields stored encrypted; the time
                                                ' fields below are copied as plain text.
                                                myValue14 = RijndaelSimple.Decrypt(parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j2).InnerText, encryption_variables.passPhrase, encryption_variables.saltValue, encryption_variables.hashAlgorithm, encryption_variables.passwordIterations, encryption_variables.initVector, encryption_variables.keySize)
                                            End If
                                            If parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j2).Name.ToString = "manual_event" Then
                                                myValue15 = RijndaelSimple.Decrypt(parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j2).InnerText, encryption_variables.passPhrase, encryption_variables.saltValue, encryption_variables.hashAlgorithm, encryption_variables.passwordIterations, encryption_variables.initVector, encryption_variables.keySize)
                                            End If


                                            ' The hour, minute, day, year and repeat values are
                                            ' kept as raw text. Nothing here checks that they are
                                            ' numbers or in range.
                                            If parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j2).Name.ToString = "event_hour" Then
                                                myValue16 = parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j2).InnerText
                                            End If
                                            If parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j2).Name.ToString = "event_minute" Then
                                                myValue17 = parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j2).InnerText
                                            End If

                                            If parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j2).Name.ToString = "event_day" Then
                                                myValue18 = parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j2).InnerText
                                            End If
                                            If parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j2).Name.ToString = "event_year" Then
                                                myValue20 = parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j2).InnerText
                                            End If
                                            If parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j2).Name.ToString = "event_repeats" Then
                                                myValue21 = parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j2).InnerText
                                            End If
                                        Next
                                        ' An event row repeats the object's first two values and
                                        ' then fills a later block of columns with the event
                                        ' fields. The order is type, manual event, hour, minute,
                                        ' day, year, repeats, then myValue19. Every other column,
                                        ' including the object columns after the first two, stays
                                        ' empty.
                                        Dim rowObjectArray1 = New Object() {myValue, myValue2, "", "", "", "", "", "", "", "", "", "", "", "", "", myValue14, myValue15, myValue16, myValue17, myValue18, myValue20, myValue21, myValue19, "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""}
                                        frm_Data.o_event_list.Rows.Add(rowObjectArray1)
                                    End If
                                    ' Each "condition" child produces its own row, with the same
                                    ' lazy header-row check as for events.
                                    If parentNode.ChildNodes.Item(i).ChildNodes.Item(j).Name.ToString = "condition" Then
                                        If intValue = (-1) Then
                                            Dim rowObjectArray = New Object() {myValue, myValue2, myValue3, myValue4, myValue5, myValue6, myValue7, myValue8, myValue9, myValue10, myValue11, myValue12, myValue13, "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""}
                                            frm_Data.o_event_list.Rows.Add(rowObjectArray)
                                            intValue = 0
                                        End If
                                        ' Cleared per condition so each condition row carries only
                                        ' its own fields.
                                        myValue22 = ""
                                        myValue23 = ""
                                        myValue24 = ""
                                        myValue25 = ""
                                        myValue26 = ""
                                        myValue27 = ""
                                        myValue28 = ""
                                        myValue29 = ""
                                        myValue30 = ""
                                        myValue31 = ""
                                        myValue32 = ""
                                        myValue33 = ""
                                        myValue34 = ""
                                        myValue35 = ""
                                        myValue36 = ""
                                        myValue37 = ""
                                        myValue38 = ""
                                        myValue39 = ""
                                        myValue40 = ""
                                        myValue41 = ""
                                        myValue42 = ""
                                        myValue43 = ""
                                        myValue44 = ""
                                        myValue45 = ""
                                        myValue46 = ""
                                        myValue47 = ""
                                        myValue48 = ""
                                        myValue49 = ""
                                        myValue50 = ""


                                        ' Reads the condition's child elements in document order.
                                        ' Names not listed are ignored, and a repeated name keeps
                                        ' its last value.
                                        For j3 = 0 To parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Count - 1
                                            ' Among the condition fields, only wait_for_delta,
                                            ' sql_for_delta, amount, sql_file and csv_file are
                                            ' stored encrypted. All others are plain text.
                                            If parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j3).Name.ToString = "wait_for_delta" Then
                                                myValue22 = RijndaelSimple.Decrypt(parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j3).InnerText, encryption_variables.passPhrase, encryption_variables.saltValue, encryption_variables.hashAlgorithm, encryption_variables.passwordIterations, encryption_variables.initVector, encryption_variables.keySize)
                                            End If
                                            If parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j3).Name.ToString = "sql_for_delta" Then
                                                myValue23 = RijndaelSimple.Decrypt(parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j3).InnerText, encryption_variables.passPhrase, encryption_variables.saltValue, encryption_variables.hashAlgorithm, encryption_variables.passwordIterations, encryption_variables.initVector, encryption_variables.keySize)
                                            End If


                                            If parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j3).Name.ToString = "sql_object" Then
                                                myValue24 = parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j3).InnerText
                                            End If

                                            If parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j3).Name.ToString = "file_name" Then
                                                myValue25 = parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j3).InnerText
                                            End If

                                            If parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j3).Name.ToString = "criteria" Then
                                                myValue26 = parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j3).InnerText
                                            End If


                                            If parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j3).Name.ToString = "data_type" Then
                                                myValue27 = parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j3).InnerText
                                            End If
                                            If parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j3).Name.ToString = "criteria_integer" Then
                                                myValue28 = parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j3).InnerText
                                            End If
                                            If parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j3).Name.ToString = "criteria_double" Then
                                                myValue29 = parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j3).InnerText
                                            End If
                                            If parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j3).Name.ToString = "criteria_string" Then
                                                myValue30 = parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j3).InnerText
                                            End If
                                            If parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j3).Name.ToString = "array_object" Then
                                                myValue31 = parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j3).InnerText
                                            End If
                                            If parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j3).Name.ToString = "command_arguments" Then
                                                myValue32 = parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j3).InnerText
                                            End If
                                            If parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j3).Name.ToString = "output_message" Then
                                                myValue33 = parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j3).InnerText
                                            End If
                                            If parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j3).Name.ToString = "max_WAIT_SECONDS" Then
                                                myValue34 = parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j3).InnerText
                                            End If
                                            If parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j3).Name.ToString = "what_I_did" Then
                                                myValue35 = parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j3).InnerText
                                            End If
                                            If parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j3).Name.ToString = "email_info" Then
                                                myValue36 = parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j3).InnerText
                                            End If
                                            If parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j3).Name.ToString = "sql_to_run" Then
                                                myValue37 = parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j3).InnerText
                                            End If
                                            If parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j3).Name.ToString = "recipient" Then
                                                myValue38 = parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j3).InnerText
                                            End If
                                            If parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j3).Name.ToString = "message" Then
                                                myValue39 = parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j3).InnerText
                                            End If
                                            If parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j3).Name.ToString = "command_line" Then
                                                myValue40 = parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j3).InnerText
                                            End If

                                            ' The first assignment is immediately replaced by the
                                            ' empty-text check that follows.
                                            If parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j3).Name.ToString = "delta_row" Then
                                                myValue41 = parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j3).InnerText

                                                If parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j3).InnerText = "" Then
                                                    ' An empty delta_row becomes the integer 0, which
                                                    ' VB's implicit conversion stores in the String
                                                    ' variable as "0". "day" and "sound_file" below
                                                    ' follow the same rule. An absent element, as
                                                    ' opposed to an empty one, still leaves "".
                                                    myValue41 = 0
                                                Else
                                                    myValue41 = parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j3).InnerText
                                                End If
                                            End If

                                            ' The raw text is captured in orig, but only the
                                            ' decrypted value is stored for the row.
                                            If parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j3).Name.ToString = "amount" Then
                                                Dim orig As String = parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j3).InnerText
                                                myValue42 = RijndaelSimple.Decrypt(parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j3).InnerText, encryption_variables.passPhrase, encryption_variables.saltValue, encryption_variables.hashAlgorithm, encryption_variables.passwordIterations, encryption_variables.initVector, encryption_variables.keySize)
                                            End If

                                            If parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j3).Name.ToString = "minute" Then
                                                myValue43 = parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j3).InnerText
                                            End If
                                            If parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j3).Name.ToString = "hour" Then
                                                myValue44 = parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j3).InnerText
                                            End If
                                            ' Same empty-to-"0" rule as delta_row. For example,
                                            ' <day></day> gives "0", while <day>15</day> keeps
                                            ' "15" unchanged.
                                            If parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j3).Name.ToString = "day" Then
                                                If parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j3).InnerText = "" Then
                                                    myValue45 = 0
                                                Else
                                                    myValue45 = parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j3).InnerText
                                                End If
                                            End If
                                            ' An empty sound_file element likewise becomes "0"
                                            ' rather than an empty string.
                                            If parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j3).Name.ToString = "sound_file" Then
                                                If parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j3).InnerText = "" Then
                                                    myValue46 = 0
                                                Else
                                                    myValue46 = parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j3).InnerText
                                                End If
                                            End If

                                            If parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j3).Name.ToString = "then_why_I_did" Then
                                                myValue47 = parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j3).InnerText
                                            End If
                                            If parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j3).Name.ToString = "application" Then
                                                myValue48 = parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j3).InnerText
                                            End If
                                            ' sql_file and csv_file are decrypted like the other
                                            ' protected fields. A value that fails to decrypt
                                            ' aborts the whole attempt, not just this row.
                                            If parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j3).Name.ToString = "sql_file" Then
                                                myValue49 = RijndaelSimple.Decrypt(parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j3).InnerText, encryption_variables.passPhrase, encryption_variables.saltValue, encryption_variables.hashAlgorithm, encryption_variables.passwordIterations, encryption_variables.initVector, encryption_variables.keySize)
                                            End If
                                            If parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j3).Name.ToString = "csv_file" Then
                                                myValue50 = RijndaelSimple.Decrypt(parentNode.ChildNodes.Item(i).ChildNodes.Item(j).ChildNodes.Item(j3).InnerText, encryption_variables.passPhrase, encryption_variables.saltValue, encryption_variables.hashAlgorithm, encryption_variables.passwordIterations, encryption_variables.initVector, encryption_variables.keySize)
                                            End If
                                        Next
                                        ' A condition row repeats the object's first two values
                                        ' and places the condition fields in the last block of
                                        ' columns. The event and object columns in between stay
                                        ' empty.
                                        Dim rowObjectArray3 = New Object() {myValue, myValue2, "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", myValue22, myValue23, myValue24, myValue25, myValue26, myValue27, myValue28, myValue29, myValue30, myValue31, myValue32, myValue33, myValue34, myValue35, myValue36, myValue37, myValue38, myValue39, myValue40, myValue41, myValue42, myValue43, myValue44, myValue45, myValue46, myValue47, myValue48, myValue49, myValue50, "", ""}
                                        frm_Data.o_event_list.Rows.Add(rowObjectArray3)
                                    End If

                                Next
                            Next
                        End If
                    Next
                    ' Reached only when every "objects" element has been read without an
                    ' exception, so the rows added in this pass are kept and no further attempts
                    ' run.
                    Exit For
                Catch ex As Exception
                    ' If all five attempts fail, the table keeps whatever rows the fifth attempt
                    ' added before it threw. Earlier attempts' rows are gone because each attempt
                    ' begins by clearing the table.
                    log("", "failed to open xml file <" & zi & ">")
                    ' Waits half a second before the next attempt. The wait also runs after the
                    ' fifth failure, so five failures spend about 2.5 seconds sleeping in total.
                    Thread.Sleep(500)
                End Try

                ' Only reached after a failed attempt, because a successful one leaves the loop at
                ' Exit For before this point.
                If osm_public_variables.LOG_LEVEL = "1. FULL" Then
                    log("", "closing file <" & zi & ">")
                End If
            Next
        Catch ex As Exception
            ' Handles failures outside the per-attempt handler, such as writing a log line. A
            ' missing file is normally caught by the inner handler instead of reaching here.
            log("", "unable to locate file. please place a copy of the xml file, ACTIONS.xml in the specified directory." & ex.ToString)

        End Try
    End Sub

End Class
