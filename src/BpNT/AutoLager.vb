' Declares the .NET view of COM automation interfaces for fields, indexes, index descriptions,
' images and the Lager objects, so managed code can call into the native object model. Each
' interface is a dual, non-extensible COM import identified by its GUID. Every member carries a
' fixed DispId for late-bound callers, and the declaration order sets the vtable slot used by
' early-bound calls. Reordering, inserting or renumbering members therefore sends calls to the
' wrong native function. The collection interfaces all use one enumeration pattern: a Count
' property plus a restricted enumerator that For Each can consume.
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices
Namespace BpNT
''' <summary>
''' A collection contract: Count at DispId 1 plus a standard COM enumerator, so callers can size or
''' iterate it without knowing the item type.
''' </summary>
<ComImport, Guid("E82DA380-AEBA-11D2-B965-004005232B30"), TypeLibType(TypeLibTypeFlags.FDual Or TypeLibTypeFlags.FNonExtensible), ComVisible(True)> Public Interface IAutoFields
	Inherits IAutoBase
	Inherits System.Collections.IEnumerable

	<DispId(1)> ReadOnly Property Count() As Integer
	''' <summary>
	''' DispId -4 is the standard COM new-enumerator id. The custom marshaler wraps the returned
	''' IEnumVARIANT as an IEnumerator so For Each works. FRestricted hides the member from
	''' type-library browsers, and the assembly string must resolve at runtime for the marshaler to
	''' load.
	''' </summary>
	<MethodImpl(MethodImplOptions.InternalCall), DispId(-4), TypeLibFunc(TypeLibFuncFlags.FRestricted)> Overloads Function GetEnumerator() As <MarshalAs(UnmanagedType.CustomMarshaler, MarshalType:="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")> System.Collections.IEnumerator
End Interface

''' <summary>
''' One live index, exposing its name and the fields it is built from.
''' </summary>
<ComImport, TypeLibType(TypeLibTypeFlags.FDual Or TypeLibTypeFlags.FNonExtensible), Guid("20319AA0-A702-11D2-B95E-004005232B30"), ComVisible(True)> Public Interface IAutoIndex
	Inherits IAutoBase

	<DispId(1)> ReadOnly Property Name() As <MarshalAs(UnmanagedType.BStr)> String
	<DispId(3)> ReadOnly Property IndexFields() As <MarshalAs(UnmanagedType.Interface)> AutoIndexFields
	''' <summary>
	''' Takes no arguments, so which index is selected comes only from the object it is called on.
	''' </summary>
	<MethodImpl(MethodImplOptions.InternalCall), DispId(4)> Sub [Select]()
End Interface

