Imports System.IO
Imports Xunit

''' <summary>
''' The window's own jobs and the rules that the rig jobs rest on.
''' </summary>
<Collection("rig")>
Public Class ProgramTests

    <Fact>
    Public Sub Start_ShowsStatusBar_AndReadsRigListOnce()
        ' Deleting the list first means the final check can pass only if creating and disposing a
        ' Form1 writes c:\hamlib\rigs.txt again. A file left over from an earlier run would
        ' otherwise satisfy it.
        File.Delete("c:\hamlib\rigs.txt")
        Using f As New HamLibNET.Form1
            ' Find searches nested controls too. It throws an index error when no control has the
            ' name, so a renamed strip or item fails the test outright.
            Dim status As StatusStrip = Find(Of StatusStrip)(f, "StatusStrip1")
            Assert.Equal("RigAPI.DLL Version: 1.0.0.0", status.Items("st_dllversion").Text)
            Assert.StartsWith("Applicaiton Version: ", status.Items("st_appversion").Text)
            Assert.EndsWith(" UTC", status.Items("st_time").Text)
        End Using
        Assert.Contains(File.ReadAllLines("c:\hamlib\rigs.txt"), Function(l) l.Contains("NET rigctl"))
    End Sub

    <Fact>
    Public Sub Close_SavesPosition_AndStartPutsTheWindowBack()
        ' The stored position is read before the test overwrites it, so the Finally block can put
        ' the user's values back. An empty string means nothing was stored.
        Dim left As String = GetSetting("HamLibNet", "MainForm", "left", "")
        Dim top As String = GetSetting("HamLibNet", "MainForm", "top", "")
        Try
            Using f As New HamLibNET.Form1
                f.Show()
                ' Location is set after Show, once the form's Load has run, so positioning done at
                ' load cannot replace the test's point.
                f.Location = New Point(123, 45)
                ' The close button is expected to save the position. The second form must then
                ' open at the same point, 123,45.
                Find(Of Button)(f, "btnClose").PerformClick()
            End Using
            Using f As New HamLibNET.Form1
                f.Show()
                Assert.Equal(New Point(123, 45), f.Location)
                f.Close()
            End Using
        Finally
            ' Settings are restored only when a position existed before. If none did, the test's
            ' 123,45 stays stored.
            If left <> "" Then
                SaveSetting("HamLibNet", "MainForm", "left", left)
                SaveSetting("HamLibNet", "MainForm", "top", top)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Values chosen in the dialog reach the saved settings; Cancel keeps them. The dialog's Help
    ''' button shows the help file, and the rig list holds whole model names.
    ''' </summary>
    <Fact>
    Public Sub Configure_SavesChosenValues_CancelKeepsThem()
        ' The separate application name keeps these saved settings apart from the rig tests'
        ' "HamLibNETTests" settings. A second rigAPI with this name reads them back.
        Dim rig As New rigapi.rigAPI("HamLibNETTests.Setup")
        ' These preset values differ from the ones the dialog picks, so the later assertions show
        ' that the dialog's choices replaced them.
        rig.Rig_NetPort = "4523"
        rig.Rig_Parity = "None"
        Dim models As New List(Of String)
        Dim helpText As String = ""
        Dim shownPort As String = ""
        Using owner As New Form
            owner.Show()
            ' The handler is registered before Configure because Configure blocks in ShowDialog.
            ' The timer then ticks on the dialog's modal loop and works the dialog as a user
            ' would.
            WhenShown(Of rigapi.Config)(Sub(c)
                                            Dim rigs As ComboBox = Find(Of ComboBox)(c, "cboRig")
                                            models.AddRange(rigs.Items.Cast(Of String)())
                                            ' IndexOf gives -1 when the entry is missing, which
                                            ' clears the selection. Config.execute then keeps the
                                            ' old rig, and the Rig_Model check fails.
                                            rigs.SelectedIndex = models.IndexOf("2 Hamlib NET rigctl")
                                            Find(Of ComboBox)(c, "cboPort").Text = "Network"
                                            Find(Of ComboBox)(c, "cboParity").SelectedItem = "Even"
                                            Find(Of TextBox)(c, "txtNetPort").Text = "4532"
                                            Find(Of CheckBox)(c, "chkAutoModes").Checked = True
                                            ' This is queued before Help is clicked because the
                                            ' Help dialog's ShowDialog blocks inside PerformClick.
                                            ' The inner timer closes it, and the OK click below
                                            ' then runs.
                                            WhenShown(Of rigapi.Help)(Sub(h)
                                                                          helpText = Find(Of RichTextBox)(h, "RichTextBox1").Text
                                                                          h.Close()
                                                                      End Sub)
                                            Find(Of Button)(c, "btnHelp").PerformClick()
                                            Find(Of Button)(c, "btnOK").PerformClick()
                                        End Sub)
            rig.Configure(owner)
            ' On Cancel, Config.execute returns its input unchanged, so changing txtNetPort to
            ' 9999 here must not reach the saved settings.
            WhenShown(Of rigapi.Config)(Sub(c)
                                            shownPort = Find(Of TextBox)(c, "txtNetPort").Text
                                            Find(Of TextBox)(c, "txtNetPort").Text = "9999"
                                            Find(Of Button)(c, "btnCancel").PerformClick()
                                        End Sub)
            rig.Configure(owner)
        End Using

        ' A fresh instance proves the values were persisted, not just held in the first object.
        Dim saved As New rigapi.rigAPI("HamLibNETTests.Setup")
        Assert.Equal(2, saved.Rig_Model)
        Assert.Equal("Hamlib", saved.Rig_Name)
        Assert.Equal("NET rigctl", saved.Rig_ModelName)
        Assert.Equal("Network", saved.Rig_Port)
        Assert.Equal("Even", saved.Rig_Parity)
        Assert.True(saved.Rig_AutoModes)
        ' The second dialog opened showing 4532, the value saved by the first dialog's OK.
        Assert.Equal("4532", shownPort)
        Assert.Equal("4532", saved.Rig_NetPort)
        ' Config lists each rig as "number manufacturer model", so these entries check that model
        ' names with spaces and symbols come through whole.
        Assert.Contains("5 TRXManager TRXManager 5.7.630+", models)
        Assert.Contains("23003 DTTS Microwave Society DttSP IPC", models)
        Assert.Contains("Network port", helpText)
    End Sub

    <Fact>
    Public Sub ModeBox_WithoutModeList_OpensEmpty_AndOkSetsNothing()
        ' Starting at -1 means a dialog handler that never ran fails the final check instead of
        ' passing on 0.
        Dim count As Integer = -1
        Using box As New HamLibNET.ModeBox(Nothing)
            WhenShown(Of HamLibNET.ModeBox)(Sub(b)
                                                count = Find(Of ListBox)(b, "lstModes").Items.Count
                                                Find(Of Button)(b, "btnOK").PerformClick()
                                            End Sub)
            ' With no mode list nothing can be selected, so btnOK_Click closes the box as Cancel.
            Assert.Equal(DialogResult.Cancel, box.ShowDialog())
        End Using
        Assert.Equal(0, count)
    End Sub

    <Fact>
    Public Sub GetErrorMessage_MapsHamlibsNegativeCodes()
        Dim rig As New rigapi.rigAPI("HamLibNETTests")
        ' Hamlib's error codes are negative integers. The cast is used because not every code has
        ' to be a named RigError member.
        Assert.Equal("invalid parameter", rig.GetErrorMessage(CType(-1, rigapi.rigAPI.RigError)))
        Assert.Equal("communication timed out", rig.GetErrorMessage(CType(-5, rigapi.rigAPI.RigError)))
        Assert.Equal("IO error, including open failed", rig.GetErrorMessage(CType(-6, rigapi.rigAPI.RigError)))
        Assert.Equal("Argument out of domain of func", rig.GetErrorMessage(CType(-17, rigapi.rigAPI.RigError)))
        Assert.Equal("OK", rig.GetErrorMessage(rigapi.rigAPI.RigError.OK))
        Assert.Equal("function not implemented, but will be", rig.GetErrorMessage(CType(-4, rigapi.rigAPI.RigError)))
    End Sub
End Class
