Imports System.Reflection
Imports System.IO
Imports System.Windows.Forms

<Microsoft.VisualBasic.ComClass(CDtmMain.ClassId, CDtmMain.InterfaceId, CDtmMain.EventsId), System.Runtime.InteropServices.ProgIdAttribute(CDtmMain.ProgIdId)> _
Public Class CDtmMain
    Inherits DtmMainLib.DtmMain.CDtmMainPrototypeHART

    ' define the class gid of your class
    Public Const ClassId As String = "63C29819-5E85-474F-8CBF-3CEE93E99863"

    ' define the interface gid of your interface
    Public Const InterfaceId As String = "84B23740-1C98-4C40-B8AE-01916E515DAA"

    ' this is just a dummy. remove this guid 
    ' and the event code if your dtm does not have 
    ' to fire events
    Public Const EventsId As String = "B8936204-245A-41F8-9514-D9A6120A87D7"

    Public Const ProgIdId As String = "ha45d902_1_00.CDtmMain"

    Public Sub New()
        ' The path helper is Shared because instance members cannot be used before the base
        ' constructor runs.
        MyBase.New(GetInstallationPath(), False)
    End Sub

    ' Installation path of the DTM necessary for loading of XML files
    Private Shared Function GetInstallationPath() As String
        Dim uri As New Uri(MethodBase.GetCurrentMethod().DeclaringType.Assembly.CodeBase)
        Return Path.GetDirectoryName(uri.LocalPath)
    End Function

    'Diese Prozedur zeigt einen Dialog mit Information zu der DTM an
    Public Overrides Sub AboutDialog()
        Dim msgText As String = "IKS DTM " & "Version: "

        ' Without a runtime context no version is appended and the box text ends after "Version: ".
        If Not (RTContext Is Nothing) Then
            Dim assemblyVersion As Version = System.Reflection.Assembly.GetAssembly(Me.GetType).GetName.Version
            If Not (assemblyVersion Is Nothing) Then
                ' All four parts are always shown, for example 1.2.0.5.
                msgText &= String.Format("{0}.{1}.{2}.{3}", assemblyVersion.Major, assemblyVersion.Minor, assemblyVersion.Build, assemblyVersion.Revision)
            Else
                msgText &= "not yet accessible"
            End If
        End If

        MessageBox.Show(msgText, "About IKS DTM")
    End Sub

End Class
