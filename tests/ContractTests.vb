''' <summary>A plug-in as a caller writes one: it implements every member of IVMControl.</summary>
Public Class TestPlugin
    Implements IVMControl

    ''' <summary>
    ''' Hosts and the test learn of calls only through this event; each raise passes one message
    ''' string to every attached handler.
    ''' </summary>
    Public Event LibCalled(ByVal message As String) Implements IVMControl.LibCalled

    Public Sub HelloWorldMethod() Implements IVMControl.HelloWorldMethod
        ' Raises the event with the HelloWorld result, so subscribers receive "Hello World" rather
        ' than a fixed message of its own.
        RaiseEvent LibCalled(HelloWorld())
    End Sub
    Public Function HelloWorld() As String Implements IVMControl.HelloWorld
        Return "Hello World"
    End Function
    Public Sub Read() Implements IVMControl.Read
        ' A 2-by-2 array indexed (row, column): row 0 holds A1, A2 and row 1 holds B1, B2, so
        ' RackData(1, 1) is "B2".
        RackData = New String(,) {{"A1", "A2"}, {"B1", "B2"}}
        ' Length on a two-dimensional array counts every element across both dimensions, here 2 ×
        ' 2 = 4, not the number of rows.
        nNumberFound = RackData.Length
        ' ReadComplete is set before the event is raised, so a handler that checks ReadComplete on
        ' receiving "Read" already sees True.
        ReadComplete = True
        RaiseEvent LibCalled("Read")
    End Sub
    ''' <summary>
    ''' LoadUI, SaveImages, Shutdown and Disconnect have empty bodies; they are present so the class
    ''' satisfies every member of IVMControl.
    ''' </summary>
    Public Sub LoadUI() Implements IVMControl.LoadUI
    End Sub
    Public Sub SaveImages() Implements IVMControl.SaveImages
    End Sub
    Public Sub Shutdown() Implements IVMControl.Shutdown
    End Sub
    Public Sub Disconnect() Implements IVMControl.Disconnect
    End Sub

    Public Property pDisconnecting As Boolean Implements IVMControl.pDisconnecting
    ''' <summary>
    ''' One auto-property implements two interface members, so RackStateChanged and
    ''' pRackStateChanged read and write the same stored value; the later paired properties work the
    ''' same way.
    ''' </summary>
    Public Property RackStateChanged As Boolean Implements IVMControl.RackStateChanged, IVMControl.pRackStateChanged
    Public Property UILoaded As Boolean Implements IVMControl.UILoaded, IVMControl.pUILoaded
    Public Property UIClosing As Boolean Implements IVMControl.UIClosing, IVMControl.pUIClosing
    Public Property ReadComplete As Boolean Implements IVMControl.ReadComplete, IVMControl.pReadComplete
    Public Property bBeepOnReadComplete As Boolean Implements IVMControl.bBeepOnReadComplete, IVMControl.pBeepOnReadComplete
    Public Property bPassFailCheckStatus As Boolean Implements IVMControl.bPassFailCheckStatus, IVMControl.pbPassFailCheckStatus
    ''' <summary>
    ''' The numbered 1–3 variants each implement a single interface member and keep their own value,
    ''' separate from the unnumbered property.
    ''' </summary>
    Public Property pbPassFailCheckStatus1 As Boolean Implements IVMControl.pbPassFailCheckStatus1
    Public Property pbPassFailCheckStatus2 As Boolean Implements IVMControl.pbPassFailCheckStatus2
    Public Property pbPassFailCheckStatus3 As Boolean Implements IVMControl.pbPassFailCheckStatus3
    Public Property Enabled As Boolean Implements IVMControl.Enabled, IVMControl.pEnabled
    Public Property FailureMessage As String Implements IVMControl.FailureMessage, IVMControl.pFailureMessage
    Public Property lProcessTime As Long Implements IVMControl.lProcessTime, IVMControl.plProcessTime
    Public Property nNumberExpected As Integer Implements IVMControl.nNumberExpected, IVMControl.pnNumberExpected
    Public Property pnNumberExpected1 As Integer Implements IVMControl.pnNumberExpected1
    Public Property pnNumberExpected2 As Integer Implements IVMControl.pnNumberExpected2
    Public Property pnNumberExpected3 As Integer Implements IVMControl.pnNumberExpected3
    Public Property nNumberFound As Integer Implements IVMControl.nNumberFound, IVMControl.pnNumberFound
    Public Property pnNumberFound1 As Integer Implements IVMControl.pnNumberFound1
    Public Property pnNumberFound2 As Integer Implements IVMControl.pnNumberFound2
    Public Property pnNumberFound3 As Integer Implements IVMControl.pnNumberFound3
    Public Property FlatbedRackNumber As Integer Implements IVMControl.FlatbedRackNumber
    Public Property OneDimensionalRackData As String() Implements IVMControl.OneDimensionalRackData, IVMControl.pOneDimensionalRackData
    Public Property pOneDimensionalRack1Data As String() Implements IVMControl.pOneDimensionalRack1Data
    Public Property pOneDimensionalRack2Data As String() Implements IVMControl.pOneDimensionalRack2Data
    Public Property pOneDimensionalRack3Data As String() Implements IVMControl.pOneDimensionalRack3Data
    Public Property RackData As String(,) Implements IVMControl.RackData, IVMControl.pRackData
    Public Property pRack1Data As String(,) Implements IVMControl.pRack1Data
    Public Property pRack2Data As String(,) Implements IVMControl.pRack2Data
    Public Property pRack3Data As String(,) Implements IVMControl.pRack3Data
    Public Property Visible As Boolean Implements IVMControl.Visible, IVMControl.pVisible
    Public Property bSensorState As Boolean Implements IVMControl.bSensorState, IVMControl.pbSensorState
    Public Property nTriggerType As Integer Implements IVMControl.nTriggerType, IVMControl.pnTriggerType
End Class

Public Class ContractTests
    ''' <summary>
    ''' Single fails the test if the assembly holds no class assignable to IVMControl, or more than
    ''' one.
    ''' </summary>
    <Fact>
    Public Sub HostBindsToPluginThroughInterface()
        ' As a host does: find the implementing class in the plug-in's assembly and use it only as IVMControl.
        Dim pluginType = GetType(TestPlugin).Assembly.GetTypes().Single(Function(t) GetType(IVMControl).IsAssignableFrom(t) AndAlso t.IsClass)
        ' Activator.CreateInstance needs a public parameterless constructor, which TestPlugin has
        ' implicitly.
        Dim plugin = DirectCast(Activator.CreateInstance(pluginType), IVMControl)
        Dim messages As New List(Of String)
        ' The handler is attached before any call, so every message is captured in the order it is
        ' raised.
        AddHandler plugin.LibCalled, Sub(message) messages.Add(message)

        plugin.HelloWorldMethod()
        plugin.Read()

        ' Order matters: HelloWorldMethod raises "Hello World" first, then Read raises "Read".
        Assert.Equal({"Hello World", "Read"}, messages)
        Assert.True(plugin.ReadComplete)
        Assert.Equal("B2", plugin.RackData(1, 1))
        ' Expects 4 because Read stores RackData.Length, the total element count of the 2-by-2
        ' array.
        Assert.Equal(4, plugin.nNumberFound)
    End Sub
End Class
