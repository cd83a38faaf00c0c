' Deletes event rows whose action references match no node, then saves the event XML if anything
' was removed. An event row counts when column 16 or 26 is non-empty; it is kept if either value
' equals column 49 of a node row with a non-empty column 0. Otherwise its column 0 key is
' collected once, and every event row carrying that key is deleted, not just the failing one.
Imports System.Net.Dns
Imports System.Security.Cryptography

Partial Public Class osm_general1
    Public Shared Sub remove_invalid_actions()
        '
        ' mark unsupported action commands for delete
        '
        Dim tlist As New ListBox
        Dim i, sw, del_sw As Integer
        Try
            tlist.Items.Clear()
            del_sw = 0
            For i = 0 To frm_Data.o_event_list.Rows.Count - 1
                If frm_Data.o_event_list.Item(16, i).Value <> "" Or frm_Data.o_event_list.Item(26, i).Value <> "" Then
                    sw = 0
                    For j = 0 To frm_Data.o_node_list.Rows.Count - 1
                        If frm_Data.o_node_list.Item(0, j).Value <> "" Then
                            Select Case 0
                                Case 0
                                    If frm_Data.o_event_list.Item(16, i).Value = frm_Data.o_node_list.Item(49, j).Value Then sw = -1
                                    If frm_Data.o_event_list.Item(26, i).Value = frm_Data.o_node_list.Item(49, j).Value Then sw = -1
                            End Select
                            If sw = -1 Then Exit For
                        End If
                    Next
                    If sw = 0 Then
                        sw = 0
                        ' Skips keys already collected so each is deleted once.
                        For k = 0 To tlist.Items.Count - 1
                            If tlist.Items(k) = frm_Data.o_event_list.Item(0, i).Value Then
                                sw = -1
                                Exit For
                            End If
                        Next
                        If sw = 0 Then tlist.Items.Add(frm_Data.o_event_list.Item(0, i).Value)
                    End If
                End If
            Next
            For i = 0 To tlist.Items.Count - 1
                ' Runs backward so RemoveAt does not shift rows not yet checked.
                For j = frm_Data.o_event_list.Rows.Count - 1 To 0 Step -1
                    If frm_Data.o_event_list.Item(0, j).Value = tlist.Items(i) Then
                        frm_Data.o_event_list.Rows.RemoveAt(j)
                        del_sw = -1
                    End If
                Next
            Next
            If del_sw = -1 Then save_action_xml()
        Catch ex As Exception
            log("", "remove_invalid_actions: " & ex.ToString)
        End Try
    End Sub
End Class
