''' <summary>
''' Declares the contract for a control object: a LibCalled event carrying a string message, a set
''' of operations that take no arguments, and Boolean, numeric, string and string-array properties.
''' Each read-only property has a writable counterpart of the same type whose name carries a p
''' prefix. Several of those p-prefixed properties come as an unnumbered member plus variants
''' numbered 1 to 3.
''' </summary>
Public Interface IVMControl

#Region "IVMControl Events"

    ' IVMControl Events
    Event LibCalled(ByVal message As String)

#End Region

#Region "Methods"

    ' Methods
    Sub HelloWorldMethod()
    ''' <summary>
    ''' This is the only member here that returns a value; every other operation is a Sub.
    ''' </summary>
    Function HelloWorld() As String
    Sub Read()
    Sub LoadUI()
    Sub SaveImages()
    Sub Shutdown()
    Sub Disconnect()

#End Region

#Region "Properties"

    ' IVMControl Properties
    Property pDisconnecting() As Boolean
    ReadOnly Property RackStateChanged() As Boolean
    Property pRackStateChanged() As Boolean
    ReadOnly Property UILoaded() As Boolean
    Property pUILoaded() As Boolean
    ReadOnly Property UIClosing() As Boolean
    Property pUIClosing() As Boolean
    ReadOnly Property ReadComplete() As Boolean
    Property pReadComplete() As Boolean
    Property bBeepOnReadComplete() As Boolean
    Property pBeepOnReadComplete() As Boolean
    ReadOnly Property bPassFailCheckStatus() As Boolean
    Property pbPassFailCheckStatus() As Boolean
    ''' <summary>
    ''' The numbered forms share the type of the unnumbered pbPassFailCheckStatus. Only that
    ''' unnumbered form is paired with the read-only bPassFailCheckStatus.
    ''' </summary>
    Property pbPassFailCheckStatus1() As Boolean
    Property pbPassFailCheckStatus2() As Boolean
    Property pbPassFailCheckStatus3() As Boolean
    Property Enabled() As Boolean
    Property pEnabled() As Boolean
    Property FailureMessage() As String
    Property pFailureMessage() As String
    ReadOnly Property lProcessTime() As Long
    Property plProcessTime() As Long
    Property nNumberExpected() As Integer
    Property pnNumberExpected() As Integer
    Property pnNumberExpected1() As Integer
    Property pnNumberExpected2() As Integer
    Property pnNumberExpected3() As Integer
    ReadOnly Property nNumberFound() As Integer
    Property pnNumberFound() As Integer
    Property pnNumberFound1() As Integer
    Property pnNumberFound2() As Integer
    Property pnNumberFound3() As Integer
    ''' <summary>
    ''' FlatbedRackNumber is one of the few properties with no p-prefixed counterpart.
    ''' </summary>
    Property FlatbedRackNumber() As Integer
    ReadOnly Property OneDimensionalRackData() As String()
    Property pOneDimensionalRackData() As String()
    Property pOneDimensionalRack1Data() As String()
    Property pOneDimensionalRack2Data() As String()
    Property pOneDimensionalRack3Data() As String()
    ''' <summary>
    ''' RackData is two-dimensional, while OneDimensionalRackData is a flat array. Each has settable
    ''' forms, unnumbered and numbered 1 to 3.
    ''' </summary>
    ReadOnly Property RackData() As String(,)
    Property pRackData() As String(,)
    Property pRack1Data() As String(,)
    Property pRack2Data() As String(,)
    Property pRack3Data() As String(,)
    Property Visible() As Boolean
    Property pVisible() As Boolean
    ReadOnly Property bSensorState() As Boolean
    Property pbSensorState() As Boolean
    Property nTriggerType() As Integer
    Property pnTriggerType() As Integer

#End Region

End Interface
