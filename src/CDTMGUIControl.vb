Imports System.Reflection

''' <summary>
''' ComClass makes the compiler give the class ClassInterface None, which stops COM generating a class
''' interface, so clients see only the interface declared by ComClass.
''' </summary>
<System.Runtime.InteropServices.ComVisibleAttribute(True), _
Microsoft.VisualBasic.ComClass(CDtmGUIControl.ClassId, CDtmGUIControl.InterfaceId, CDtmGUIControl.EventsId), _
System.Runtime.InteropServices.ProgIdAttribute(CDtmGUIControl.ProgIdId)> _
Public Class CDtmGUIControl
    Inherits DtmMainLib.GUI.CJaldetoActiveXInterface

    ' define the class gid of your class
    Public Const ClassId As String = "5CE27747-EBAE-46C9-BC31-D738141990E8"

    ' define the interface gid of your interface
    Public Const InterfaceId As String = "02C5D719-43BA-4ABA-94E1-2353A322E12B"

    ' this is just a dummy. remove this guid 
    ' and the event code if your dtm does not have 
    ' to fire events
    Public Const EventsId As String = "5D45696D-AB36-42EC-A636-FAF68FA8D487"

    ''' <summary>
    ''' COM clients create the control by this ProgID; renaming it breaks callers using the old one.
    ''' </summary>
    Public Const ProgIdId As String = "ha45d902_1_00.CDtmGUIControl"

    Public Sub New()
        InitializeComponent()
    End Sub

    Public ReadOnly Property AssemblyName() As String

        Get

            ' Full display name of the assembly holding this code: name, version, culture and
            ' public key token.
            Return System.Reflection.Assembly.GetExecutingAssembly.ToString

        End Get

    End Property

    ' RegisterFunction procedure is called by regsitration function
    ' It adds codes and FDT related information to registry
    <System.Runtime.InteropServices.ComRegisterFunctionAttribute()> _
    Public Shared Sub RegisterFunction(ByVal t As Type)
        ' Registers this type for the HART protocol during COM registration.
        IKS.DTM.FDT.Runtime.CRTRegisterServices.Register(t, IKS.DTM.FDT.Runtime.CRTRegisterServices.RTCommProtocolId.CP_HART)
    End Sub

    ' UnregisterFunction procedure is called by unregsitration function.
    ' It removes codes and all FDT related information from registry.
    <System.Runtime.InteropServices.ComUnregisterFunctionAttribute()> _
    Public Shared Sub UnregisterFunction(ByVal t As Type)
        IKS.DTM.FDT.Runtime.CRTRegisterServices.Unregister(t)
    End Sub


End Class
