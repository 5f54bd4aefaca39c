' Declares .NET wrappers for four COM classes, so that managed code can create them and call into
' them like ordinary objects. Each class is marked ComImport with a fixed Guid, and every member
' is an InternalCall stub with no body, so the runtime forwards each call to the underlying COM
' object. AutoSpecialVariablenClass hands out AutoSpecialEBaySync and AutoSpecialWebShopSync
' objects and offers Save. The printer-area class carries string settings, and the
' table-definition class exposes activation, maintenance and backup calls. Strings cross the
' boundary as BSTRs, and each member is reached through its DispId when called by late binding.
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices

Namespace BpNT

''' <summary>
''' Wraps the COM class with this Guid, so New creates the COM object through the runtime rather
''' than running managed code. The class has no state of its own, and every value read or written
''' here lives in the COM object.
''' </summary>
<ComImport()> _
<Guid("FAA9E6D9-2DAD-4E1B-899D-CCD4F3678DB2")> _
<ClassInterface(ClassInterfaceType.None)> _
<ComVisible(True)> _
Public Class AutoSpecialEBaySyncClass
    Implements IAutoSpecialEBaySync, AutoSpecialEBaySync

    ''' <summary>
    ''' The getter and setter share DispId 1 because IDispatch tells a property read from a write by
    ''' its invoke flags, not by the id. The text is passed on as a BSTR exactly as given, and this
    ''' wrapper does not check it for empty text or for a valid path.
    ''' </summary>
    <DispId(1)> _
    Public Overridable Property FileName() As <MarshalAs(UnmanagedType.BStr)> String Implements IAutoSpecialEBaySync.FileName
        <MethodImpl(MethodImplOptions.InternalCall), DispId(1)> _
        Get
        End Get
        <MethodImpl(MethodImplOptions.InternalCall), DispId(1)> _
        Set(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal value As String)
        End Set
    End Property

    ''' <summary>
    ''' The get and set accessors again share a single DispId, here 2. The value is stored and read
    ''' only by the COM object, so two wrapper references to the same COM instance see the same
    ''' caption.
    ''' </summary>
    <DispId(2)> _
    Public Overridable Property DisplayCaption() As <MarshalAs(UnmanagedType.BStr)> String Implements IAutoSpecialEBaySync.DisplayCaption
        <MethodImpl(MethodImplOptions.InternalCall), DispId(2)> _
        Get
        End Get
        <MethodImpl(MethodImplOptions.InternalCall), DispId(2)> _
        Set(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal value As String)
        End Set
    End Property

    ''' <summary>
    ''' The value is a free-form BSTR, and nothing here parses it or limits its length. Any format
    ''' it must follow is checked, if at all, by the COM object when the value is set or used.
    ''' </summary>
    <DispId(3)> _
    Public Overridable Property Parameter() As <MarshalAs(UnmanagedType.BStr)> String Implements IAutoSpecialEBaySync.Parameter
        <MethodImpl(MethodImplOptions.InternalCall), DispId(3)> _
        Get
        End Get
        <MethodImpl(MethodImplOptions.InternalCall), DispId(3)> _
        Set(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal value As String)
        End Set
    End Property

End Class

''' <summary>
''' Wraps a second COM class whose settings are all typed as strings and marshaled as BSTR,
''' including ones whose names suggest counts, flags or sizes. Because no member converts or
''' range-checks its value, code setting a numeric-looking setting must format it as text, and code
''' reading one must parse the string itself.
''' </summary>
<ComImport()> _
<ClassInterface(ClassInterfaceType.None)> _
<Guid("D1FC4088-6669-4144-9C1A-73FFC017F74E")> _
<ComVisible(True)> _
Public Class AutoSpecialPrinterAreaClass
    Implements IAutoSpecialPrinterArea, AutoSpecialPrinterArea

    ''' <summary>
    ''' DispIds for this class run without gaps from 301 up to 330. A new member added to the
    ''' wrapper must use the id the COM type library defines for it, because late-bound callers look
    ''' members up by that number.
    ''' </summary>
    <DispId(301)> _
    Public Overridable Property Collate() As <MarshalAs(UnmanagedType.BStr)> String Implements IAutoSpecialPrinterArea.Collate
        <MethodImpl(MethodImplOptions.InternalCall), DispId(301)> _
        Get
        End Get
        <MethodImpl(MethodImplOptions.InternalCall), DispId(301)> _
        Set(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal value As String)
        End Set
    End Property

    ''' <summary>
    ''' The value is handed to the COM object as a string with no interpretation here. Any
    ''' expression syntax it holds is evaluated, if at all, on the COM side.
    ''' </summary>
    <DispId(302)> _
    Public Overridable Property Condition() As <MarshalAs(UnmanagedType.BStr)> String Implements IAutoSpecialPrinterArea.Condition
        <MethodImpl(MethodImplOptions.InternalCall), DispId(302)> _
        Get
        End Get
        <MethodImpl(MethodImplOptions.InternalCall), DispId(302)> _
        Set(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal value As String)
        End Set
    End Property

    ''' <summary>
    ''' The getter returns a string, not an integer. For example, writing 2 means setting the text
    ''' "2", and reading it back yields whatever string the COM object reports.
    ''' </summary>
    <DispId(303)> _
    Public Overridable Property Copies() As <MarshalAs(UnmanagedType.BStr)> String Implements IAutoSpecialPrinterArea.Copies
        <MethodImpl(MethodImplOptions.InternalCall), DispId(303)> _
        Get
        End Get
        <MethodImpl(MethodImplOptions.InternalCall), DispId(303)> _
        Set(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal value As String)
        End Set
    End Property

    <DispId(304)> _
    Public Overridable Property Duplex() As <MarshalAs(UnmanagedType.BStr)> String Implements IAutoSpecialPrinterArea.Duplex
        <MethodImpl(MethodImplOptions.InternalCall), DispId(304)> _
        Get
        End Get
        <MethodImpl(MethodImplOptions.InternalCall), DispId(304)> _
        Set(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal value As String)
        End Set
    End Property

    <DispId(305)> _
    Public Overridable Property FitPage() As <MarshalAs(UnmanagedType.BStr)> String Implements IAutoSpecialPrinterArea.FitPage
        <MethodImpl(MethodImplOptions.InternalCall), DispId(305)> _
        Get
        End Get
        <MethodImpl(MethodImplOptions.InternalCall), DispId(305)> _
        Set(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal value As String)
        End Set
    End Property

    <DispId(306)> _
    Public Overridable Property ForcePaperFormat() As <MarshalAs(UnmanagedType.BStr)> String Implements IAutoSpecialPrinterArea.ForcePaperFormat
        <MethodImpl(MethodImplOptions.InternalCall), DispId(306)> _
        Get
        End Get
        <MethodImpl(MethodImplOptions.InternalCall), DispId(306)> _
        Set(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal value As String)
        End Set
    End Property

    ''' <summary>
    ''' The property named Name is distinct from DeviceName at 311. Each has its own DispId and is
    ''' stored separately by the COM object, so setting one does not change the other through this
    ''' wrapper.
    ''' </summary>
    <DispId(307)> _
    Public Overridable Property Name() As <MarshalAs(UnmanagedType.BStr)> String Implements IAutoSpecialPrinterArea.Name
        <MethodImpl(MethodImplOptions.InternalCall), DispId(307)> _
        Get
        End Get
        <MethodImpl(MethodImplOptions.InternalCall), DispId(307)> _
        Set(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal value As String)
        End Set
    End Property

    <DispId(308)> _
    Public Overridable Property SourceTray() As <MarshalAs(UnmanagedType.BStr)> String Implements IAutoSpecialPrinterArea.SourceTray
        <MethodImpl(MethodImplOptions.InternalCall), DispId(308)> _
        Get
        End Get
        <MethodImpl(MethodImplOptions.InternalCall), DispId(308)> _
        Set(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal value As String)
        End Set
    End Property

    <DispId(309)> _
    Public Overridable Property UsePhysicalPaper() As <MarshalAs(UnmanagedType.BStr)> String Implements IAutoSpecialPrinterArea.UsePhysicalPaper
        <MethodImpl(MethodImplOptions.InternalCall), DispId(309)> _
        Get
        End Get
        <MethodImpl(MethodImplOptions.InternalCall), DispId(309)> _
        Set(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal value As String)
        End Set
    End Property

    <DispId(310)> _
    Public Overridable Property ShowInPrintDialog() As <MarshalAs(UnmanagedType.BStr)> String Implements IAutoSpecialPrinterArea.ShowInPrintDialog
        <MethodImpl(MethodImplOptions.InternalCall), DispId(310)> _
        Get
        End Get
        <MethodImpl(MethodImplOptions.InternalCall), DispId(310)> _
        Set(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal value As String)
        End Set
    End Property

    <DispId(311)> _
    Public Overridable Property DeviceName() As <MarshalAs(UnmanagedType.BStr)> String Implements IAutoSpecialPrinterArea.DeviceName
        <MethodImpl(MethodImplOptions.InternalCall), DispId(311)> _
        Get
        End Get
        <MethodImpl(MethodImplOptions.InternalCall), DispId(311)> _
        Set(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal value As String)
        End Set
    End Property

    ''' <summary>
    ''' The value travels as a BSTR like every other member of this class. Whatever data it carries
    ''' must therefore already be encoded as text before it is set; this wrapper performs no
    ''' encoding or decoding.
    ''' </summary>
    <DispId(312)> _
    Public Overridable Property DeviceDevMode() As <MarshalAs(UnmanagedType.BStr)> String Implements IAutoSpecialPrinterArea.DeviceDevMode
        <MethodImpl(MethodImplOptions.InternalCall), DispId(312)> _
        Get
        End Get
        <MethodImpl(MethodImplOptions.InternalCall), DispId(312)> _
        Set(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal value As String)
        End Set
    End Property

    ''' <summary>
    ''' Treated the same way as DeviceDevMode at 312: the value is an opaque string passed straight
    ''' through to the COM object and returned unchanged by the wrapper's own code.
    ''' </summary>
    <DispId(313)> _
    Public Overridable Property DeviceExtraData() As <MarshalAs(UnmanagedType.BStr)> String Implements IAutoSpecialPrinterArea.DeviceExtraData
        <MethodImpl(MethodImplOptions.InternalCall), DispId(313)> _
        Get
        End Get
        <MethodImpl(MethodImplOptions.InternalCall), DispId(313)> _
        Set(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal value As String)
        End Set
    End Property

    <DispId(314)> _
    Public Overridable Property PaperFormat() As <MarshalAs(UnmanagedType.BStr)> String Implements IAutoSpecialPrinterArea.PaperFormat
        <MethodImpl(MethodImplOptions.InternalCall), DispId(314)> _
        Get
        End Get
        <MethodImpl(MethodImplOptions.InternalCall), DispId(314)> _
        Set(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal value As String)
        End Set
    End Property

    <DispId(315)> _
    Public Overridable Property PaperOrientation() As <MarshalAs(UnmanagedType.BStr)> String Implements IAutoSpecialPrinterArea.PaperOrientation
        <MethodImpl(MethodImplOptions.InternalCall), DispId(315)> _
        Get
        End Get
        <MethodImpl(MethodImplOptions.InternalCall), DispId(315)> _
        Set(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal value As String)
        End Set
    End Property

    ''' <summary>
    ''' The horizontal and vertical extents are separate properties, 316 and 317. Setting one leaves
    ''' the other as the COM object holds it, and the wrapper does not keep the two in step.
    ''' </summary>
    <DispId(316)> _
    Public Overridable Property PaperExtendHorizontal() As <MarshalAs(UnmanagedType.BStr)> String Implements IAutoSpecialPrinterArea.PaperExtendHorizontal
        <MethodImpl(MethodImplOptions.InternalCall), DispId(316)> _
        Get
        End Get
        <MethodImpl(MethodImplOptions.InternalCall), DispId(316)> _
        Set(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal value As String)
        End Set
    End Property

    <DispId(317)> _
    Public Overridable Property PaperExtendVertical() As <MarshalAs(UnmanagedType.BStr)> String Implements IAutoSpecialPrinterArea.PaperExtendVertical
        <MethodImpl(MethodImplOptions.InternalCall), DispId(317)> _
        Get
        End Get
        <MethodImpl(MethodImplOptions.InternalCall), DispId(317)> _
        Set(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal value As String)
        End Set
    End Property

    ''' <summary>
    ''' The four printable-area members at DispIds 318 to 321 split extent and offset on each axis
    ''' into separate strings. Each must be written on its own, and the wrapper does not combine
    ''' them.
    ''' </summary>
    <DispId(318)> _
    Public Overridable Property PaperPrintableAreaExtentHorizontal() As <MarshalAs(UnmanagedType.BStr)> String Implements IAutoSpecialPrinterArea.PaperPrintableAreaExtentHorizontal
        <MethodImpl(MethodImplOptions.InternalCall), DispId(318)> _
        Get
        End Get
        <MethodImpl(MethodImplOptions.InternalCall), DispId(318)> _
        Set(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal value As String)
        End Set
    End Property

    <DispId(319)> _
    Public Overridable Property PaperPrintableAreaExtentVertical() As <MarshalAs(UnmanagedType.BStr)> String Implements IAutoSpecialPrinterArea.PaperPrintableAreaExtentVertical
        <MethodImpl(MethodImplOptions.InternalCall), DispId(319)> _
        Get
        End Get
        <MethodImpl(MethodImplOptions.InternalCall), DispId(319)> _
        Set(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal value As String)
        End Set
    End Property

    <DispId(320)> _
    Public Overridable Property PaperPrintableAreaOffsetHorizontal() As <MarshalAs(UnmanagedType.BStr)> String Implements IAutoSpecialPrinterArea.PaperPrintableAreaOffsetHorizontal
        <MethodImpl(MethodImplOptions.InternalCall), DispId(320)> _
        Get
        End Get
        <MethodImpl(MethodImplOptions.InternalCall), DispId(320)> _
        Set(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal value As String)
        End Set
    End Property

    <DispId(321)> _
    Public Overridable Property PaperPrintableAreaOffsetVertical() As <MarshalAs(UnmanagedType.BStr)> String Implements IAutoSpecialPrinterArea.PaperPrintableAreaOffsetVertical
        <MethodImpl(MethodImplOptions.InternalCall), DispId(321)> _
        Get
        End Get
        <MethodImpl(MethodImplOptions.InternalCall), DispId(321)> _
        Set(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal value As String)
        End Set
    End Property

    ''' <summary>
    ''' Starts the group of layout settings at DispIds 322 to 330, which pair an X and a Y variant
    ''' of count, distance, offset and size. Each value is an independent string, so a caller that
    ''' changes a grid in both directions must set both the X and the Y members.
    ''' </summary>
    <DispId(322)> _
    Public Overridable Property LayoutPrintOrder() As <MarshalAs(UnmanagedType.BStr)> String Implements IAutoSpecialPrinterArea.LayoutPrintOrder
        <MethodImpl(MethodImplOptions.InternalCall), DispId(322)> _
        Get
        End Get
        <MethodImpl(MethodImplOptions.InternalCall), DispId(322)> _
        Set(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal value As String)
        End Set
    End Property

    ''' <summary>
    ''' The count is held as text. For example, a caller wanting three across sets "3" and must
    ''' convert it with its own parsing when reading it back.
    ''' </summary>
    <DispId(323)> _
    Public Overridable Property LayoutXCount() As <MarshalAs(UnmanagedType.BStr)> String Implements IAutoSpecialPrinterArea.LayoutXCount
        <MethodImpl(MethodImplOptions.InternalCall), DispId(323)> _
        Get
        End Get
        <MethodImpl(MethodImplOptions.InternalCall), DispId(323)> _
        Set(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal value As String)
        End Set
    End Property

    <DispId(324)> _
    Public Overridable Property LayoutXDistance() As <MarshalAs(UnmanagedType.BStr)> String Implements IAutoSpecialPrinterArea.LayoutXDistance
        <MethodImpl(MethodImplOptions.InternalCall), DispId(324)> _
        Get
        End Get
        <MethodImpl(MethodImplOptions.InternalCall), DispId(324)> _
        Set(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal value As String)
        End Set
    End Property

    <DispId(325)> _
    Public Overridable Property LayoutXOffset() As <MarshalAs(UnmanagedType.BStr)> String Implements IAutoSpecialPrinterArea.LayoutXOffset
        <MethodImpl(MethodImplOptions.InternalCall), DispId(325)> _
        Get
        End Get
        <MethodImpl(MethodImplOptions.InternalCall), DispId(325)> _
        Set(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal value As String)
        End Set
    End Property

    <DispId(326)> _
    Public Overridable Property LayoutXSize() As <MarshalAs(UnmanagedType.BStr)> String Implements IAutoSpecialPrinterArea.LayoutXSize
        <MethodImpl(MethodImplOptions.InternalCall), DispId(326)> _
        Get
        End Get
        <MethodImpl(MethodImplOptions.InternalCall), DispId(326)> _
        Set(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal value As String)
        End Set
    End Property

    <DispId(327)> _
    Public Overridable Property LayoutYCount() As <MarshalAs(UnmanagedType.BStr)> String Implements IAutoSpecialPrinterArea.LayoutYCount
        <MethodImpl(MethodImplOptions.InternalCall), DispId(327)> _
        Get
        End Get
        <MethodImpl(MethodImplOptions.InternalCall), DispId(327)> _
        Set(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal value As String)
        End Set
    End Property

    <DispId(328)> _
    Public Overridable Property LayoutYDistance() As <MarshalAs(UnmanagedType.BStr)> String Implements IAutoSpecialPrinterArea.LayoutYDistance
        <MethodImpl(MethodImplOptions.InternalCall), DispId(328)> _
        Get
        End Get
        <MethodImpl(MethodImplOptions.InternalCall), DispId(328)> _
        Set(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal value As String)
        End Set
    End Property

    <DispId(329)> _
    Public Overridable Property LayoutYOffset() As <MarshalAs(UnmanagedType.BStr)> String Implements IAutoSpecialPrinterArea.LayoutYOffset
        <MethodImpl(MethodImplOptions.InternalCall), DispId(329)> _
        Get
        End Get
        <MethodImpl(MethodImplOptions.InternalCall), DispId(329)> _
        Set(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal value As String)
        End Set
    End Property

    ''' <summary>
    ''' This is the last member of the class, at DispId 330, and it completes the X/Y pairs that
    ''' begin at 323.
    ''' </summary>
    <DispId(330)> _
    Public Overridable Property LayoutYSize() As <MarshalAs(UnmanagedType.BStr)> String Implements IAutoSpecialPrinterArea.LayoutYSize
        <MethodImpl(MethodImplOptions.InternalCall), DispId(330)> _
        Get
        End Get
        <MethodImpl(MethodImplOptions.InternalCall), DispId(330)> _
        Set(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal value As String)
        End Set
    End Property

