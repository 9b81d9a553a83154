' Stands in for the FDT frame application and the COM registration tool, host programs that can't be had here.
Module Frame

    Sub Main(ByVal args As String())
        If args.Contains("/register") Then
            CDtmGUIControl.RegisterFunction(GetType(CDtmGUIControl))
            Console.WriteLine("Registered " & CDtmGUIControl.ProgIdId & " for HART.")
        ElseIf args.Contains("/unregister") Then
            CDtmGUIControl.UnregisterFunction(GetType(CDtmGUIControl))
            Console.WriteLine("Unregistered " & CDtmGUIControl.ProgIdId & ".")
        Else
            Dim dtm As CDtmMain = CreateObject("ha45d902_1_00.CDtmMain")
            ' The frame's runtime context.
            dtm.RTContext = New Object
            Dim gui As CDtmGUIControl = CreateObject("ha45d902_1_00.CDtmGUIControl")
            Dim about As New Button With {.Text = "About", .Top = gui.Height}
            AddHandler about.Click, Sub() dtm.AboutDialog()
            Dim window As New Form With {.Text = gui.AssemblyName, .ClientSize = New Drawing.Size(gui.Width, gui.Height + about.Height)}
            window.Controls.AddRange({gui, about})
            Application.Run(window)
        End If
    End Sub

End Module
