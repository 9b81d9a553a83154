''' <summary>
''' Loads the DTM and its GUI control through their COM ProgIds and checks the installation folder,
''' the About box text with and without a runtime context, the control's size and assembly name, and
''' the HART registry entry's write and removal. ShownAbout lets a timer read and close the modal
''' box, since AboutDialog returns only once the box closes.
''' </summary>
Public Class JobTests

    <Fact>
    Public Sub LoadingTheDtmHandsItsAssemblyFolderToTheBase()
        Dim dtm As CDtmMain = CreateObject("ha45d902_1_00.CDtmMain")
        Assert.Equal(IO.Path.GetDirectoryName(GetType(CDtmMain).Assembly.Location), dtm.InstallationPath)
    End Sub

    ' Calls AboutDialog and returns the caption and text of the box it shows, closing the box.
    Private Function ShownAbout(ByVal rtContext As Object) As String
        Dim dtm As CDtmMain = CreateObject("ha45d902_1_00.CDtmMain")
        dtm.RTContext = rtContext
        Dim shown As String = Nothing
        ' The timer ticks on the modal box's message loop, so it can read the box while
        ' AboutDialog is still blocked.
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   timer.Stop()
                                   ' This takes the About box to be the only open form.
                                   Dim box As Form = Application.OpenForms(0)
                                   ' The result joins caption and text with "|", reading the box
                                   ' type's non-public instance field msgbox_text.
                                   shown = box.Text & "|" & box.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box)
                                   box.Close()
                               End Sub
        timer.Start()
        dtm.AboutDialog()
        Return shown
    End Function

    <Fact>
    Public Sub AboutBoxShowsTheVersionOnlyWithARuntimeContext()
        Assert.Equal("About IKS DTM|IKS DTM Version: 1.0.0.0", ShownAbout(New Object))
        ' Without a runtime context, nothing follows the "Version: " label.
        Assert.Equal("About IKS DTM|IKS DTM Version: ", ShownAbout(Nothing))
    End Sub

    <Fact>
    Public Sub GuiControlHasItsDesignedSizeAndNamesItsAssembly()
        Using gui As CDtmGUIControl = CreateObject("ha45d902_1_00.CDtmGUIControl")
            Assert.Equal(New Drawing.Size(776, 640), gui.Size)
            Assert.Equal(GetType(CDtmGUIControl).Assembly.FullName, gui.AssemblyName)
        End Using
    End Sub

    <Fact>
    Public Sub RegistrationForHartIsWrittenAndRemoved()
        Dim classKey As String = "Software\Classes\CLSID\{" & CDtmGUIControl.ClassId & "}"
        CDtmGUIControl.RegisterFunction(GetType(CDtmGUIControl))
        Using registered = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(classKey)
            Assert.Equal(CDtmGUIControl.ProgIdId, registered.GetValue("ProgId"))
            Assert.Equal("CP_HART", registered.GetValue("Protocol"))
        End Using
        CDtmGUIControl.UnregisterFunction(GetType(CDtmGUIControl))
        ' Unregister deletes the whole class key, so OpenSubKey returns Nothing.
        Assert.Null(Microsoft.Win32.Registry.CurrentUser.OpenSubKey(classKey))
    End Sub

End Class