End Class

''' <summary>
''' Wraps a third COM class whose members are methods and read-only properties rather than string
''' settings. Its DispIds also start at 301, which does not clash with the printer-area class
''' because dispatch ids are scoped to their own interface.
''' </summary>
<ComImport()> _
<ClassInterface(ClassInterfaceType.None)> _
<Guid("E5BAC842-09E3-447C-87D6-2336D0602292")> _
<ComVisible(True)> _
Public Class AutoSpecialTableDefinitionClass
    Implements IAutoSpecialTableDefinition, AutoSpecialTableDefinition

    ''' <summary>
    ''' Takes three BSTR arguments marked In, so the COM side receives copies and cannot hand
    ''' changed values back through them. The Integer result is returned as is, and its meaning is
    ''' defined by the COM object, not by this wrapper.
    ''' </summary>
    <MethodImpl(MethodImplOptions.InternalCall), DispId(301)> _
    Public Overridable Function ActivateExtendedFkt(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal FirmenName As String, <[In](), MarshalAs(UnmanagedType.BStr)> ByVal Postleitzahl As String, <[In](), MarshalAs(UnmanagedType.BStr)> ByVal Key As String) As Integer Implements IAutoSpecialTableDefinition.ActivateExtendedFkt
    End Function

    ''' <summary>
    ''' Enter selects the direction of the call, and TimeOutSec is a count of seconds passed through
    ''' as an Integer. The Boolean result comes from the COM object; this wrapper neither retries
    ''' nor waits on its own.
    ''' </summary>
    <MethodImpl(MethodImplOptions.InternalCall), DispId(302)> _
    Public Overridable Function MaintenanceMode(<[In]()> ByVal Enter As Boolean, <[In](), MarshalAs(UnmanagedType.BStr)> ByVal Info As String, <[In]()> ByVal TimeOutSec As Integer) As Boolean Implements IAutoSpecialTableDefinition.MaintenanceMode
    End Function

    ''' <summary>
    ''' This property is read-only and has no setter. The COM date value is converted by the runtime
    ''' into a .NET Date on each read, so every read asks the COM object again rather than returning
    ''' a cached value.
    ''' </summary>
    <DispId(303)> _
    Public Overridable ReadOnly Property LastAutoBackup() As Date Implements IAutoSpecialTableDefinition.LastAutoBackup
        <MethodImpl(MethodImplOptions.InternalCall), DispId(303)> _
        Get
        End Get
    End Property

    ''' <summary>
    ''' The Integer result is marshaled as a COM error code (UnmanagedType.Error), so a code the COM
    ''' method returns arrives as a plain number for the caller to inspect. An exception is raised
    ''' only if the call itself fails.
    ''' </summary>
    <MethodImpl(MethodImplOptions.InternalCall), DispId(304)> _
    Public Overridable Function StartAutoBackup() As <MarshalAs(UnmanagedType.Error)> Integer Implements IAutoSpecialTableDefinition.StartAutoBackup
    End Function

    ''' <summary>
    ''' This is a read-only flag that can be polled after StartAutoBackup. Each read queries the COM
    ''' object, so its value can change between two reads.
    ''' </summary>
    <DispId(305)> _
    Public Overridable ReadOnly Property InAutoBackup() As Boolean Implements IAutoSpecialTableDefinition.InAutoBackup
        <MethodImpl(MethodImplOptions.InternalCall), DispId(305)> _
        Get
        End Get
    End Property

End Class

''' <summary>
''' Wraps the COM class that serves as the entry point to the sync settings objects. Callers get the
''' EBaySync and WebShopSync objects from it and call Save on it; the wrapper itself keeps no list
''' or cache of those objects.
''' </summary>
<ComImport()> _
<Guid("E376B34A-55EF-4122-BDFD-3FE21CCE2324")> _
<ClassInterface(ClassInterfaceType.None)> _
<ComVisible(True)> _
Public Class AutoSpecialVariablenClass
    Implements IAutoSpecialVariablen, AutoSpecialVariablen

    ''' <summary>
    ''' The result is marshaled as a COM interface pointer and wrapped in a runtime callable wrapper
    ''' typed as AutoSpecialEBaySync. Its FileName, DisplayCaption and Parameter members are
    ''' declared in the first class of this file.
    ''' </summary>
    <MethodImpl(MethodImplOptions.InternalCall), DispId(1)> _
    Public Overridable Function EbaySync() As <MarshalAs(UnmanagedType.Interface)> AutoSpecialEBaySync Implements IAutoSpecialVariablen.EbaySync
    End Function

    ''' <summary>
    ''' This method works like EbaySync at DispId 1, except that it returns an
    ''' AutoSpecialWebShopSync interface. The result is wrapped by the runtime and is not cached by
    ''' this class.
    ''' </summary>
    <MethodImpl(MethodImplOptions.InternalCall), DispId(2)> _
    Public Overridable Function WebShopSync() As <MarshalAs(UnmanagedType.Interface)> AutoSpecialWebShopSync Implements IAutoSpecialVariablen.WebShopSync
    End Function

    ''' <summary>
    ''' Takes no arguments and returns nothing, so a failure surfaces only as an exception from the
    ''' runtime when the COM call reports an error.
    ''' </summary>
    <MethodImpl(MethodImplOptions.InternalCall), DispId(3)> _
    Public Overridable Sub Save() Implements IAutoSpecialVariablen.Save
    End Sub

End Class

End Namespace
