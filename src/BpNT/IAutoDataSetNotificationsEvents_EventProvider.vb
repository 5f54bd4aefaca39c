Namespace BpNT
Partial Friend NotInheritable Class IAutoDataSetNotificationsEvents_EventProvider
    Implements IDisposable

    '''-----------------------------------------------------------------------------
    ''' <summary>
    ''' Init the connection point
    ''' </summary>
    '''-----------------------------------------------------------------------------
    Private Sub Init()

        ' Init runs only while m_ConnectionPoint is Nothing, and the last remove clears
        ' m_ConnectionPoint and m_aEventSinkHelpers together, so both fields are either set or
        ' Nothing at the same time. If FindConnectionPoint throws, neither field is assigned, and
        ' the next add calls Init again.
        Dim connectionPoint As System.Runtime.InteropServices.ComTypes.IConnectionPoint = Nothing

        ' Query the connection point
        Me.m_ConnectionPointContainer.FindConnectionPoint(New Guid(&HD38008CE, &H2AF5S, &H11D3S, &HBA, &H0, &H0, &H40, &H5, &H23, &H2B, &H30), connectionPoint)

        ' Store this away for later Advise/Unadvise calls
        Me.m_ConnectionPoint = connectionPoint

        ' Init the delegate list
        Me.m_aEventSinkHelpers = New System.Collections.ArrayList()
    End Sub

    '''-----------------------------------------------------------------------------
    ''' <summary>
    ''' Add new AfterCancel event handler
    ''' </summary>
    ''' <param name="handler"></param>
    '''-----------------------------------------------------------------------------
    Public Sub add_AfterCancel(ByVal handler As IAutoDataSetNotificationsEvents_AfterCancelEventHandler)

        ' One lock on this instance serializes every add and remove for all events, because they
        ' share a single connection point and a single sink list. Outside code that locks this
        ' object waits on the same lock.
        SyncLock Me

            ' Check if we need to connect
            If Me.m_ConnectionPoint Is Nothing Then Init()

            ' Register this instance
            Dim helper As New IAutoDataSetNotificationsEvents_SinkHelper
            Dim dwCookie As Integer

            ' Each handler gets its own sink object and its own Advise call. Adding the same
            ' handler twice makes two subscriptions, so the handler runs twice per event. If
            ' Advise throws, the helper never reaches the list, and the connection point stays
            ' cached for the next call.
            Me.m_ConnectionPoint.Advise(helper, dwCookie)

            ' The cookie identifies this one subscription, and Unadvise accepts nothing else, so
            ' the helper must keep it until it is removed.
            helper.m_dwCookie = dwCookie

            ' Store the delegate
            helper.m_AfterCancelDelegate = handler

            ' Add this sink helper to our collection of
            ' sink helpers
            Me.m_aEventSinkHelpers.Add(helper)

        End SyncLock
    End Sub

    '''-----------------------------------------------------------------------------
    ''' <summary>
    ''' Remove AfterCancel event handler
    ''' </summary>
    ''' <param name="handler"></param>
    '''-----------------------------------------------------------------------------
    Public Sub remove_AfterCancel(ByVal handler As IAutoDataSetNotificationsEvents_AfterCancelEventHandler)

        SyncLock Me

            ' count is read before RemoveAt, so it still includes the matching helper. count > 1
            ' therefore means other sinks remain after this one goes.
            Dim count, index As Integer

            ' The list is Nothing before the first add and after the last remove. A remove in
            ' either state does nothing.
            If Not m_aEventSinkHelpers Is Nothing Then
                count = m_aEventSinkHelpers.Count
                index = 0
                Do While index < count

                    Dim helper As IAutoDataSetNotificationsEvents_SinkHelper = CType(m_aEventSinkHelpers.Item(index), IAutoDataSetNotificationsEvents_SinkHelper)

                    ' Only the first helper whose AfterCancel delegate equals handler is removed,
                    ' so a handler added twice needs two removes. A handler that was never added
                    ' matches nothing, and the call has no effect. Delegate Equals compares target
                    ' and method, so a newly built delegate for the same method on the same object
                    ' still matches.
                    If (Not helper.m_AfterCancelDelegate Is Nothing) AndAlso helper.m_AfterCancelDelegate.Equals(handler) Then

                        ' Found a match; Unadvise, remove from the list
                        ' and exit
                        Me.m_aEventSinkHelpers.RemoveAt(index)
                        Me.m_ConnectionPoint.Unadvise(helper.m_dwCookie)
                        ' With 3 sinks, count is 3, so the connection stays open for the 2 that
                        ' remain. With 1 sink, count is 1, and the connection point is released
                        ' below.
                        If count > 1 Then Exit Do

                        ' This was the last sink. Release our Com reference and
                        ' set our variables to nothing for garbage collection
                        System.Runtime.InteropServices.Marshal.ReleaseComObject(Me.m_ConnectionPoint)
                        ' Clearing both fields makes the next add call Init, which looks up the
                        ' connection point again on the container kept from the constructor.
                        Me.m_ConnectionPoint = Nothing
                        Me.m_aEventSinkHelpers = Nothing
                        Exit Do
                    End If
                    ' Every match leaves the loop, so a RemoveAt never shifts an item that would
                    ' still be visited.
                    index = index + 1
                Loop
            End If

        End SyncLock
    End Sub

    '''-----------------------------------------------------------------------------
    ''' <summary>
    ''' Add new AfterClose event handler
    ''' </summary>
    ''' <param name="handler"></param>
    '''-----------------------------------------------------------------------------
    Public Sub add_AfterClose(ByVal handler As IAutoDataSetNotificationsEvents_AfterCloseEventHandler)

        ' Same pattern as add_AfterCancel: one new sink and one Advise per handler, under the
        ' shared lock.
        SyncLock Me

            ' Check if we need to connect
            If Me.m_ConnectionPoint Is Nothing Then Init()

            ' Register this instance
            Dim helper As New IAutoDataSetNotificationsEvents_SinkHelper
            Dim dwCookie As Integer

            Me.m_ConnectionPoint.Advise(helper, dwCookie)

            ' The cookie is the only handle remove_AfterClose can pass to Unadvise.
            helper.m_dwCookie = dwCookie

            ' Store the delegate
            helper.m_AfterCloseDelegate = handler

            ' Add this sink helper to our collection of
            ' sink helpers
            Me.m_aEventSinkHelpers.Add(helper)

        End SyncLock
    End Sub

    '''-----------------------------------------------------------------------------
    ''' <summary>
    ''' Remove AfterClose event handler
    ''' </summary>
    ''' <param name="handler"></param>
    '''-----------------------------------------------------------------------------
    Public Sub remove_AfterClose(ByVal handler As IAutoDataSetNotificationsEvents_AfterCloseEventHandler)

        SyncLock Me

            Dim count, index As Integer

            If Not m_aEventSinkHelpers Is Nothing Then
                count = m_aEventSinkHelpers.Count
                index = 0
                Do While index < count

                    Dim helper As IAutoDataSetNotificationsEvents_SinkHelper = CType(m_aEventSinkHelpers.Item(index), IAutoDataSetNotificationsEvents_SinkHelper)

                    ' Only the first matching AfterClose delegate is removed, so duplicates need
                    ' one remove each. With no match, nothing changes.
                    If (Not helper.m_AfterCloseDelegate Is Nothing) AndAlso helper.m_AfterCloseDelegate.Equals(handler) Then

                        ' Found a match; Unadvise, remove from the list
                        ' and exit
                        Me.m_aEventSinkHelpers.RemoveAt(index)
                        Me.m_ConnectionPoint.Unadvise(helper.m_dwCookie)
                        ' count still includes the removed helper, so a value of 1 means this was
                        ' the last sink and the connection is released.
                        If count > 1 Then Exit Do

                        ' This was the last sink. Release our Com reference and
                        ' set our variables to nothing for garbage collection
                        System.Runtime.InteropServices.Marshal.ReleaseComObject(Me.m_ConnectionPoint)
                        Me.m_ConnectionPoint = Nothing
                        Me.m_aEventSinkHelpers = Nothing
                        Exit Do
                    End If
                    index = index + 1
                Loop
            End If

        End SyncLock
    End Sub

    '''-----------------------------------------------------------------------------
    ''' <summary>
    ''' Add new AfterDelete event handler
    ''' </summary>
    ''' <param name="handler"></param>
    '''-----------------------------------------------------------------------------
    Public Sub add_AfterDelete(ByVal handler As IAutoDataSetNotificationsEvents_AfterDeleteEventHandler)

        ' Same pattern as add_AfterCancel: one new sink and one Advise per handler, under the
        ' shared lock.
        SyncLock Me

            ' Check if we need to connect
            If Me.m_ConnectionPoint Is Nothing Then Init()

            ' Register this instance
            Dim helper As New IAutoDataSetNotificationsEvents_SinkHelper
            Dim dwCookie As Integer

            Me.m_ConnectionPoint.Advise(helper, dwCookie)

            ' The cookie is the only handle remove_AfterDelete can pass to Unadvise.
            helper.m_dwCookie = dwCookie

            ' Store the delegate
            helper.m_AfterDeleteDelegate = handler

            ' Add this sink helper to our collection of
            ' sink helpers
            Me.m_aEventSinkHelpers.Add(helper)

        End SyncLock
    End Sub

    '''-----------------------------------------------------------------------------
    ''' <summary>
    ''' Remove AfterDelete event handler
    ''' </summary>
    ''' <param name="handler"></param>
    '''-----------------------------------------------------------------------------
    Public Sub remove_AfterDelete(ByVal handler As IAutoDataSetNotificationsEvents_AfterDeleteEventHandler)

        SyncLock Me

            Dim count, index As Integer

            If Not m_aEventSinkHelpers Is Nothing Then
                count = m_aEventSinkHelpers.Count
                index = 0
                Do While index < count

                    Dim helper As IAutoDataSetNotificationsEvents_SinkHelper = CType(m_aEventSinkHelpers.Item(index), IAutoDataSetNotificationsEvents_SinkHelper)

                    ' Only the first matching AfterDelete delegate is removed, so duplicates need
                    ' one remove each. With no match, nothing changes.
                    If (Not helper.m_AfterDeleteDelegate Is Nothing) AndAlso helper.m_AfterDeleteDelegate.Equals(handler) Then

                        ' Found a match; Unadvise, remove from the list
                        ' and exit
                        Me.m_aEventSinkHelpers.RemoveAt(index)
                        Me.m_ConnectionPoint.Unadvise(helper.m_dwCookie)
                        ' count still includes the removed helper, so a value of 1 means this was
                        ' the last sink and the connection is released.
                        If count > 1 Then Exit Do

                        ' This was the last sink. Release our Com reference and
                        ' set our variables to nothing for garbage collection
                        System.Runtime.InteropServices.Marshal.ReleaseComObject(Me.m_ConnectionPoint)
                        Me.m_ConnectionPoint = Nothing
                        Me.m_aEventSinkHelpers = Nothing
                        Exit Do
                    End If
                    index = index + 1
                Loop
            End If

        End SyncLock
    End Sub

    '''-----------------------------------------------------------------------------
    ''' <summary>
    ''' Add new AfterEdit event handler
    ''' </summary>
    ''' <param name="handler"></param>
    '''-----------------------------------------------------------------------------
    Public Sub add_AfterEdit(ByVal handler As IAutoDataSetNotificationsEvents_AfterEditEventHandler)

        ' Same pattern as add_AfterCancel: one new sink and one Advise per handler, under the
        ' shared lock.
        SyncLock Me

            ' Check if we need to connect
            If Me.m_ConnectionPoint Is Nothing Then Init()

            ' Register this instance
            Dim helper As New IAutoDataSetNotificationsEvents_SinkHelper
            Dim dwCookie As Integer

            Me.m_ConnectionPoint.Advise(helper, dwCookie)

            ' The cookie is the only handle remove_AfterEdit can pass to Unadvise.
            helper.m_dwCookie = dwCookie

            ' Store the delegate
            helper.m_AfterEditDelegate = handler

            ' Add this sink helper to our collection of
            ' sink helpers
            Me.m_aEventSinkHelpers.Add(helper)

        End SyncLock
    End Sub

    '''-----------------------------------------------------------------------------
    ''' <summary>
    ''' Remove AfterEdit event handler
    ''' </summary>
    ''' <param name="handler"></param>
    '''-----------------------------------------------------------------------------
    Public Sub remove_AfterEdit(ByVal handler As IAutoDataSetNotificationsEvents_AfterEditEventHandler)

        SyncLock Me

            Dim count, index As Integer

            If Not m_aEventSinkHelpers Is Nothing Then
                count = m_aEventSinkHelpers.Count
                index = 0
                Do While index < count

                    Dim helper As IAutoDataSetNotificationsEvents_SinkHelper = CType(m_aEventSinkHelpers.Item(index), IAutoDataSetNotificationsEvents_SinkHelper)

                    ' Only the first matching AfterEdit delegate is removed, so duplicates need
                    ' one remove each. With no match, nothing changes.
                    If (Not helper.m_AfterEditDelegate Is Nothing) AndAlso helper.m_AfterEditDelegate.Equals(handler) Then

                        ' Found a match; Unadvise, remove from the list
                        ' and exit
                        Me.m_aEventSinkHelpers.RemoveAt(index)
                        Me.m_ConnectionPoint.Unadvise(helper.m_dwCookie)
                        ' count still includes the removed helper, so a value of 1 means this was
                        ' the last sink and the connection is released.
                        If count > 1 Then Exit Do

                        ' This was the last sink. Release our Com reference and
                        ' set our variables to nothing for garbage collection
                        System.Runtime.InteropServices.Marshal.ReleaseComObject(Me.m_ConnectionPoint)
                        Me.m_ConnectionPoint = Nothing
                        Me.m_aEventSinkHelpers = Nothing
                        Exit Do
                    End If
                    index = index + 1
                Loop
            End If

        End SyncLock
    End Sub

    '''-----------------------------------------------------------------------------
    ''' <summary>
    ''' Add new AfterInsert event handler
    ''' </summary>
    ''' <param name="handler"></param>
    '''-----------------------------------------------------------------------------
    Public Sub add_AfterInsert(ByVal handler As IAutoDataSetNotificationsEvents_AfterInsertEventHandler)

        ' Same pattern as add_AfterCancel: one new sink and one Advise per handler, under the
        ' shared lock.
        SyncLock Me

            ' Check if we need to connect
            If Me.m_ConnectionPoint Is Nothing Then Init()

            ' Register this instance
            Dim helper As New IAutoDataSetNotificationsEvents_SinkHelper
            Dim dwCookie As Integer

            Me.m_ConnectionPoint.Advise(helper, dwCookie)

            ' The cookie is the only handle remove_AfterInsert can pass to Unadvise.
            helper.m_dwCookie = dwCookie

            ' Store the delegate
            helper.m_AfterInsertDelegate = handler

            ' Add this sink helper to our collection of
            ' sink helpers
            Me.m_aEventSinkHelpers.Add(helper)

        End SyncLock
    End Sub

    '''-----------------------------------------------------------------------------
    ''' <summary>
    ''' Remove AfterInsert event handler
    ''' </summary>
    ''' <param name="handler"></param>
    '''-----------------------------------------------------------------------------
    Public Sub remove_AfterInsert(ByVal handler As IAutoDataSetNotificationsEvents_AfterInsertEventHandler)

        SyncLock Me

            Dim count, index As Integer

            If Not m_aEventSinkHelpers Is Nothing Then
                count = m_aEventSinkHelpers.Count
                index = 0
                Do While index < count

                    Dim helper As IAutoDataSetNotificationsEvents_SinkHelper = CType(m_aEventSinkHelpers.Item(index), IAutoDataSetNotificationsEvents_SinkHelper)

                    ' Only the first matching AfterInsert delegate is removed, so duplicates need
                    ' one remove each. With no match, nothing changes.
                    If (Not helper.m_AfterInsertDelegate Is Nothing) AndAlso helper.m_AfterInsertDelegate.Equals(handler) Then

                        ' Found a match; Unadvise, remove from the list
                        ' and exit
                        Me.m_aEventSinkHelpers.RemoveAt(index)
                        Me.m_ConnectionPoint.Unadvise(helper.m_dwCookie)
                        ' count still includes the removed helper, so a value of 1 means this was
                        ' the last sink and the connection is released.
                        If count > 1 Then Exit Do

                        ' This was the last sink. Release our Com reference and
                        ' set our variables to nothing for garbage collection
                        System.Runtime.InteropServices.Marshal.ReleaseComObject(Me.m_ConnectionPoint)
                        Me.m_ConnectionPoint = Nothing
                        Me.m_aEventSinkHelpers = Nothing
                        Exit Do
                    End If
                    index = index + 1
                Loop
            End If

        End SyncLock
    End Sub

    '''-----------------------------------------------------------------------------
    ''' <summary>
    ''' Add new AfterOpen event handler
    ''' </summary>
    ''' <param name="handler"></param>
    '''-----------------------------------------------------------------------------
    Public Sub add_AfterOpen(ByVal handler As IAutoDataSetNotificationsEvents_AfterOpenEventHandler)

        ' Same pattern as add_AfterCancel: one new sink and one Advise per handler, under the
        ' shared lock.
        SyncLock Me

            ' Check if we need to connect
            If Me.m_ConnectionPoint Is Nothing Then Init()

            ' Register this instance
            Dim helper As New IAutoDataSetNotificationsEvents_SinkHelper
            Dim dwCookie As Integer

            Me.m_ConnectionPoint.Advise(helper, dwCookie)

            ' The cookie is the only handle remove_AfterOpen can pass to Unadvise.
            helper.m_dwCookie = dwCookie

            ' Store the delegate
            helper.m_AfterOpenDelegate = handler

            ' Add this sink helper to our collection of
            ' sink helpers
            Me.m_aEventSinkHelpers.Add(helper)

        End SyncLock
    End Sub

    '''-----------------------------------------------------------------------------
    ''' <summary>
    ''' Remove AfterOpen event handler
    ''' </summary>
    ''' <param name="handler"></param>
    '''-----------------------------------------------------------------------------
    Public Sub remove_AfterOpen(ByVal handler As IAutoDataSetNotificationsEvents_AfterOpenEventHandler)

        SyncLock Me

            Dim count, index As Integer

            If Not m_aEventSinkHelpers Is Nothing Then
                count = m_aEventSinkHelpers.Count
                index = 0
                Do While index < count

                    Dim helper As IAutoDataSetNotificationsEvents_SinkHelper = CType(m_aEventSinkHelpers.Item(index), IAutoDataSetNotificationsEvents_SinkHelper)

                    ' Only the first matching AfterOpen delegate is removed, so duplicates need
                    ' one remove each. With no match, nothing changes.
                    If (Not helper.m_AfterOpenDelegate Is Nothing) AndAlso helper.m_AfterOpenDelegate.Equals(handler) Then

                        ' Found a match; Unadvise, remove from the list
                        ' and exit
                        Me.m_aEventSinkHelpers.RemoveAt(index)
                        Me.m_ConnectionPoint.Unadvise(helper.m_dwCookie)
                        ' count still includes the removed helper, so a value of 1 means this was
                        ' the last sink and the connection is released.
                        If count > 1 Then Exit Do

                        ' This was the last sink. Release our Com reference and
                        ' set our variables to nothing for garbage collection
                        System.Runtime.InteropServices.Marshal.ReleaseComObject(Me.m_ConnectionPoint)
                        Me.m_ConnectionPoint = Nothing
                        Me.m_aEventSinkHelpers = Nothing
                        Exit Do
                    End If
                    index = index + 1
                Loop
            End If

        End SyncLock
    End Sub

    '''-----------------------------------------------------------------------------
    ''' <summary>
    ''' Add new AfterPost event handler
    ''' </summary>
    ''' <param name="handler"></param>
    '''-----------------------------------------------------------------------------
    Public Sub add_AfterPost(ByVal handler As IAutoDataSetNotificationsEvents_AfterPostEventHandler)

        ' Same pattern as add_AfterCancel: one new sink and one Advise per handler, under the
        ' shared lock.
        SyncLock Me

            ' Check if we need to connect
            If Me.m_ConnectionPoint Is Nothing Then Init()

            ' Register this instance
            Dim helper As New IAutoDataSetNotificationsEvents_SinkHelper
            Dim dwCookie As Integer

            Me.m_ConnectionPoint.Advise(helper, dwCookie)

            ' The cookie is the only handle remove_AfterPost can pass to Unadvise.
            helper.m_dwCookie = dwCookie

            ' Store the delegate
            helper.m_AfterPostDelegate = handler

            ' Add this sink helper to our collection of
            ' sink helpers
            Me.m_aEventSinkHelpers.Add(helper)

        End SyncLock
    End Sub

    '''-----------------------------------------------------------------------------
    ''' <summary>
    ''' Remove AfterPost event handler
    ''' </summary>
    ''' <param name="handler"></param>
    '''-----------------------------------------------------------------------------
    Public Sub remove_AfterPost(ByVal handler As IAutoDataSetNotificationsEvents_AfterPostEventHandler)

        SyncLock Me

            Dim count, index As Integer

            If Not m_aEventSinkHelpers Is Nothing Then
                count = m_aEventSinkHelpers.Count
                index = 0
                Do While index < count

                    Dim helper As IAutoDataSetNotificationsEvents_SinkHelper = CType(m_aEventSinkHelpers.Item(index), IAutoDataSetNotificationsEvents_SinkHelper)

                    ' Only the first matching AfterPost delegate is removed, so duplicates need
                    ' one remove each. With no match, nothing changes.
                    If (Not helper.m_AfterPostDelegate Is Nothing) AndAlso helper.m_AfterPostDelegate.Equals(handler) Then

                        ' Found a match; Unadvise, remove from the list
                        ' and exit
                        Me.m_aEventSinkHelpers.RemoveAt(index)
                        Me.m_ConnectionPoint.Unadvise(helper.m_dwCookie)
                        ' count still includes the removed helper, so a value of 1 means this was
                        ' the last sink and the connection is released.
                        If count > 1 Then Exit Do

                        ' This was the last sink. Release our Com reference and
                        ' set our variables to nothing for garbage collection
                        System.Runtime.InteropServices.Marshal.ReleaseComObject(Me.m_ConnectionPoint)
                        Me.m_ConnectionPoint = Nothing
                        Me.m_aEventSinkHelpers = Nothing
                        Exit Do
                    End If
                    index = index + 1
                Loop
            End If

        End SyncLock
    End Sub

    '''-----------------------------------------------------------------------------
    ''' <summary>
    ''' Add new AfterScroll event handler
    ''' </summary>
    ''' <param name="handler"></param>
    '''-----------------------------------------------------------------------------
    Public Sub add_AfterScroll(ByVal handler As IAutoDataSetNotificationsEvents_AfterScrollEventHandler)

        ' Same pattern as add_AfterCancel: one new sink and one Advise per handler, under the
        ' shared lock.
        SyncLock Me

            ' Check if we need to connect
            If Me.m_ConnectionPoint Is Nothing Then Init()

            ' Register this instance
            Dim helper As New IAutoDataSetNotificationsEvents_SinkHelper
            Dim dwCookie As Integer

            Me.m_ConnectionPoint.Advise(helper, dwCookie)

            ' The cookie is the only handle remove_AfterScroll can pass to Unadvise.
            helper.m_dwCookie = dwCookie

            ' Store the delegate
            helper.m_AfterScrollDelegate = handler

            ' Add this sink helper to our collection of
            ' sink helpers
            Me.m_aEventSinkHelpers.Add(helper)

        End SyncLock
    End Sub

    '''-----------------------------------------------------------------------------
    ''' <summary>
    ''' Remove AfterScroll event handler
    ''' </summary>
    ''' <param name="handler"></param>
    '''-----------------------------------------------------------------------------
    Public Sub remove_AfterScroll(ByVal handler As IAutoDataSetNotificationsEvents_AfterScrollEventHandler)

        SyncLock Me

            Dim count, index As Integer

            If Not m_aEventSinkHelpers Is Nothing Then
                count = m_aEventSinkHelpers.Count
                index = 0
                Do While index < count

                    Dim helper As IAutoDataSetNotificationsEvents_SinkHelper = CType(m_aEventSinkHelpers.Item(index), IAutoDataSetNotificationsEvents_SinkHelper)

                    ' Only the first matching AfterScroll delegate is removed, so duplicates need
                    ' one remove each. With no match, nothing changes.
                    If (Not helper.m_AfterScrollDelegate Is Nothing) AndAlso helper.m_AfterScrollDelegate.Equals(handler) Then

                        ' Found a match; Unadvise, remove from the list
                        ' and exit
                        Me.m_aEventSinkHelpers.RemoveAt(index)
                        Me.m_ConnectionPoint.Unadvise(helper.m_dwCookie)
                        ' count still includes the removed helper, so a value of 1 means this was
                        ' the last sink and the connection is released.
                        If count > 1 Then Exit Do

                        ' This was the last sink. Release our Com reference and
                        ' set our variables to nothing for garbage collection
                        System.Runtime.InteropServices.Marshal.ReleaseComObject(Me.m_ConnectionPoint)
                        Me.m_ConnectionPoint = Nothing
                        Me.m_aEventSinkHelpers = Nothing
                        Exit Do
                    End If
                    index = index + 1
                Loop
            End If

        End SyncLock
    End Sub

    '''-----------------------------------------------------------------------------
    ''' <summary>
    ''' Add new BeforeCancel event handler
    ''' </summary>
    ''' <param name="handler"></param>
    '''-----------------------------------------------------------------------------
    Public Sub add_BeforeCancel(ByVal handler As IAutoDataSetNotificationsEvents_BeforeCancelEventHandler)

        ' Same pattern as add_AfterCancel: one new sink and one Advise per handler, under the
        ' shared lock.
        SyncLock Me

            ' Check if we need to connect
            If Me.m_ConnectionPoint Is Nothing Then Init()

            ' Register this instance
            Dim helper As New IAutoDataSetNotificationsEvents_SinkHelper
            Dim dwCookie As Integer

            Me.m_ConnectionPoint.Advise(helper, dwCookie)

            ' The cookie is the only handle remove_BeforeCancel can pass to Unadvise.
            helper.m_dwCookie = dwCookie

            ' Store the delegate
            helper.m_BeforeCancelDelegate = handler

            ' Add this sink helper to our collection of
            ' sink helpers
            Me.m_aEventSinkHelpers.Add(helper)

        End SyncLock
    End Sub

    '''-----------------------------------------------------------------------------
    ''' <summary>
    ''' Remove BeforeCancel event handler
    ''' </summary>
    ''' <param name="handler"></param>
    '''-----------------------------------------------------------------------------
    Public Sub remove_BeforeCancel(ByVal handler As IAutoDataSetNotificationsEvents_BeforeCancelEventHandler)

        SyncLock Me

            Dim count, index As Integer

            If Not m_aEventSinkHelpers Is Nothing Then
                count = m_aEventSinkHelpers.Count
                index = 0
                Do While index < count

                    Dim helper As IAutoDataSetNotificationsEvents_SinkHelper = CType(m_aEventSinkHelpers.Item(index), IAutoDataSetNotificationsEvents_SinkHelper)

                    ' Only the first matching BeforeCancel delegate is removed, so duplicates need
                    ' one remove each. With no match, nothing changes.
                    If (Not helper.m_BeforeCancelDelegate Is Nothing) AndAlso helper.m_BeforeCancelDelegate.Equals(handler) Then

                        ' Found a match; Unadvise, remove from the list
                        ' and exit
                        Me.m_aEventSinkHelpers.RemoveAt(index)
                        Me.m_ConnectionPoint.Unadvise(helper.m_dwCookie)
                        ' count still includes the removed helper, so a value of 1 means this was
                        ' the last sink and the connection is released.
                        If count > 1 Then Exit Do

                        ' This was the last sink. Release our Com reference and
                        ' set our variables to nothing for garbage collection
                        System.Runtime.InteropServices.Marshal.ReleaseComObject(Me.m_ConnectionPoint)
                        Me.m_ConnectionPoint = Nothing
                        Me.m_aEventSinkHelpers = Nothing
                        Exit Do
                    End If
                    index = index + 1
                Loop
            End If

        End SyncLock
    End Sub

    '''-----------------------------------------------------------------------------
    ''' <summary>
    ''' Add new BeforeClose event handler
    ''' </summary>
    ''' <param name="handler"></param>
    '''-----------------------------------------------------------------------------
    Public Sub add_BeforeClose(ByVal handler As IAutoDataSetNotificationsEvents_BeforeCloseEventHandler)

        ' Same pattern as add_AfterCancel: one new sink and one Advise per handler, under the
        ' shared lock.
        SyncLock Me

            ' Check if we need to connect
            If Me.m_ConnectionPoint Is Nothing Then Init()

            ' Register this instance
            Dim helper As New IAutoDataSetNotificationsEvents_SinkHelper
            Dim dwCookie As Integer

            Me.m_ConnectionPoint.Advise(helper, dwCookie)

            ' The cookie is the only handle remove_BeforeClose can pass to Unadvise.
            helper.m_dwCookie = dwCookie

            ' Store the delegate
            helper.m_BeforeCloseDelegate = handler

            ' Add this sink helper to our collection of
            ' sink helpers
            Me.m_aEventSinkHelpers.Add(helper)

        End SyncLock
    End Sub

    '''-----------------------------------------------------------------------------
    ''' <summary>
    ''' Remove BeforeClose event handler
    ''' </summary>
    ''' <param name="handler"></param>
    '''-----------------------------------------------------------------------------
    Public Sub remove_BeforeClose(ByVal handler As IAutoDataSetNotificationsEvents_BeforeCloseEventHandler)

        SyncLock Me

            Dim count, index As Integer

            If Not m_aEventSinkHelpers Is Nothing Then
                count = m_aEventSinkHelpers.Count
                index = 0
                Do While index < count

                    Dim helper As IAutoDataSetNotificationsEvents_SinkHelper = CType(m_aEventSinkHelpers.Item(index), IAutoDataSetNotificationsEvents_SinkHelper)

                    ' Only the first matching BeforeClose delegate is removed, so duplicates need
                    ' one remove each. With no match, nothing changes.
                    If (Not helper.m_BeforeCloseDelegate Is Nothing) AndAlso helper.m_BeforeCloseDelegate.Equals(handler) Then

                        ' Found a match; Unadvise, remove from the list
                        ' and exit
                        Me.m_aEventSinkHelpers.RemoveAt(index)
                        Me.m_ConnectionPoint.Unadvise(helper.m_dwCookie)
                        ' count still includes the removed helper, so a value of 1 means this was
                        ' the last sink and the connection is released.
                        If count > 1 Then Exit Do

                        ' This was the last sink. Release our Com reference and
                        ' set our variables to nothing for garbage collection
                        System.Runtime.InteropServices.Marshal.ReleaseComObject(Me.m_ConnectionPoint)
                        Me.m_ConnectionPoint = Nothing
                        Me.m_aEventSinkHelpers = Nothing
                        Exit Do
                    End If
                    index = index + 1
                Loop
            End If

        End SyncLock
    End Sub

    '''-----------------------------------------------------------------------------
    ''' <summary>
    ''' Add new BeforeDelete event handler
    ''' </summary>
    ''' <param name="handler"></param>
    '''-----------------------------------------------------------------------------
    Public Sub add_BeforeDelete(ByVal handler As IAutoDataSetNotificationsEvents_BeforeDeleteEventHandler)

        ' Same pattern as add_AfterCancel: one new sink and one Advise per handler, under the
        ' shared lock.
        SyncLock Me

            ' Check if we need to connect
            If Me.m_ConnectionPoint Is Nothing Then Init()

            ' Register this instance
            Dim helper As New IAutoDataSetNotificationsEvents_SinkHelper
            Dim dwCookie As Integer

            Me.m_ConnectionPoint.Advise(helper, dwCookie)

            ' The cookie is the only handle remove_BeforeDelete can pass to Unadvise.
            helper.m_dwCookie = dwCookie

            ' Store the delegate
            helper.m_BeforeDeleteDelegate = handler

            ' Add this sink helper to our collection of
            ' sink helpers
            Me.m_aEventSinkHelpers.Add(helper)

        End SyncLock
    End Sub

    '''-----------------------------------------------------------------------------
    ''' <summary>
    ''' Remove BeforeDelete event handler
    ''' </summary>
    ''' <param name="handler"></param>
    '''-----------------------------------------------------------------------------
    Public Sub remove_BeforeDelete(ByVal handler As IAutoDataSetNotificationsEvents_BeforeDeleteEventHandler)

        SyncLock Me

            Dim count, index As Integer

            If Not m_aEventSinkHelpers Is Nothing Then
                count = m_aEventSinkHelpers.Count
                index = 0
                Do While index < count

                    Dim helper As IAutoDataSetNotificationsEvents_SinkHelper = CType(m_aEventSinkHelpers.Item(index), IAutoDataSetNotificationsEvents_SinkHelper)

                    ' Only the first matching BeforeDelete delegate is removed, so duplicates need
                    ' one remove each. With no match, nothing changes.
                    If (Not helper.m_BeforeDeleteDelegate Is Nothing) AndAlso helper.m_BeforeDeleteDelegate.Equals(handler) Then

                        ' Found a match; Unadvise, remove from the list
                        ' and exit
                        Me.m_aEventSinkHelpers.RemoveAt(index)
                        Me.m_ConnectionPoint.Unadvise(helper.m_dwCookie)
                        ' count still includes the removed helper, so a value of 1 means this was
                        ' the last sink and the connection is released.
                        If count > 1 Then Exit Do

                        ' This was the last sink. Release our Com reference and
                        ' set our variables to nothing for garbage collection
                        System.Runtime.InteropServices.Marshal.ReleaseComObject(Me.m_ConnectionPoint)
                        Me.m_ConnectionPoint = Nothing
                        Me.m_aEventSinkHelpers = Nothing
                        Exit Do
                    End If
                    index = index + 1
                Loop
            End If

        End SyncLock
    End Sub

    '''-----------------------------------------------------------------------------
    ''' <summary>
    ''' Add new BeforeEdit event handler
    ''' </summary>
    ''' <param name="handler"></param>
    '''-----------------------------------------------------------------------------
    Public Sub add_BeforeEdit(ByVal handler As IAutoDataSetNotificationsEvents_BeforeEditEventHandler)

        ' Same pattern as add_AfterCancel: one new sink and one Advise per handler, under the
        ' shared lock.
        SyncLock Me

            ' Check if we need to connect
            If Me.m_ConnectionPoint Is Nothing Then Init()

            ' Register this instance
            Dim helper As New IAutoDataSetNotificationsEvents_SinkHelper
            Dim dwCookie As Integer

            Me.m_ConnectionPoint.Advise(helper, dwCookie)

            ' The cookie is the only handle remove_BeforeEdit can pass to Unadvise.
            helper.m_dwCookie = dwCookie

            ' Store the delegate
            helper.m_BeforeEditDelegate = handler

            ' Add this sink helper to our collection of
            ' sink helpers
            Me.m_aEventSinkHelpers.Add(helper)

        End SyncLock
    End Sub

    '''-----------------------------------------------------------------------------
    ''' <summary>
    ''' Remove BeforeEdit event handler
    ''' </summary>
    ''' <param name="handler"></param>
    '''-----------------------------------------------------------------------------
    Public Sub remove_BeforeEdit(ByVal handler As IAutoDataSetNotificationsEvents_BeforeEditEventHandler)

        SyncLock Me

            Dim count, index As Integer

            If Not m_aEventSinkHelpers Is Nothing Then
                count = m_aEventSinkHelpers.Count
                index = 0
                Do While index < count

                    Dim helper As IAutoDataSetNotificationsEvents_SinkHelper = CType(m_aEventSinkHelpers.Item(index), IAutoDataSetNotificationsEvents_SinkHelper)

                    ' Only the first matching BeforeEdit delegate is removed, so duplicates need
                    ' one remove each. With no match, nothing changes.
                    If (Not helper.m_BeforeEditDelegate Is Nothing) AndAlso helper.m_BeforeEditDelegate.Equals(handler) Then

                        ' Found a match; Unadvise, remove from the list
                        ' and exit
                        Me.m_aEventSinkHelpers.RemoveAt(index)
                        Me.m_ConnectionPoint.Unadvise(helper.m_dwCookie)
                        ' count still includes the removed helper, so a value of 1 means this was
                        ' the last sink and the connection is released.
                        If count > 1 Then Exit Do

                        ' This was the last sink. Release our Com reference and
                        ' set our variables to nothing for garbage collection
                        System.Runtime.InteropServices.Marshal.ReleaseComObject(Me.m_ConnectionPoint)
                        Me.m_ConnectionPoint = Nothing
                        Me.m_aEventSinkHelpers = Nothing
                        Exit Do
                    End If
                    index = index + 1
                Loop
            End If

        End SyncLock
    End Sub

    '''-----------------------------------------------------------------------------
    ''' <summary>
    ''' Add new BeforeInsert event handler
    ''' </summary>
    ''' <param name="handler"></param>
    '''-----------------------------------------------------------------------------
    Public Sub add_BeforeInsert(ByVal handler As IAutoDataSetNotificationsEvents_BeforeInsertEventHandler)

        ' Same pattern as add_AfterCancel: one new sink and one Advise per handler, under the
        ' shared lock.
        SyncLock Me

            ' Check if we need to connect
            If Me.m_ConnectionPoint Is Nothing Then Init()

            ' Register this instance
            Dim helper As New IAutoDataSetNotificationsEvents_SinkHelper
            Dim dwCookie As Integer

            Me.m_ConnectionPoint.Advise(helper, dwCookie)

            ' The cookie is the only handle remove_BeforeInsert can pass to Unadvise.
            helper.m_dwCookie = dwCookie

            ' Store the delegate
            helper.m_BeforeInsertDelegate = handler

            ' Add this sink helper to our collection of
            ' sink helpers
            Me.m_aEventSinkHelpers.Add(helper)

        End SyncLock
    End Sub

    '''-----------------------------------------------------------------------------
    ''' <summary>
    ''' Remove BeforeInsert event handler
    ''' </summary>
    ''' <param name="handler"></param>
    '''-----------------------------------------------------------------------------
    Public Sub remove_BeforeInsert(ByVal handler As IAutoDataSetNotificationsEvents_BeforeInsertEventHandler)

        SyncLock Me

            Dim count, index As Integer

            If Not m_aEventSinkHelpers Is Nothing Then
                count = m_aEventSinkHelpers.Count
                index = 0
                Do While index < count

                    Dim helper As IAutoDataSetNotificationsEvents_SinkHelper = CType(m_aEventSinkHelpers.Item(index), IAutoDataSetNotificationsEvents_SinkHelper)

                    ' Only the first matching BeforeInsert delegate is removed, so duplicates need
                    ' one remove each. With no match, nothing changes.
                    If (Not helper.m_BeforeInsertDelegate Is Nothing) AndAlso helper.m_BeforeInsertDelegate.Equals(handler) Then

                        ' Found a match; Unadvise, remove from the list
                        ' and exit
                        Me.m_aEventSinkHelpers.RemoveAt(index)
                        Me.m_ConnectionPoint.Unadvise(helper.m_dwCookie)
                        ' count still includes the removed helper, so a value of 1 means this was
                        ' the last sink and the connection is released.
                        If count > 1 Then Exit Do

                        ' This was the last sink. Release our Com reference and
                        ' set our variables to nothing for garbage collection
                        System.Runtime.InteropServices.Marshal.ReleaseComObject(Me.m_ConnectionPoint)
                        Me.m_ConnectionPoint = Nothing
                        Me.m_aEventSinkHelpers = Nothing
                        Exit Do
                    End If
                    index = index + 1
                Loop
            End If

        End SyncLock
    End Sub

    '''-----------------------------------------------------------------------------
    ''' <summary>
    ''' Add new BeforeOpen event handler
    ''' </summary>
    ''' <param name="handler"></param>
    '''-----------------------------------------------------------------------------
    Public Sub add_BeforeOpen(ByVal handler As IAutoDataSetNotificationsEvents_BeforeOpenEventHandler)

        ' Same pattern as add_AfterCancel: one new sink and one Advise per handler, under the
        ' shared lock.
        SyncLock Me

            ' Check if we need to connect
            If Me.m_ConnectionPoint Is Nothing Then Init()

            ' Register this instance
            Dim helper As New IAutoDataSetNotificationsEvents_SinkHelper
            Dim dwCookie As Integer

            Me.m_ConnectionPoint.Advise(helper, dwCookie)

            ' The cookie is the only handle remove_BeforeOpen can pass to Unadvise.
            helper.m_dwCookie = dwCookie

            ' Store the delegate
            helper.m_BeforeOpenDelegate = handler

            ' Add this sink helper to our collection of
            ' sink helpers
            Me.m_aEventSinkHelpers.Add(helper)

        End SyncLock
    End Sub

    '''-----------------------------------------------------------------------------
    ''' <summary>
    ''' Remove BeforeOpen event handler
    ''' </summary>
    ''' <param name="handler"></param>
    '''-----------------------------------------------------------------------------
    Public Sub remove_BeforeOpen(ByVal handler As IAutoDataSetNotificationsEvents_BeforeOpenEventHandler)

        SyncLock Me

            Dim count, index As Integer

            If Not m_aEventSinkHelpers Is Nothing Then
                count = m_aEventSinkHelpers.Count
                index = 0
                Do While index < count

                    Dim helper As IAutoDataSetNotificationsEvents_SinkHelper = CType(m_aEventSinkHelpers.Item(index), IAutoDataSetNotificationsEvents_SinkHelper)

                    ' Only the first matching BeforeOpen delegate is removed, so duplicates need
                    ' one remove each. With no match, nothing changes.
                    If (Not helper.m_BeforeOpenDelegate Is Nothing) AndAlso helper.m_BeforeOpenDelegate.Equals(handler) Then

                        ' Found a match; Unadvise, remove from the list
                        ' and exit
                        Me.m_aEventSinkHelpers.RemoveAt(index)
                        Me.m_ConnectionPoint.Unadvise(helper.m_dwCookie)
                        ' count still includes the removed helper, so a value of 1 means this was
                        ' the last sink and the connection is released.
                        If count > 1 Then Exit Do

                        ' This was the last sink. Release our Com reference and
                        ' set our variables to nothing for garbage collection
                        System.Runtime.InteropServices.Marshal.ReleaseComObject(Me.m_ConnectionPoint)
                        Me.m_ConnectionPoint = Nothing
                        Me.m_aEventSinkHelpers = Nothing
                        Exit Do
                    End If
                    index = index + 1
                Loop
            End If

        End SyncLock
    End Sub

    '''-----------------------------------------------------------------------------
    ''' <summary>
    ''' Add new BeforePost event handler
    ''' </summary>
    ''' <param name="handler"></param>
    '''-----------------------------------------------------------------------------
    Public Sub add_BeforePost(ByVal handler As IAutoDataSetNotificationsEvents_BeforePostEventHandler)

        ' Same pattern as add_AfterCancel: one new sink and one Advise per handler, under the
        ' shared lock.
        SyncLock Me

            ' Check if we need to connect
            If Me.m_ConnectionPoint Is Nothing Then Init()

            ' Register this instance
            Dim helper As New IAutoDataSetNotificationsEvents_SinkHelper
            Dim dwCookie As Integer

            Me.m_ConnectionPoint.Advise(helper, dwCookie)

            ' The cookie is the only handle remove_BeforePost can pass to Unadvise.
            helper.m_dwCookie = dwCookie

            ' Store the delegate
            helper.m_BeforePostDelegate = handler

            ' Add this sink helper to our collection of
            ' sink helpers
            Me.m_aEventSinkHelpers.Add(helper)

        End SyncLock
    End Sub

    '''-----------------------------------------------------------------------------
    ''' <summary>
    ''' Remove BeforePost event handler
    ''' </summary>
    ''' <param name="handler"></param>
    '''-----------------------------------------------------------------------------
    Public Sub remove_BeforePost(ByVal handler As IAutoDataSetNotificationsEvents_BeforePostEventHandler)

        SyncLock Me

            Dim count, index As Integer

            If Not m_aEventSinkHelpers Is Nothing Then
                count = m_aEventSinkHelpers.Count
                index = 0
                Do While index < count

                    Dim helper As IAutoDataSetNotificationsEvents_SinkHelper = CType(m_aEventSinkHelpers.Item(index), IAutoDataSetNotificationsEvents_SinkHelper)

                    ' Only the first matching BeforePost delegate is removed, so duplicates need
                    ' one remove each. With no match, nothing changes.
                    If (Not helper.m_BeforePostDelegate Is Nothing) AndAlso helper.m_BeforePostDelegate.Equals(handler) Then

                        ' Found a match; Unadvise, remove from the list
                        ' and exit
                        Me.m_aEventSinkHelpers.RemoveAt(index)
                        Me.m_ConnectionPoint.Unadvise(helper.m_dwCookie)
                        ' count still includes the removed helper, so a value of 1 means this was
                        ' the last sink and the connection is released.
                        If count > 1 Then Exit Do

                        ' This was the last sink. Release our Com reference and
                        ' set our variables to nothing for garbage collection
                        System.Runtime.InteropServices.Marshal.ReleaseComObject(Me.m_ConnectionPoint)
                        Me.m_ConnectionPoint = Nothing
                        Me.m_aEventSinkHelpers = Nothing
                        Exit Do
                    End If
                    index = index + 1
                Loop
            End If

        End SyncLock
    End Sub

    '''-----------------------------------------------------------------------------
    ''' <summary>
    ''' Add new BeforeScroll event handler
    ''' </summary>
    ''' <param name="handler"></param>
    '''-----------------------------------------------------------------------------
    Public Sub add_BeforeScroll(ByVal handler As IAutoDataSetNotificationsEvents_BeforeScrollEventHandler)

        ' Same pattern as add_AfterCancel: one new sink and one Advise per handler, under the
        ' shared lock.
        SyncLock Me

            ' Check if we need to connect
            If Me.m_ConnectionPoint Is Nothing Then Init()

            ' Register this instance
            Dim helper As New IAutoDataSetNotificationsEvents_SinkHelper
            Dim dwCookie As Integer

            Me.m_ConnectionPoint.Advise(helper, dwCookie)

            ' The cookie is the only handle remove_BeforeScroll can pass to Unadvise.
            helper.m_dwCookie = dwCookie

            ' Store the delegate
            helper.m_BeforeScrollDelegate = handler

            ' Add this sink helper to our collection of
            ' sink helpers
            Me.m_aEventSinkHelpers.Add(helper)

        End SyncLock
    End Sub

    '''-----------------------------------------------------------------------------
    ''' <summary>
    ''' Remove BeforeScroll event handler
    ''' </summary>
    ''' <param name="handler"></param>
    '''-----------------------------------------------------------------------------
    Public Sub remove_BeforeScroll(ByVal handler As IAutoDataSetNotificationsEvents_BeforeScrollEventHandler)

        SyncLock Me

            Dim count, index As Integer

            If Not m_aEventSinkHelpers Is Nothing Then
                count = m_aEventSinkHelpers.Count
                index = 0
                Do While index < count

                    Dim helper As IAutoDataSetNotificationsEvents_SinkHelper = CType(m_aEventSinkHelpers.Item(index), IAutoDataSetNotificationsEvents_SinkHelper)

                    ' Only the first matching BeforeScroll delegate is removed, so duplicates need
                    ' one remove each. With no match, nothing changes.
                    If (Not helper.m_BeforeScrollDelegate Is Nothing) AndAlso helper.m_BeforeScrollDelegate.Equals(handler) Then

                        ' Found a match; Unadvise, remove from the list
                        ' and exit
                        Me.m_aEventSinkHelpers.RemoveAt(index)
                        Me.m_ConnectionPoint.Unadvise(helper.m_dwCookie)
                        ' count still includes the removed helper, so a value of 1 means this was
                        ' the last sink and the connection is released.
                        If count > 1 Then Exit Do

                        ' This was the last sink. Release our Com reference and
                        ' set our variables to nothing for garbage collection
                        System.Runtime.InteropServices.Marshal.ReleaseComObject(Me.m_ConnectionPoint)
                        Me.m_ConnectionPoint = Nothing
                        Me.m_aEventSinkHelpers = Nothing
                        Exit Do
                    End If
                    index = index + 1
                Loop
            End If

        End SyncLock
    End Sub

    '''-----------------------------------------------------------------------------
    ''' <summary>
    ''' Add new OnNewRecord event handler
    ''' </summary>
    ''' <param name="handler"></param>
    '''-----------------------------------------------------------------------------
    Public Sub add_OnNewRecord(ByVal handler As IAutoDataSetNotificationsEvents_OnNewRecordEventHandler)

        ' Same pattern as add_AfterCancel: one new sink and one Advise per handler, under the
        ' shared lock.
        SyncLock Me

            ' Check if we need to connect
            If Me.m_ConnectionPoint Is Nothing Then Init()

            ' Register this instance
            Dim helper As New IAutoDataSetNotificationsEvents_SinkHelper
            Dim dwCookie As Integer

            Me.m_ConnectionPoint.Advise(helper, dwCookie)

            ' The cookie is the only handle remove_OnNewRecord can pass to Unadvise.
            helper.m_dwCookie = dwCookie

            ' Store the delegate
            helper.m_OnNewRecordDelegate = handler

            ' Add this sink helper to our collection of
            ' sink helpers
            Me.m_aEventSinkHelpers.Add(helper)

        End SyncLock
    End Sub

    '''-----------------------------------------------------------------------------
    ''' <summary>
    ''' Remove OnNewRecord event handler
    ''' </summary>
    ''' <param name="handler"></param>
    '''-----------------------------------------------------------------------------
    Public Sub remove_OnNewRecord(ByVal handler As IAutoDataSetNotificationsEvents_OnNewRecordEventHandler)

        SyncLock Me

            Dim count, index As Integer

            If Not m_aEventSinkHelpers Is Nothing Then
                count = m_aEventSinkHelpers.Count
                index = 0
                Do While index < count

                    Dim helper As IAutoDataSetNotificationsEvents_SinkHelper = CType(m_aEventSinkHelpers.Item(index), IAutoDataSetNotificationsEvents_SinkHelper)

                    ' Only the first matching OnNewRecord delegate is removed, so duplicates need
                    ' one remove each. With no match, nothing changes.
                    If (Not helper.m_OnNewRecordDelegate Is Nothing) AndAlso helper.m_OnNewRecordDelegate.Equals(handler) Then

                        ' Found a match; Unadvise, remove from the list
                        ' and exit
                        Me.m_aEventSinkHelpers.RemoveAt(index)
                        Me.m_ConnectionPoint.Unadvise(helper.m_dwCookie)
                        ' count still includes the removed helper, so a value of 1 means this was
                        ' the last sink and the connection is released.
                        If count > 1 Then Exit Do

                        ' This was the last sink. Release our Com reference and
                        ' set our variables to nothing for garbage collection
                        System.Runtime.InteropServices.Marshal.ReleaseComObject(Me.m_ConnectionPoint)
                        Me.m_ConnectionPoint = Nothing
                        Me.m_aEventSinkHelpers = Nothing
                        Exit Do
                    End If
                    index = index + 1
                Loop
            End If

        End SyncLock
    End Sub

    ''' <summary>
    ''' The cast to IConnectionPointContainer happens here, so an object without that interface
    ''' fails with InvalidCastException at construction. Nothing passes the cast and fails only when
    ''' the first add calls Init.
    ''' </summary>
    Public Sub New(ByVal container As Object)

        ' Copy the connection point container as we'll need it later
        Me.m_ConnectionPointContainer = CType(container, System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)
    End Sub

    '''-----------------------------------------------------------------------------
    ''' <summary>
    ''' Cleanup
    ''' </summary>
    '''-----------------------------------------------------------------------------
    Public Sub Dispose() Implements System.IDisposable.Dispose

        Me.Finalize()
        ' Finalize has already run in the line above, and this keeps the garbage collector from
        ' running it a second time when the object is collected.
        System.GC.SuppressFinalize(Me)

    End Sub
End Class
End Namespace
