' Stands in for the DTM framework library (DtmMainLib), which no registry serves.
Namespace DtmMainLib.DtmMain

    Public MustInherit Class CDtmMainPrototypeHART
        Inherits IKS.DTM.FDT.Runtime.CRTInterfaceWrapper

        ' The folder the DTM loads its files from.
        Public ReadOnly Property InstallationPath As String

        Public Sub New(ByVal installationPath As String, ByVal flag As Boolean)
            Me.InstallationPath = installationPath
        End Sub

        Public MustOverride Sub AboutDialog()

    End Class

End Namespace

Namespace DtmMainLib.GUI

    Public Class CJaldetoActiveXInterface
        Inherits System.Windows.Forms.UserControl
    End Class

End Namespace