''' <summary>
''' Same Count and enumerator pattern as the other collections. It adds Current, so callers can read
''' one index without enumerating.
''' </summary>
<ComImport, TypeLibType(TypeLibTypeFlags.FDual Or TypeLibTypeFlags.FNonExtensible), Guid("E82DA385-AEBA-11D2-B965-004005232B30"), ComVisible(True)> Public Interface IAutoIndices
	Inherits IAutoBase
	Inherits System.Collections.IEnumerable

	<DispId(1)> ReadOnly Property Count() As Integer
	<MethodImpl(MethodImplOptions.InternalCall), DispId(-4), TypeLibFunc(TypeLibFuncFlags.FRestricted)> Overloads Function GetEnumerator() As <MarshalAs(UnmanagedType.CustomMarshaler, MarshalType:="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")> System.Collections.IEnumerator
	''' <summary>
	''' Returned as a plain interface pointer, which the runtime wraps as a managed object.
	''' </summary>
	<DispId(4)> ReadOnly Property Current() As <MarshalAs(UnmanagedType.Interface)> AutoIndex
End Interface

''' <summary>
''' Enumerable collection of index field descriptions, using the same Count and
''' restricted-enumerator pattern.
''' </summary>
<ComImport, TypeLibType(TypeLibTypeFlags.FDual Or TypeLibTypeFlags.FNonExtensible), Guid("DEED36E0-2EB5-11D3-BA03-004005232B30"), ComVisible(True)> Public Interface IAutoIndexFieldInfos
	Inherits IAutoBase
	Inherits System.Collections.IEnumerable

	<DispId(1)> ReadOnly Property Count() As Integer
	<MethodImpl(MethodImplOptions.InternalCall), DispId(-4), TypeLibFunc(TypeLibFuncFlags.FRestricted)> Overloads Function GetEnumerator() As <MarshalAs(UnmanagedType.CustomMarshaler, MarshalType:="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")> System.Collections.IEnumerator
End Interface

''' <summary>
''' Descriptive counterpart of IAutoIndex: Name and IndexFields plus an Info string. It has no
''' Select, so it can only be read and cannot change the active index.
''' </summary>
<ComImport, TypeLibType(TypeLibTypeFlags.FDual Or TypeLibTypeFlags.FNonExtensible), Guid("DEED36D8-2EB5-11D3-BA03-004005232B30"), ComVisible(True)> Public Interface IAutoIndexInfo
	Inherits IAutoBase
	<DispId(1)> ReadOnly Property Name() As <MarshalAs(UnmanagedType.BStr)> String
	<DispId(2)> ReadOnly Property IndexFields() As <MarshalAs(UnmanagedType.Interface)> AutoIndexFieldInfos
	<DispId(3)> ReadOnly Property Info() As <MarshalAs(UnmanagedType.BStr)> String
End Interface

''' <summary>
''' Iterable set of index descriptions; Count is read at DispId 1 before or instead of enumerating.
''' </summary>
<ComImport, TypeLibType(TypeLibTypeFlags.FDual Or TypeLibTypeFlags.FNonExtensible), Guid("DEED36DC-2EB5-11D3-BA03-004005232B30"), ComVisible(True)> Public Interface IAutoIndexInfos
	Inherits IAutoBase
	Inherits System.Collections.IEnumerable
	<DispId(1)> ReadOnly Property Count() As Integer
	<MethodImpl(MethodImplOptions.InternalCall), TypeLibFunc(TypeLibFuncFlags.FRestricted), DispId(-4)> Overloads Function GetEnumerator() As <MarshalAs(UnmanagedType.CustomMarshaler, MarshalType:="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")> System.Collections.IEnumerator
End Interface

''' <summary>
''' Field list returned by IAutoIndex.IndexFields; only count and enumeration are exposed, with no
''' indexed access.
''' </summary>
<ComImport, TypeLibType(TypeLibTypeFlags.FDual Or TypeLibTypeFlags.FNonExtensible), Guid("E82DA389-AEBA-11D2-B965-004005232B30"), ComVisible(True)> Public Interface IAutoIndexFields
	Inherits IAutoBase
	Inherits System.Collections.IEnumerable
	<DispId(1)> ReadOnly Property Count() As Integer
	<MethodImpl(MethodImplOptions.InternalCall), DispId(-4), TypeLibFunc(TypeLibFuncFlags.FRestricted)> Overloads Function GetEnumerator() As <MarshalAs(UnmanagedType.CustomMarshaler, MarshalType:="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")> System.Collections.IEnumerator
End Interface

''' <summary>
''' Image object that can be cleared, loaded from a file, saved, or written out to a file or stream.
''' </summary>
<ComImport, TypeLibType(TypeLibTypeFlags.FDual Or TypeLibTypeFlags.FNonExtensible), Guid("E9B55431-59A1-11D5-B08B-00C026283F7F"), ComVisible(True)> Public Interface IAutoImage
	Inherits IAutoBase
	''' <summary>
	''' Read/write BSTR property, so assigning Nothing passes a null BSTR to the native side.
	''' </summary>
	<DispId(2)> Property LinkFileName() As <MarshalAs(UnmanagedType.BStr)> String
	<MethodImpl(MethodImplOptions.InternalCall), DispId(4)> Sub Clear()
	<MethodImpl(MethodImplOptions.InternalCall), DispId(5)> Sub Save()
	<MethodImpl(MethodImplOptions.InternalCall), DispId(6)> Sub LoadFromFile(<[In], MarshalAs(UnmanagedType.BStr)> ByVal FileName As String)
	<MethodImpl(MethodImplOptions.InternalCall), DispId(9)> Sub SaveToFile(<[In], MarshalAs(UnmanagedType.BStr)> ByVal FileName As String)
	''' <summary>
	''' Marshaled as a raw IUnknown pointer, so the caller must pass a COM object rather than a
	''' managed stream.
	''' </summary>
	<MethodImpl(MethodImplOptions.InternalCall), DispId(11)> Sub SaveToStream(<[In], MarshalAs(UnmanagedType.IUnknown)> ByVal Stream As Object)
