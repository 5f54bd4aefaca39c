Namespace BpNT
''' <summary>
''' The notifications a dataset sends to its connected sinks, one method an event.
''' </summary>
Public Interface IAutoDataSetNotificationsEvents
    ''' <summary>
    ''' Every notification is a parameterless Sub, so a handler learns only that the step happened;
    ''' it has to read any record data back from the dataset itself, and it cannot return anything
    ''' to the source.
    ''' </summary>
    Sub AfterCancel()
    Sub AfterClose()
    Sub AfterDelete()
    Sub AfterEdit()
    Sub AfterInsert()
    Sub AfterOpen()
    Sub AfterPost()
    Sub AfterScroll()
    ''' <summary>
    ''' The Before notifications pair one for one with the After notifications above, from Cancel
    ''' through Scroll, while OnNewRecord has no such pair.
    ''' </summary>
    Sub BeforeCancel()
    Sub BeforeClose()
    Sub BeforeDelete()
    Sub BeforeEdit()
    Sub BeforeInsert()
    Sub BeforeOpen()
    Sub BeforePost()
    Sub BeforeScroll()
    Sub OnNewRecord()
End Interface

''' <summary>
''' Each delegate has the same empty signature as its interface method, so the sink helper can keep
''' one per notification and call it with no arguments.
''' </summary>
Public Delegate Sub IAutoDataSetNotificationsEvents_AfterCancelEventHandler()
Public Delegate Sub IAutoDataSetNotificationsEvents_AfterCloseEventHandler()
Public Delegate Sub IAutoDataSetNotificationsEvents_AfterDeleteEventHandler()
Public Delegate Sub IAutoDataSetNotificationsEvents_AfterEditEventHandler()
Public Delegate Sub IAutoDataSetNotificationsEvents_AfterInsertEventHandler()
Public Delegate Sub IAutoDataSetNotificationsEvents_AfterOpenEventHandler()
Public Delegate Sub IAutoDataSetNotificationsEvents_AfterPostEventHandler()
Public Delegate Sub IAutoDataSetNotificationsEvents_AfterScrollEventHandler()
Public Delegate Sub IAutoDataSetNotificationsEvents_BeforeCancelEventHandler()
Public Delegate Sub IAutoDataSetNotificationsEvents_BeforeCloseEventHandler()
Public Delegate Sub IAutoDataSetNotificationsEvents_BeforeDeleteEventHandler()
Public Delegate Sub IAutoDataSetNotificationsEvents_BeforeEditEventHandler()
Public Delegate Sub IAutoDataSetNotificationsEvents_BeforeInsertEventHandler()
Public Delegate Sub IAutoDataSetNotificationsEvents_BeforeOpenEventHandler()
Public Delegate Sub IAutoDataSetNotificationsEvents_BeforePostEventHandler()
Public Delegate Sub IAutoDataSetNotificationsEvents_BeforeScrollEventHandler()
Public Delegate Sub IAutoDataSetNotificationsEvents_OnNewRecordEventHandler()

