' Declares managed wrappers for a set of COM classes in the BpNT namespace, so .NET code can
' create or receive these objects and call their members. Each class is marked ComImport with a
' fixed Guid and implements one or more interfaces. Each member is declared InternalCall with an
' empty body, so the runtime forwards every call to the underlying COM object and no managed code
' runs. The DispId attributes match the dispatch identifiers of the implemented interfaces, so
' calls made through those interfaces and late-bound IDispatch calls reach the same member. The
' classes share no managed state; all state lives in the COM objects.
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices

Namespace BpNT

'==============================================================================
'
' AutoIndices
'
'==============================================================================
<ComImport(), GuidAttribute("E82DA387-AEBA-11D2-B965-004005232B30"), ClassInterfaceAttribute(ClassInterfaceType.None), ComVisible(True)> Public Class AutoIndicesClass
   Implements BpNT.IAutoIndices
   Implements BpNT.AutoIndices
   Implements System.Collections.IEnumerable
   ''' <summary>
   ''' DispId -4 is the standard new-enumerator identifier, and FRestricted hides it from
   ''' type-library browsers. The custom marshaler adapts the COM enumerator returned by the object
   ''' to a managed IEnumerator, which lets For Each loop over the collection.
   ''' </summary>
   <MethodImpl(MethodImplOptions.InternalCall), DispId(-4), TypeLibFunc(TypeLibFuncFlags.FRestricted)>
   Public Overridable Function GetEnumerator() As <MarshalAs(UnmanagedType.CustomMarshaler, MarshalType:="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")> System.Collections.IEnumerator Implements IAutoIndices.GetEnumerator, System.Collections.IEnumerable.GetEnumerator
   End Function
   ''' <summary>
   ''' The property and its getter carry the same DispId, so a late-bound read of Count reaches the
   ''' same member as a call through IAutoIndices.
   ''' </summary>
   <DispId(1)>
   Public Overridable ReadOnly Property Count As Integer Implements IAutoIndices.Count
      <MethodImpl(MethodImplOptions.InternalCall), DispId(1)>
      Get
      End Get
   End Property
   ''' <summary>
   ''' The value crosses as a COM interface pointer. The shown code does not define what it holds
   ''' before enumeration starts or after it ends.
   ''' </summary>
   <DispId(4)>
   Public Overridable ReadOnly Property Current As <MarshalAs(UnmanagedType.Interface)> AutoIndex Implements IAutoIndices.Current
      <MethodImpl(MethodImplOptions.InternalCall), DispId(4)>
      Get
      End Get
   End Property
   ''' <summary>
   ''' DispId 0 makes Item the default member, so a late-bound caller can write indices("x") instead
   ''' of indices.Item("x"). The name is passed in as a BSTR, and the result comes back as an
   ''' AutoIndex interface pointer.
   ''' </summary>
   <DispId(0)>
   Public Overridable ReadOnly Property Item(<[In], MarshalAs(UnmanagedType.BStr)> Name As String) As <MarshalAs(UnmanagedType.Interface)> AutoIndex Implements AutoIndices.Item
      <MethodImpl(MethodImplOptions.InternalCall), DispId(0)>
      Get
      End Get
   End Property
End Class

