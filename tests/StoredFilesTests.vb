''' <summary>
''' The stored files of osm_general1 that no window reaches: the action table (ACTIONS.xml into
''' o_event_list, saved as device_file.xml), its record lookup, the last-good copies and the HTTP
''' status check.
''' </summary>
Public Class StoredFilesTests
    ''' <summary>
    ''' This is the grid of the frm_Data default instance that read_action_xml fills and
    ''' save_action_xml writes out.
    ''' </summary>
    Private Shared ReadOnly Property Events As DataGridView
        Get
            Return Global.TelleNo.My.MyProject.Forms.frm_Data.o_event_list
        End Get
    End Property

    ''' <summary>
    ''' The folder is recreated empty and APPLICATION_XML_FILE_PATH is pointed at it, so a test
    ''' reads and writes only there and files from an earlier run never count.
    ''' </summary>
    Private Shared Function Folder(ByVal name As String) As String
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), name)
        If Directory.Exists(path) Then Directory.Delete(path, True)
        Directory.CreateDirectory(path)
        osm_public_variables.APPLICATION_XML_FILE_PATH = path
        Return path
    End Function

    ''' <summary>
    ''' The text is encrypted with the same encryption_variables settings the program uses, so
    ''' read_action_xml can decrypt used_me_to and in_the_case_of.
    ''' </summary>
    Private Shared Function Encrypted(ByVal text As String) As String
        Return RijndaelSimple.Encrypt(text, encryption_variables.passPhrase, encryption_variables.saltValue, encryption_variables.hashAlgorithm, encryption_variables.passwordIterations, encryption_variables.initVector, encryption_variables.keySize)
    End Function

    <Fact>
    Public Sub ActionRowsKeepEachConditionAndEventToItsOwnTags()
        ' One base_objects block with two conditions and two events gives 5 rows: the base row
        ' (email_body in cell 12), one per condition (sql_object in cell 27) and one per event
        ' (event_hour in cell 17). A tag absent from an element must read "" rather than carry
        ' over, e.g. row 2 has no sql_object.
        File.WriteAllText(Path.Combine(Folder("telleno-actions"), "ACTIONS.xml"),
            "<objects><base_objects><used_me_to>" & Encrypted("R1") & "</used_me_to><in_the_case_of>" & Encrypted("T1") & "</in_the_case_of><email_body>Body</email_body>" &
            "<condition><sql_object>S1</sql_object></condition><condition><file_name>F2</file_name></condition>" &
            "<event><event_hour>7</event_hour></event><event><event_minute>30</event_minute></event></base_objects></objects>")
        osm_general1.read_action_xml()
        Dim rows = Events.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).ToList()
        Assert.Equal(5, rows.Count)
        Assert.Equal("Body", rows(0).Cells(12).Value)
        Assert.Equal({"S1", ""}, {rows(1).Cells(27).Value, rows(2).Cells(27).Value})
        Assert.Equal({"7", ""}, {rows(3).Cells(17).Value, rows(4).Cells(17).Value})
    End Sub

    <Fact>
    Public Sub AnActionFileThatFailsPartwayLeavesOneAttemptsRows()
        ' The first block is valid with one event, and the second has a used_me_to value that is
        ' not encrypted. The expected count of 2 is the first block's base row plus its event row.
        File.WriteAllText(Path.Combine(Folder("telleno-actions-broken"), "ACTIONS.xml"),
            "<objects><base_objects><used_me_to>" & Encrypted("R1") & "</used_me_to><event><event_hour>7</event_hour></event></base_objects>" &
            "<base_objects><used_me_to>not encrypted</used_me_to></base_objects></objects>")
        osm_general1.read_action_xml()
        Assert.Equal(2, Events.Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow))
    End Sub

    <Fact>
    Public Sub SavedActionsStandAsDeviceFileAndARecordIsFoundByItsEventId()
        Dim path As String = Folder("telleno-device-file")
        ' One row is written with key K1 in column 0 and event id E-1 in column 16.
        Events.Rows.Clear()
        Dim row As Integer = Events.Rows.Add()
        Events.Item(0, row).Value = "K1"
        Events.Item(16, row).Value = "E-1"
        osm_general1.save_action_xml()
        Assert.True(File.Exists(IO.Path.Combine(path, "device_file.xml")))
        ' get_record_data finds the saved record by E-1 and returns its values comma-joined,
        ' starting with column 0.
        Assert.StartsWith("K1,", osm_general1.get_record_data("E-1", "EVENT", "EVENT"))
    End Sub

    <Fact>
    Public Sub LastGoodSavesTheLiveFileAndRestoresIt()
        Dim path As String = Folder("telleno-last-good")
        File.WriteAllText(IO.Path.Combine(path, "lastgood.a.xml"), "old")
        File.WriteAllText(IO.Path.Combine(path, "a.xml"), "new")
        ' Both actions return -1 when they work. Saving copies a.xml over lastgood.a.xml ("old"
        ' becomes "new"), and restoring copies it back over the broken live file.
        Assert.Equal(-1, osm_general1.last_good_xml("save_last_good", "a.xml"))
        Assert.Equal("new", File.ReadAllText(IO.Path.Combine(path, "lastgood.a.xml")))
        File.WriteAllText(IO.Path.Combine(path, "a.xml"), "broken")
        Assert.Equal(-1, osm_general1.last_good_xml("restore_last_good", "a.xml"))
        Assert.Equal("new", File.ReadAllText(IO.Path.Combine(path, "a.xml")))
    End Sub

    <Fact>
    Public Sub AnAddressWithoutSchemeIsInaccessible()
        ' An address with no scheme gives the "Inaccessible" text rather than an exception.
        Assert.Equal("Inaccessible", osm_general1.get_http_status("example.com"))
    End Sub
End Class