''' <summary>
''' One sink a subscription: the event provider advises it on the connection point, keeps its
''' cookie for Unadvise, and sets the one delegate that it forwards to.
''' </summary>
Public NotInheritable Class IAutoDataSetNotificationsEvents_SinkHelper
    Implements IAutoDataSetNotificationsEvents

    ''' <summary>
    ''' Cookie of this sink's connection; the event provider's Finalize passes it to Unadvise, so it
    ''' has to stay as it was when the sink was advised, and it is 0 until it is set.
    ''' </summary>
    Public m_dwCookie As Integer
    ''' <summary>
    ''' The delegate fields are public and start as Nothing, and a sink has only the one delegate it
    ''' forwards to set, so every other notification reaching it falls through its Nothing check and
    ''' is dropped.
    ''' </summary>
    Public m_AfterCancelDelegate As IAutoDataSetNotificationsEvents_AfterCancelEventHandler
    Public m_AfterCloseDelegate As IAutoDataSetNotificationsEvents_AfterCloseEventHandler
    Public m_AfterDeleteDelegate As IAutoDataSetNotificationsEvents_AfterDeleteEventHandler
    Public m_AfterEditDelegate As IAutoDataSetNotificationsEvents_AfterEditEventHandler
    Public m_AfterInsertDelegate As IAutoDataSetNotificationsEvents_AfterInsertEventHandler
    Public m_AfterOpenDelegate As IAutoDataSetNotificationsEvents_AfterOpenEventHandler
    Public m_AfterPostDelegate As IAutoDataSetNotificationsEvents_AfterPostEventHandler
    Public m_AfterScrollDelegate As IAutoDataSetNotificationsEvents_AfterScrollEventHandler
    Public m_BeforeCancelDelegate As IAutoDataSetNotificationsEvents_BeforeCancelEventHandler
    Public m_BeforeCloseDelegate As IAutoDataSetNotificationsEvents_BeforeCloseEventHandler
    Public m_BeforeDeleteDelegate As IAutoDataSetNotificationsEvents_BeforeDeleteEventHandler
    Public m_BeforeEditDelegate As IAutoDataSetNotificationsEvents_BeforeEditEventHandler
    Public m_BeforeInsertDelegate As IAutoDataSetNotificationsEvents_BeforeInsertEventHandler
    Public m_BeforeOpenDelegate As IAutoDataSetNotificationsEvents_BeforeOpenEventHandler
    Public m_BeforePostDelegate As IAutoDataSetNotificationsEvents_BeforePostEventHandler
    Public m_BeforeScrollDelegate As IAutoDataSetNotificationsEvents_BeforeScrollEventHandler
    Public m_OnNewRecordDelegate As IAutoDataSetNotificationsEvents_OnNewRecordEventHandler

    ''' <summary>
    ''' Invoke runs the handler synchronously on the thread the source called on, and an exception
    ''' from the handler propagates out of this method to that caller.
    ''' </summary>
    Public Sub AfterCancel() Implements IAutoDataSetNotificationsEvents.AfterCancel
        If m_AfterCancelDelegate IsNot Nothing Then m_AfterCancelDelegate.Invoke()
    End Sub

    Public Sub AfterClose() Implements IAutoDataSetNotificationsEvents.AfterClose
        If m_AfterCloseDelegate IsNot Nothing Then m_AfterCloseDelegate.Invoke()
    End Sub

    Public Sub AfterDelete() Implements IAutoDataSetNotificationsEvents.AfterDelete
        If m_AfterDeleteDelegate IsNot Nothing Then m_AfterDeleteDelegate.Invoke()
    End Sub

    Public Sub AfterEdit() Implements IAutoDataSetNotificationsEvents.AfterEdit
        If m_AfterEditDelegate IsNot Nothing Then m_AfterEditDelegate.Invoke()
    End Sub

    Public Sub AfterInsert() Implements IAutoDataSetNotificationsEvents.AfterInsert
        If m_AfterInsertDelegate IsNot Nothing Then m_AfterInsertDelegate.Invoke()
    End Sub

    Public Sub AfterOpen() Implements IAutoDataSetNotificationsEvents.AfterOpen
        If m_AfterOpenDelegate IsNot Nothing Then m_AfterOpenDelegate.Invoke()
    End Sub

    Public Sub AfterPost() Implements IAutoDataSetNotificationsEvents.AfterPost
        If m_AfterPostDelegate IsNot Nothing Then m_AfterPostDelegate.Invoke()
    End Sub

    Public Sub AfterScroll() Implements IAutoDataSetNotificationsEvents.AfterScroll
        If m_AfterScrollDelegate IsNot Nothing Then m_AfterScrollDelegate.Invoke()
    End Sub

    Public Sub BeforeCancel() Implements IAutoDataSetNotificationsEvents.BeforeCancel
        If m_BeforeCancelDelegate IsNot Nothing Then m_BeforeCancelDelegate.Invoke()
    End Sub

    Public Sub BeforeClose() Implements IAutoDataSetNotificationsEvents.BeforeClose
        If m_BeforeCloseDelegate IsNot Nothing Then m_BeforeCloseDelegate.Invoke()
    End Sub

    Public Sub BeforeDelete() Implements IAutoDataSetNotificationsEvents.BeforeDelete
        If m_BeforeDeleteDelegate IsNot Nothing Then m_BeforeDeleteDelegate.Invoke()
    End Sub

    Public Sub BeforeEdit() Implements IAutoDataSetNotificationsEvents.BeforeEdit
        If m_BeforeEditDelegate IsNot Nothing Then m_BeforeEditDelegate.Invoke()
    End Sub

    Public Sub BeforeInsert() Implements IAutoDataSetNotificationsEvents.BeforeInsert
        If m_BeforeInsertDelegate IsNot Nothing Then m_BeforeInsertDelegate.Invoke()
    End Sub

    Public Sub BeforeOpen() Implements IAutoDataSetNotificationsEvents.BeforeOpen
        If m_BeforeOpenDelegate IsNot Nothing Then m_BeforeOpenDelegate.Invoke()
    End Sub

    Public Sub BeforePost() Implements IAutoDataSetNotificationsEvents.BeforePost
        If m_BeforePostDelegate IsNot Nothing Then m_BeforePostDelegate.Invoke()
    End Sub

    Public Sub BeforeScroll() Implements IAutoDataSetNotificationsEvents.BeforeScroll
        If m_BeforeScrollDelegate IsNot Nothing Then m_BeforeScrollDelegate.Invoke()
    End Sub

    Public Sub OnNewRecord() Implements IAutoDataSetNotificationsEvents.OnNewRecord
        If m_OnNewRecordDelegate IsNot Nothing Then m_OnNewRecordDelegate.Invoke()
    End Sub
End Class

''' <summary>
''' The fields of the event provider, and the clean-up that unadvises every sink still connected.
''' </summary>
Partial Friend NotInheritable Class IAutoDataSetNotificationsEvents_EventProvider
    Private m_ConnectionPointContainer As System.Runtime.InteropServices.ComTypes.IConnectionPointContainer
    ''' <summary>
    ''' Holds the sink helpers that are still advised; Finalize casts each element to
    ''' IAutoDataSetNotificationsEvents_SinkHelper in its loop, so the list must hold nothing else.
    ''' </summary>
    Private m_aEventSinkHelpers As System.Collections.ArrayList
    ''' <summary>
    ''' Finalize treats Nothing here as nothing left to clean up and sets it to Nothing once done,
    ''' so a second run of the clean-up does nothing.
    ''' </summary>
    Private m_ConnectionPoint As System.Runtime.InteropServices.ComTypes.IConnectionPoint

    Protected Overrides Sub Finalize()
        ' Locking on the provider keeps other code that locks on the same instance from changing
        ' the sink list or the connection point while they are being torn down.
        SyncLock Me
            If m_ConnectionPoint IsNot Nothing Then
                ' Every sink is unadvised with its own cookie while the connection point is still
                ' usable; releasing it first would make these calls fail on a COM object separated
                ' from its wrapper.
                For Each helper As IAutoDataSetNotificationsEvents_SinkHelper In m_aEventSinkHelpers
                    m_ConnectionPoint.Unadvise(helper.m_dwCookie)
                Next
                ' ReleaseComObject drops the runtime wrapper's reference to the connection point
                ' at once instead of leaving it to the wrapper's own finalization.
                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint)
                m_ConnectionPoint = Nothing
                m_aEventSinkHelpers = Nothing
            End If
        End SyncLock
        ' The base finalizer runs after the lock is released.
        MyBase.Finalize()
    End Sub
End Class
End Namespace