'==============================================================================
'
' AutoLagerAbgang
'
'==============================================================================
<ComImport(), GuidAttribute("8CC0DBC9-0898-4C5E-BDF3-881FD688831A"), ClassInterfaceAttribute(ClassInterfaceType.None), ComVisible(True)> Public Class AutoLagerAbgangClass
   Implements BpNT.IAutoLagerAbgang
   Implements BpNT.AutoLagerAbgang
   ''' <summary>
   ''' Takes no arguments, so any input must already be set through LagerNr and Menge before calling
   ''' Execute.
   ''' </summary>
   <MethodImpl(MethodImplOptions.InternalCall), DispId(1)>
   Public Overridable Sub Execute() Implements IAutoLagerAbgang.Execute
   End Sub
   ''' <summary>
   ''' The string crosses as a BSTR in both directions. The getter and setter share DispId 2, so
   ''' late-bound reads and writes address one property.
   ''' </summary>
   <DispId(2)>
   Public Overridable Property LagerNr As <MarshalAs(UnmanagedType.BStr)> String Implements IAutoLagerAbgang.LagerNr
      <MethodImpl(MethodImplOptions.InternalCall), DispId(2)>
      Get
      End Get
      <MethodImpl(MethodImplOptions.InternalCall), DispId(2)>
      Set(<[In], MarshalAs(UnmanagedType.BStr)> value As String)
      End Set
   End Property
   ''' <summary>
   ''' A Double travels by value as an 8-byte floating-point number. The shown code places no range
   ''' check on it.
   ''' </summary>
   <DispId(3)>
   Public Overridable Property Menge As Double Implements IAutoLagerAbgang.Menge
      <MethodImpl(MethodImplOptions.InternalCall), DispId(3)>
      Get
      End Get
      <MethodImpl(MethodImplOptions.InternalCall), DispId(3)>
      Set(<[In]> value As Double)
      End Set
   End Property
End Class

'==============================================================================
'
' AutoNestedDataSetInfos
'
'==============================================================================
<ComImport(), GuidAttribute("DEED36D6-2EB5-11D3-BA03-004005232B30"), ClassInterfaceAttribute(ClassInterfaceType.None), ComVisible(True)> Public Class AutoNestedDataSetInfosClass
   Implements BpNT.IAutoNestedDataSetInfos
   Implements BpNT.AutoNestedDataSetInfos
   Implements System.Collections.IEnumerable
   ''' <summary>
   ''' Uses the same enumerator marshaling as AutoIndicesClass, so For Each works here too. This
   ''' class exposes no Item or Current member, so enumeration and Count are its only ways in.
   ''' </summary>
   <MethodImpl(MethodImplOptions.InternalCall), DispId(-4), TypeLibFunc(TypeLibFuncFlags.FRestricted)>
   Public Overridable Function GetEnumerator() As <MarshalAs(UnmanagedType.CustomMarshaler, MarshalType:="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")> System.Collections.IEnumerator Implements IAutoNestedDataSetInfos.GetEnumerator, System.Collections.IEnumerable.GetEnumerator
   End Function
   ''' <summary>
   ''' A read-only count. The shown code offers no setter and no way to add items.
   ''' </summary>
   <DispId(1)>
   Public Overridable ReadOnly Property Count As Integer Implements IAutoNestedDataSetInfos.Count
      <MethodImpl(MethodImplOptions.InternalCall), DispId(1)>
      Get
      End Get
   End Property
End Class

'==============================================================================
'
' AutoRunningInstance
'
'==============================================================================
<ComImport(), TypeLibType(TypeLibTypeFlags.FCanCreate), ClassInterfaceAttribute(ClassInterfaceType.None), GuidAttribute("E7D4DEC3-5FD7-11D5-B092-00C026283F7F"), ComVisible(True)> Public Class AutoRunningInstanceClass
   Implements BpNT.IAutoRunningInstance
   Implements BpNT.AutoRunningInstance
   ''' <summary>
   ''' FCanCreate on the class marks it as creatable with New. The other classes here lack that
   ''' flag. DataObject is passed as a raw IUnknown pointer, and Effect as a 32-bit integer, both
   ''' input only.
   ''' </summary>
   <MethodImpl(MethodImplOptions.InternalCall), DispId(1)>
   Public Overridable Sub PerformDrop(<[In], MarshalAs(UnmanagedType.IUnknown)> DataObject As Object, <[In]> Effect As Integer) Implements IAutoRunningInstance.PerformDrop
   End Sub
End Class

