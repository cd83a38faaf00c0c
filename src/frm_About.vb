''' <summary>
''' About dialog that centres itself on the primary monitor when it loads and shows the
''' application's version number. The close button closes it, and clicking the label opens a web
''' page.
''' </summary>
Public NotInheritable Class frm_About
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
    End Sub

    Private Sub MyDialogBox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Half the form's size is subtracted from half the monitor's size, so the form sits in the
        ' middle. For a 1920-pixel-wide monitor and a 400-pixel-wide form, Left is 960 - 200 =
        ' 760.
        Me.Left = (SystemInformation.PrimaryMonitorSize.Width / 2) - Me.Width / 2
        Me.Top = (SystemInformation.PrimaryMonitorSize.Height / 2) - Me.Height / 2

        ' The version shown comes from the assembly's application info.
        Me.l_version.Text = String.Format("Version {0}", My.Application.Info.Version.ToString)
    End Sub

    Private Sub btn_close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub btn_support_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Process.Start("https://app.yolink.com/")
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub PictureBox1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub b_close_Click(ByVal sender As Object, ByVal e As EventArgs) Handles b_close.Click
        Me.Close()
    End Sub

    Private Sub Label3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Label3.Click
        ' Passing a URL to Process.Start opens it with the system's default handler.
        Process.Start("https://app.yolink.com/")
    End Sub
End Class
