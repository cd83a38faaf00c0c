Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program's main window on a UI thread of its own, as the start does (a new thread gets
''' new default forms, so a second run is a restart). Licensed, it holds a future licence expiry in
''' memory, the state a passed check leaves, and takes it out of the settings file afterwards. Every
''' message box is answered Yes (or OK) and its text kept; every other dialog is closed and kept as
''' [its name].
''' </summary>
Public Class ProgramWindow
    Public Shared Function Run(ByVal action As Action(Of frm_Main), Optional ByVal licensed As Boolean = True) As List(Of String)
        Dim messages As New List(Of String)
        Dim failure As Exception = Nothing
        common_osl.LICENSE_EXPIRATION_DATE = If(licensed, Today.AddYears(1).ToShortDateString(), "")
        Dim ui As New Thread(
            Sub()
                Dim main As frm_Main = Global.TelleNo.My.MyProject.Forms.frm_Main
                Dim closer As New Windows.Forms.Timer With {.Interval = 100}
                AddHandler closer.Tick,
                    Sub()
                        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                            If f.GetType().Name = "MessageBoxForm" Then
                                messages.Add(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
                                Dim buttons As Button() = f.GetType().GetField("buttons", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
                                buttons.First(Function(b) b IsNot Nothing AndAlso {"Yes", "OK"}.Contains(b.Text.Replace("&", ""))).PerformClick()
                            ElseIf f.Modal Then
                                messages.Add("[" & f.Name & "]")
                                f.Close()
                            End If
                        Next
                    End Sub
                Dim starter As New Windows.Forms.Timer With {.Interval = 100}
                AddHandler starter.Tick,
                    Sub()
                        If Application.OpenForms.Count > 1 Then Return
                        starter.Stop()
                        Try
                            action(main)
                        Catch ex As Exception
                            failure = ex
                        End Try
                        closer.Stop()
                        main.Close()
                    End Sub
                closer.Start()
                AddHandler main.Shown, Sub() starter.Start()
                Try
                    Application.Run(main)
                Catch ex As Exception
                    failure = ex
                End Try
            End Sub)
        ui.SetApartmentState(ApartmentState.STA)
        ui.Start()
        Assert.True(ui.Join(TimeSpan.FromSeconds(120)), "the main window did not open and close")
        common_osl.LICENSE_EXPIRATION_DATE = ""
        Dim settings As New Xml.XmlDocument()
        settings.Load(Path.Combine(Application.StartupPath, "Device_Commands.xml"))
        For Each expiry As Xml.XmlNode In settings.GetElementsByTagName("LICENSE_EXPIRATION_DATE").Cast(Of Xml.XmlNode).ToList()
            expiry.ParentNode.RemoveChild(expiry)
        Next
        settings.Save(Path.Combine(Application.StartupPath, "Device_Commands.xml"))
        If failure IsNot Nothing Then Throw New Exception("in the window", failure)
        Return messages
    End Function
End Class
