' Stands in for the DTM framework library (IKS.DTM.FDT.Runtime), which no registry serves.
Namespace IKS.DTM.FDT.Runtime

    Public Class CRTInterfaceWrapper
        ' The runtime context that the frame application hands the DTM; Nothing until a frame sets it.
        Public Property RTContext As Object
    End Class

    Public Class CRTRegisterServices

        Public Enum RTCommProtocolId
            CP_HART
        End Enum

        Private Shared Function ClassKey(ByVal t As Type) As String
            Return "Software\Classes\CLSID\" & t.GUID.ToString("B").ToUpper
        End Function

        ' Writes the COM class of t, its ProgId and the protocol it serves into the current user's registry.
        Public Shared Sub Register(ByVal t As Type, ByVal protocol As RTCommProtocolId)
            Using key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(ClassKey(t))
                key.SetValue("ProgId", System.Runtime.InteropServices.Marshal.GenerateProgIdForType(t))
                key.SetValue("Protocol", protocol.ToString)
            End Using
        End Sub

        Public Shared Sub Unregister(ByVal t As Type)
            Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree(ClassKey(t), False)
        End Sub

    End Class

End Namespace