'==============================================================================
'
' AutoSeriennummern
'
'==============================================================================
<ComImport(), GuidAttribute("155A2F32-DC5B-412D-8BCD-3F537770F5BC"), ClassInterfaceAttribute(ClassInterfaceType.None), ComVisible(True)> Public Class AutoSeriennummernClass
   Implements BpNT.IAutoSeriennummern
   Implements BpNT.AutoSeriennummern
   ''' <summary>
   ''' Takes a flag and returns a BSTR. The meaning of the returned text is not defined by the shown
   ''' code.
   ''' </summary>
   <MethodImpl(MethodImplOptions.InternalCall), DispId(1)>
   Public Overridable Function CheckupDuplicates(<[In]> DeleteDuplicates As Boolean) As <MarshalAs(UnmanagedType.BStr)> String Implements IAutoSeriennummern.CheckupDuplicates
   End Function
   ''' <summary>
   ''' Sends the number as a BSTR and returns a 32-bit integer. Which value that integer holds is
   ''' set by the COM object.
   ''' </summary>
   <MethodImpl(MethodImplOptions.InternalCall), DispId(2)>
   Public Overridable Function Add(<[In], MarshalAs(UnmanagedType.BStr)> Number As String) As Integer Implements IAutoSeriennummern.Add
   End Function
   ''' <summary>
   ''' Index is a 32-bit integer passed by value. The shown code does not define its base or bounds.
   ''' </summary>
   <MethodImpl(MethodImplOptions.InternalCall), DispId(3)>
   Public Overridable Sub Delete(<[In]> Index As Integer) Implements IAutoSeriennummern.Delete
   End Sub
   ''' <summary>
   ''' Unlike the Count properties of the other collection classes, this Count is a method with
   ''' DispId 4. Late-bound callers must invoke it as a method, not read it as a property.
   ''' </summary>
   <MethodImpl(MethodImplOptions.InternalCall), DispId(4)>
   Public Overridable Function Count() As Integer Implements IAutoSeriennummern.Count
   End Function
   ''' <summary>
   ''' The parameter is named Count but is passed as a single integer position. It returns the entry
   ''' at that position as a BSTR.
   ''' </summary>
   <MethodImpl(MethodImplOptions.InternalCall), DispId(5)>
   Public Overridable Function NrAtPos(<[In]> Count As Integer) As <MarshalAs(UnmanagedType.BStr)> String Implements IAutoSeriennummern.NrAtPos
   End Function
   ''' <summary>
   ''' Both flags are independent Booleans marshaled by value. The name Pack is used for both the
   ''' method and its second parameter, so that parameter hides the method's name inside its own
   ''' scope.
   ''' </summary>
   <MethodImpl(MethodImplOptions.InternalCall), DispId(6)>
   Public Overridable Sub Pack(<[In]> Sort As Boolean, <[In]> Pack As Boolean) Implements IAutoSeriennummern.Pack
   End Sub
   ''' <summary>
   ''' Has no parameters and no return value.
   ''' </summary>
   <MethodImpl(MethodImplOptions.InternalCall), DispId(7)>
   Public Overridable Sub Clear() Implements IAutoSeriennummern.Clear
   End Sub
End Class

'==============================================================================
'
' AutoSpecialAdrSpezPr
'
'==============================================================================
<ComImport(), GuidAttribute("F1D81D74-1141-43F2-8E34-DFB5D410ABD4"), ClassInterfaceAttribute(ClassInterfaceType.None), ComVisible(True)> Public Class AutoSpecialAdrSpezPrClass
   Implements BpNT.IAutoSpecialAdrSpezPr
   Implements BpNT.AutoSpecialAdrSpezPr
   ''' <summary>
   ''' DispIds for this class start at 301, so its properties run from 309 to 315. Any change must
   ''' keep these values in step with IAutoSpecialAdrSpezPr. The article number goes in as a BSTR,
   ''' and the result comes back as a Double.
   ''' </summary>
   <MethodImpl(MethodImplOptions.InternalCall), DispId(301)>
   Public Overridable Function GetPreis(<[In], MarshalAs(UnmanagedType.BStr)> aArtNr As String) As Double Implements IAutoSpecialAdrSpezPr.GetPreis
   End Function
   ''' <summary>
   ''' AdrNr, Menge, Einheit, Datum, AdrRab, Waehrung and InklSteuer are separate read-write
   ''' properties with no managed code of their own. Setting them has no visible effect until the
   ''' COM object reads them.
   ''' </summary>
   <DispId(309)>
   Public Overridable Property AdrNr As <MarshalAs(UnmanagedType.BStr)> String Implements IAutoSpecialAdrSpezPr.AdrNr
      <MethodImpl(MethodImplOptions.InternalCall), DispId(309)>
      Get
      End Get
      <MethodImpl(MethodImplOptions.InternalCall), DispId(309)>
      Set(<[In], MarshalAs(UnmanagedType.BStr)> value As String)
      End Set
   End Property
   <DispId(310)>
   Public Overridable Property Menge As Double Implements IAutoSpecialAdrSpezPr.Menge
      <MethodImpl(MethodImplOptions.InternalCall), DispId(310)>
      Get
      End Get
      <MethodImpl(MethodImplOptions.InternalCall), DispId(310)>
      Set(<[In]> value As Double)
      End Set
   End Property
   <DispId(311)>
   Public Overridable Property Einheit As <MarshalAs(UnmanagedType.BStr)> String Implements IAutoSpecialAdrSpezPr.Einheit
      <MethodImpl(MethodImplOptions.InternalCall), DispId(311)>
      Get
      End Get
      <MethodImpl(MethodImplOptions.InternalCall), DispId(311)>
      Set(<[In], MarshalAs(UnmanagedType.BStr)> value As String)
      End Set
   End Property
   ''' <summary>
   ''' The Date value is marshaled as a COM DATE, which is an OLE Automation double. Values outside
   ''' the range that DATE can represent cannot cross the boundary.
   ''' </summary>
   <DispId(312)>
   Public Overridable Property Datum As Date Implements IAutoSpecialAdrSpezPr.Datum
      <MethodImpl(MethodImplOptions.InternalCall), DispId(312)>
      Get
      End Get
      <MethodImpl(MethodImplOptions.InternalCall), DispId(312)>
      Set(<[In]> value As Date)
      End Set
   End Property
   <DispId(313)>
   Public Overridable Property AdrRab As Double Implements IAutoSpecialAdrSpezPr.AdrRab
      <MethodImpl(MethodImplOptions.InternalCall), DispId(313)>
      Get
      End Get
      <MethodImpl(MethodImplOptions.InternalCall), DispId(313)>
      Set(<[In]> value As Double)
      End Set
   End Property
   <DispId(314)>
   Public Overridable Property Waehrung As <MarshalAs(UnmanagedType.BStr)> String Implements IAutoSpecialAdrSpezPr.Waehrung
      <MethodImpl(MethodImplOptions.InternalCall), DispId(314)>
      Get
      End Get
      <MethodImpl(MethodImplOptions.InternalCall), DispId(314)>
      Set(<[In], MarshalAs(UnmanagedType.BStr)> value As String)
      End Set
   End Property
   ''' <summary>
   ''' By default the Boolean crosses a COM interface as VARIANT_BOOL, which is -1 for True and 0
   ''' for False.
   ''' </summary>
   <DispId(315)>
   Public Overridable Property InklSteuer As Boolean Implements IAutoSpecialAdrSpezPr.InklSteuer
      <MethodImpl(MethodImplOptions.InternalCall), DispId(315)>
      Get
      End Get
      <MethodImpl(MethodImplOptions.InternalCall), DispId(315)>
      Set(<[In]> value As Boolean)
      End Set
   End Property
End Class

'==============================================================================
'
' AutoSpecialDebug
'
'==============================================================================
<ComImport(), GuidAttribute("F9B5258B-DBE6-4C9C-BA5B-1EEEFB04B80C"), ClassInterfaceAttribute(ClassInterfaceType.None), ComVisible(True)> Public Class AutoSpecialDebugClass
   Implements BpNT.IAutoSpecialDebug
   Implements BpNT.AutoSpecialDebug
   ''' <summary>
   ''' Hidden from type-library browsers by FHidden. It returns an unsigned 32-bit integer, so
   ''' callers storing the result in a signed Integer must handle values above Int32.MaxValue.
   ''' </summary>
   <MethodImpl(MethodImplOptions.InternalCall), TypeLibFunc(TypeLibFuncFlags.FHidden), DispId(1)>
   Public Overridable Function GetAppProcessId() As UInteger Implements IAutoSpecialDebug.GetAppProcessId
   End Function
   ''' <summary>
   ''' Name is marshaled as a VARIANT, so callers may pass any value that converts to one, not only
   ''' a string.
   ''' </summary>
   <MethodImpl(MethodImplOptions.InternalCall), TypeLibFunc(TypeLibFuncFlags.FHidden), DispId(2)>
   Public Overridable Function HatExtension(<[In], MarshalAs(UnmanagedType.Struct)> Name As Object) As Boolean Implements IAutoSpecialDebug.HatExtension
   End Function
   ''' <summary>
   ''' Takes an integer and returns a BSTR. The valid range of Value is not defined by the shown
   ''' code.
   ''' </summary>
   <MethodImpl(MethodImplOptions.InternalCall), DispId(3), TypeLibFunc(TypeLibFuncFlags.FHidden)>
   Public Overridable Function ExtensionName(<[In]> Value As Integer) As <MarshalAs(UnmanagedType.BStr)> String Implements IAutoSpecialDebug.ExtensionName
   End Function
   ''' <summary>
   ''' Flags and HilfeKz are marshaled as VARIANTs, while the two text arguments are BSTRs. The
   ''' 32-bit return value is passed through unchanged. Unlike the three members above, this one is
   ''' not hidden.
   ''' </summary>
   <MethodImpl(MethodImplOptions.InternalCall), DispId(4)>
   Public Overridable Function MMeld(<[In], MarshalAs(UnmanagedType.Struct)> Flags As Object, <[In], MarshalAs(UnmanagedType.BStr)> MeldString As String, <[In], MarshalAs(UnmanagedType.Struct)> HilfeKz As Object, <[In], MarshalAs(UnmanagedType.BStr)> HilfeKeyWord As String) As Integer Implements IAutoSpecialDebug.MMeld
   End Function
End Class

'==============================================================================
'
' AutoSpecialDrucken
'
'==============================================================================
<ComImport(), ClassInterfaceAttribute(ClassInterfaceType.None), GuidAttribute("4543C7CA-17D7-42D2-838D-308C5D03AF26"), ComVisible(True)> Public Class AutoSpecialDruckenClass
   Implements BpNT.IAutoDrucken
   Implements BpNT.AutoSpecialDrucken
   ''' <summary>
   ''' The class implements IAutoDrucken, and OpenLayoutGroup is bound to
   ''' IAutoDrucken.OpenLayoutGroup with DispId 201. Both strings go in as BSTRs, and the call
   ''' returns an AutoDruckenLayoutGroup interface pointer.
   ''' </summary>
   <MethodImpl(MethodImplOptions.InternalCall), DispId(201)>
   Public Overridable Function OpenLayoutGroup(<[In], MarshalAs(UnmanagedType.BStr)> aModul As String, <[In], MarshalAs(UnmanagedType.BStr)> aGroup As String) As <MarshalAs(UnmanagedType.Interface)> BpNT.AutoDruckenLayoutGroup Implements IAutoDrucken.OpenLayoutGroup
   End Function
End Class

End Namespace