End Interface

''' <summary>
''' Entry object for the Lager operations. The factory methods hand out separate objects for serial
''' numbers, Abgang and Einbuchen, and Application and Parent link back to the object model.
''' </summary>
<ComImport, TypeLibType(TypeLibTypeFlags.FDual Or TypeLibTypeFlags.FNonExtensible), Guid("730CA179-B1B0-4BF3-8725-8B8FC8E163FB"), ComVisible(True)> Public Interface IAutoLager
	Inherits IAutoBase
	<DispId(1000)> ReadOnly Property Application() As <MarshalAs(UnmanagedType.Interface)> IAutoApplication
	<DispId(1001)> ReadOnly Property Parent() As <MarshalAs(UnmanagedType.Interface)> IAutoBase
	''' <summary>
	''' When Waehrung is omitted, Nothing is sent as a null BSTR. The Boolean result reports whether
	''' initialisation succeeded, so it should be checked before the other calls.
	''' </summary>
	<MethodImpl(MethodImplOptions.InternalCall), DispId(1)> Function InitLager(<[In], MarshalAs(UnmanagedType.BStr)> ByVal ArtikelNr As String, <[In], MarshalAs(UnmanagedType.BStr)> Optional ByVal Waehrung As String = Nothing) As Boolean
	<MethodImpl(MethodImplOptions.InternalCall), DispId(2)> Function SerienNrObj() As <MarshalAs(UnmanagedType.Interface)> AutoSeriennummern
	<MethodImpl(MethodImplOptions.InternalCall), DispId(3)> Function Abgang() As <MarshalAs(UnmanagedType.Interface)> AutoLagerAbgang
	<MethodImpl(MethodImplOptions.InternalCall), DispId(5)> Function Einbuchen() As <MarshalAs(UnmanagedType.Interface)> AutoLagerEinbuchen
End Interface

''' <summary>
''' Redeclares the four inherited methods with Overloads and the same DispIds, giving them slots in
''' this interface's own vtable while late-bound calls resolve identically.
''' </summary>
<ComImport, TypeLibType(TypeLibTypeFlags.FDual Or TypeLibTypeFlags.FNonExtensible), Guid("324F0877-A30F-4470-ABB9-593A7D1FA7D2"), ComVisible(True)> Public Interface IAutoLager2
	Inherits IAutoLager
	<MethodImpl(MethodImplOptions.InternalCall), DispId(1)> Overloads Function InitLager(<[In], MarshalAs(UnmanagedType.BStr)> ByVal ArtikelNr As String, <[In], MarshalAs(UnmanagedType.BStr)> Optional ByVal Waehrung As String = Nothing) As Boolean
	<MethodImpl(MethodImplOptions.InternalCall), DispId(2)> Overloads Function SerienNrObj() As <MarshalAs(UnmanagedType.Interface)> AutoSeriennummern
	<MethodImpl(MethodImplOptions.InternalCall), DispId(3)> Overloads Function Abgang() As <MarshalAs(UnmanagedType.Interface)> AutoLagerAbgang
	<MethodImpl(MethodImplOptions.InternalCall), DispId(5)> Overloads Function Einbuchen() As <MarshalAs(UnmanagedType.Interface)> AutoLagerEinbuchen
End Interface

''' <summary>
''' Abgang object returned by IAutoLager.Abgang: the caller sets LagerNr and Menge, then calls
''' Execute.
''' </summary>
<ComImport, TypeLibType(TypeLibTypeFlags.FDual Or TypeLibTypeFlags.FNonExtensible), Guid("ABF5A60C-0156-497E-803D-4B30731FB5F1"), ComVisible(True)> Public Interface IAutoLagerAbgang
	Inherits IAutoBase
	''' <summary>
	''' Takes no arguments, so the warehouse number and quantity it uses can only come from the
	''' properties below.
	''' </summary>
	<MethodImpl(MethodImplOptions.InternalCall), DispId(1)> Sub Execute()
	<DispId(2)> Property LagerNr() As <MarshalAs(UnmanagedType.BStr)> String
	''' <summary>
	''' A Double, so fractional quantities pass through unchanged.
	''' </summary>
	<DispId(3)> Property Menge() As Double
End Interface
End Namespace
