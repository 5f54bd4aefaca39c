Option Explicit On
Option Strict Off

Imports System.Runtime.InteropServices

Namespace BpNT

'This interface is the representation of the company specific layout that this VBA-Function belongs to.

<System.Runtime.InteropServices.ComImportAttribute(),System.Runtime.InteropServices.Guid("6647FE31-F4AB-43CC-8B5B-6279DBC50BAC"),System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable Or System.Runtime.InteropServices.TypeLibTypeFlags.FDual),System.Runtime.InteropServices.ComVisible(True)> _
Public Interface IAutoDruckLayout
Inherits IAutoBase

		'The Application object.

		<System.Runtime.InteropServices.DispId(1000)> _
		ReadOnly Property Application() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> IAutoApplication

		'Parent of the object.

		<System.Runtime.InteropServices.DispId(1001)> _
		ReadOnly Property Parent() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> IAutoBase

		'Deletes this object.

		<System.Runtime.InteropServices.DispId(202)> _
		Sub Delete()

		'The name of the object.

		<System.Runtime.InteropServices.DispId(203)> _
		ReadOnly Property Name() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String
End interface

''' <summary>
''' Dual interface, so each member is reached either by its DispId or by its vtable slot. The
''' DispIds and the member order must stay as in the server's type library. The base members are
''' declared again because a ComImport interface lays out vtable slots only for the members it
''' declares itself, in declaration order. PrintingHWND is declared as UInt32, so convert it to
''' IntPtr before passing it to Win32 window functions.
''' </summary>
<System.Runtime.InteropServices.ComImportAttribute(),System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable Or System.Runtime.InteropServices.TypeLibTypeFlags.FDual),System.Runtime.InteropServices.Guid("198E3253-FE95-483A-AD64-9310FC2635F7"),System.Runtime.InteropServices.ComVisible(True)> _
Public Interface IAutoDruckLayout2
Inherits IAutoDruckLayout

		'The Application object.

		<System.Runtime.InteropServices.DispId(1000)> _
		ReadOnly Property Application() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> IAutoApplication

		'Parent of the object.

		<System.Runtime.InteropServices.DispId(1001)> _
		ReadOnly Property Parent() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> IAutoBase

		'Deletes this object.

		<System.Runtime.InteropServices.DispId(202)> _
		Sub Delete()

		'The name of the object.

		<System.Runtime.InteropServices.DispId(203)> _
		ReadOnly Property Name() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String

		'The HWND of the window that is responsible for printing this layout. This HWND can be used to show and bring-to-front the window. 
		'The HWND will be gone after finishing (maybe even failed) of the print preview. 
		'NOTE: Using of this property is for experts only, in most cases you don't need it. Warning: do not modify the HWND or the window.

		<System.Runtime.InteropServices.DispId(301)> _
		ReadOnly Property PrintingHWND() As UInt32
End interface

''' <summary>
''' This adds PrinterName after the members of IAutoDruckLayout2, in the same order and with the
''' same DispIds. PrinterName is write-only, so the printer set on a layout cannot be read back
''' through this interface. To print to another printer, set it again.
''' </summary>
<System.Runtime.InteropServices.ComImportAttribute(),System.Runtime.InteropServices.Guid("42ABAED9-E0F0-4C1E-B50E-2871905BD323"),System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable Or System.Runtime.InteropServices.TypeLibTypeFlags.FDual),System.Runtime.InteropServices.ComVisible(True)> _
Public Interface IAutoDruckLayout3
Inherits IAutoDruckLayout2

		'The Application object.

		<System.Runtime.InteropServices.DispId(1000)> _
		ReadOnly Property Application() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> IAutoApplication

		'Parent of the object.

		<System.Runtime.InteropServices.DispId(1001)> _
		ReadOnly Property Parent() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> IAutoBase

		'Deletes this object.

		<System.Runtime.InteropServices.DispId(202)> _
		Sub Delete()

		'The name of the object.

		<System.Runtime.InteropServices.DispId(203)> _
		ReadOnly Property Name() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String

		'The HWND of the window that is responsible for printing this layout. This HWND can be used to show and bring-to-front the window. 
		'The HWND will be gone after finishing (maybe even failed) of the print preview. 
		'NOTE: Using of this property is for experts only, in most cases you don't need it. Warning: do not modify the HWND or the window.

		<System.Runtime.InteropServices.DispId(301)> _
		ReadOnly Property PrintingHWND() As UInt32

		'PrinterName

		<System.Runtime.InteropServices.DispId(403)> _
		WriteOnly Property PrinterName() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String
End interface

''' <summary>
''' The members of IAutoDruckLayout3 are declared again in their order, so each keeps its vtable
''' slot. Delete has the same DispId 202 as in the base interfaces, so a late-bound Delete reaches
''' the same member whichever layout interface is held. The GUID is what a cast asks for. If the
''' server object does not support this version, the cast raises InvalidCastException.
''' </summary>
<System.Runtime.InteropServices.ComImportAttribute(),System.Runtime.InteropServices.Guid("163A2357-DFEB-488E-989B-68E3254F9B7E"),System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable Or System.Runtime.InteropServices.TypeLibTypeFlags.FDual),System.Runtime.InteropServices.ComVisible(True)> _
Public Interface IAutoDruckLayout4
Inherits IAutoDruckLayout3

		'The Application object.

		<System.Runtime.InteropServices.DispId(1000)> _
		ReadOnly Property Application() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> IAutoApplication

		'Parent of the object.

		<System.Runtime.InteropServices.DispId(1001)> _
		ReadOnly Property Parent() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> IAutoBase

		'Deletes this object.

		<System.Runtime.InteropServices.DispId(202)> _
		Sub Delete()

		'The name of the object.

		<System.Runtime.InteropServices.DispId(203)> _
		ReadOnly Property Name() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String

		'The HWND of the window that is responsible for printing this layout. This HWND can be used to show and bring-to-front the window. 
		'The HWND will be gone after finishing (maybe even failed) of the print preview. 
		'NOTE: Using of this property is for experts only, in most cases you don't need it. Warning: do not modify the HWND or the window.

		<System.Runtime.InteropServices.DispId(301)> _
		ReadOnly Property PrintingHWND() As UInt32

		'PrinterName

		<System.Runtime.InteropServices.DispId(403)> _
		WriteOnly Property PrinterName() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String
End interface

''' <summary>
''' Entry point for layout groups. Both arguments travel as BSTRs. The result is typed as the
''' AutoDruckenLayoutGroup coclass, so its members come from whatever interfaces that type exposes.
''' </summary>
<System.Runtime.InteropServices.ComImportAttribute(),System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable Or System.Runtime.InteropServices.TypeLibTypeFlags.FDual),System.Runtime.InteropServices.Guid("77A19B21-6732-444D-844F-299FCF056BDD"),System.Runtime.InteropServices.ComVisible(True)> _
Public Interface IAutoDrucken
Inherits IAutoBase

		'Searches a Document of type External Layout Group for the given modul and group 
		'and returns it as AutoDruckenLayoutGroup object.

		<System.Runtime.InteropServices.DispId(201)> _
		Function OpenLayoutGroup(	<System.Runtime.InteropServices.[In](),System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal aModul As String, _
													<System.Runtime.InteropServices.[In](),System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal aGroup As String) As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> AutoDruckenLayoutGroup
End interface

''' <summary>
''' A group of layouts that exposes only a count and an enumerator. This interface does not
''' implement IEnumerable, so a variable typed with it cannot be used in For Each directly. Iterate
''' through _NewEnum instead.
''' </summary>
<System.Runtime.InteropServices.ComImportAttribute(),System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable Or System.Runtime.InteropServices.TypeLibTypeFlags.FDual),System.Runtime.InteropServices.Guid("DDD0E53E-2D13-4EED-B110-FE8B69ED2028"),System.Runtime.InteropServices.ComVisible(True)> _
Public Interface IAutoDruckenLayoutGroup
Inherits IAutoBase

		''' <summary>
		''' The number of layouts in the group, as a 32-bit Integer.
		''' </summary>
		<System.Runtime.InteropServices.DispId(203)> _
		ReadOnly Property Count() As Integer

		''' <summary>
		''' The custom marshaler wraps the IEnumVARIANT returned by the server as a .NET
		''' IEnumerator. Call MoveNext before reading Current, and expect each Current as Object.
		''' The id here is 205, not the standard enumerator id -4. Keep it as declared, because this
		''' DispId is how the call is routed.
		''' </summary>
		<System.Runtime.InteropServices.DispId(205)> _
		ReadOnly Property _NewEnum() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.CustomMarshaler, MarshalType:="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")> System.Collections.IEnumerator
End interface

''' <summary>
''' Sender is marshaled as IDispatch and typed Object. Its members are reached by late binding,
''' which Option Strict Off in this file allows, or by casting to a known interface.
''' </summary>
<System.Runtime.InteropServices.ComImportAttribute(),System.Runtime.InteropServices.Guid("B712EDF1-2D21-11D3-BA01-004005232B30"),System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable Or System.Runtime.InteropServices.TypeLibTypeFlags.FDual),System.Runtime.InteropServices.ComVisible(True)> _
Public Interface IAutoEvent
Inherits IAutoBase

		'An object that represents the exact sender of this event.

		<System.Runtime.InteropServices.DispId(1)> _
		ReadOnly Property Sender() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)> Object
End interface

''' <summary>
''' Value and AsVariant travel as VARIANT, so the .NET type of the assigned Object decides the
''' variant type that is sent. That type must match the field type. AsCurrency travels as COM
''' CURRENCY, a 64-bit integer scaled by 10,000: 19.99 is sent as 199900. Only four decimal places
''' and a range of about ±922,337,203,685,477.58 can be carried. AsDateTime travels as an OLE DATE,
''' a double whose fraction is the time of day, so 12:00 is 0.5. Use IsNull to tell a NULL field
''' apart from one holding a typed default, and Clear to assign NULL. FieldType is a string, so
''' compare it by text, for example "ftNull".
''' </summary>
<System.Runtime.InteropServices.ComImportAttribute(),System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable Or System.Runtime.InteropServices.TypeLibTypeFlags.FDual),System.Runtime.InteropServices.Guid("EB61CC51-A6FA-11D2-B95E-004005232B30"),System.Runtime.InteropServices.ComVisible(True)> _
Public Interface IAutoField
Inherits IAutoBase

		'The Application object.

		<System.Runtime.InteropServices.DispId(1000)> _
		ReadOnly Property Application() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> IAutoApplication

		'Parent of the object.

		<System.Runtime.InteropServices.DispId(1001)> _
		ReadOnly Property Parent() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> IAutoBase

		'Get or set the field value. The type of assigned value must match the field type.

		<System.Runtime.InteropServices.DispId(1)> _
		Property Value() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> Object
		
		'Returns Field Name.

		<System.Runtime.InteropServices.DispId(2)> _
		ReadOnly Property Name() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String

		'Info about the field as a string.

		<System.Runtime.InteropServices.DispId(3)> _
		ReadOnly Property Info() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String

		'Access to the field value as a `Boolean` value.

		<System.Runtime.InteropServices.DispId(4)> _
		Property AsBoolean() As Boolean

		'Access to the field value as a `Currency` value.

		<System.Runtime.InteropServices.DispId(5)> _
		Property AsCurrency() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Currency)> Decimal

		'Access to the field value as a `Date` value.

		<System.Runtime.InteropServices.DispId(6)> _
		Property AsDateTime() As Date

		'Access to the field value as a `Double` value.

		<System.Runtime.InteropServices.DispId(7)> _
		Property AsFloat() As Double

		'Access to the field value as an `Integer` value.

		<System.Runtime.InteropServices.DispId(8)> _
		Property AsInteger() As Integer

		'Access to the field value as a `String` value.

		<System.Runtime.InteropServices.DispId(9)> _
		Property AsString() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String

		'Access to the field value as a `Variant` type. In most situations setting and getting a field value as a `Variant` is identical doing so through `Value` 
		'property.

		<System.Runtime.InteropServices.DispId(10)> _
		Property AsVariant() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> Object

		'Access to the field value as a `String` value.

		<System.Runtime.InteropServices.DispId(11)> _
		Property Text() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String

		'Returns TRUE if the field value is `NULL` else FALSE.

		<System.Runtime.InteropServices.DispId(12)> _
		ReadOnly Property IsNull() As Boolean

		'Assigns a `NULL` value to the field.

		<System.Runtime.InteropServices.DispId(13)> _
		Sub Clear()

		'Will be TRUE if the field type is a calc field; Otherwise FALSE.

		<System.Runtime.InteropServices.DispId(14)> _
		ReadOnly Property IsCalcField() As Boolean

		'Return the Field Type as a string like "ftNull"

		<System.Runtime.InteropServices.DispId(15)> _
		ReadOnly Property FieldType() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String

		'Loads an image into the Field
		'Only '*.bmp' files  according to the odbc-specifications are accepted.

		<System.Runtime.InteropServices.DispId(16)> _
		Sub LoadImage(<System.Runtime.InteropServices.[In](),System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal FileName As String)

		'Loads text from a file into a memo field.

		<System.Runtime.InteropServices.DispId(17)> _
		Sub LoadMemo(<System.Runtime.InteropServices.[In](),System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal FileName As String)

		'The description of the field, with its size.

		ReadOnly Property FieldInfo() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> AutoFieldInfo

		'An object to edit the field with, such as an IAutoRichText for EditTyp.etRichText.

		Function GetEditObject(<System.Runtime.InteropServices.[In]()> ByVal Typ As EditTyp) As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)> Object
End interface

''' <summary>
''' This adds CanAccess at DispId 20 after the members of IAutoField, which are declared again in
''' the same order and with the same DispIds so the vtable slots line up. CanAccess reports read
''' access of the Assist-User to this field. Check it before reading Value or the typed accessors on
''' fields that may be restricted.
''' </summary>
<System.Runtime.InteropServices.ComImportAttribute(),System.Runtime.InteropServices.Guid("923C0C96-ADA5-419E-A2EC-4A5C3C7C9472"),System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable Or System.Runtime.InteropServices.TypeLibTypeFlags.FDual),System.Runtime.InteropServices.ComVisible(True)> _
Public Interface IAutoField2
Inherits IAutoField

		'The Application object.

		<System.Runtime.InteropServices.DispId(1000)> _
		ReadOnly Property Application() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> IAutoApplication

		'Parent of the object.

		<System.Runtime.InteropServices.DispId(1001)> _
		ReadOnly Property Parent() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> IAutoBase

		'Get or set the field value. The type of assigned value must match the field type.

		<System.Runtime.InteropServices.DispId(1)> _
		Property Value() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> Object

		'Returns Field Name.

		<System.Runtime.InteropServices.DispId(2)> _
		ReadOnly Property Name() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String

		'Info about the field as a string.

		<System.Runtime.InteropServices.DispId(3)> _
		ReadOnly Property Info() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String

		'Access to the field value as a `Boolean` value.

		<System.Runtime.InteropServices.DispId(4)> _
		Property AsBoolean() As Boolean

		'Access to the field value as a `Currency` value.

		<System.Runtime.InteropServices.DispId(5)> _
		Property AsCurrency() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Currency)> Decimal

		'Access to the field value as a `Date` value.

		<System.Runtime.InteropServices.DispId(6)> _
		Property AsDateTime() As Date

		'Access to the field value as a `Double` value.

		<System.Runtime.InteropServices.DispId(7)> _
		Property AsFloat() As Double

		'Access to the field value as an `Integer` value.

		<System.Runtime.InteropServices.DispId(8)> _
		Property AsInteger() As Integer

		'Access to the field value as a `String` value.

		<System.Runtime.InteropServices.DispId(9)> _
		Property AsString() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String

		'Access to the field value as a `Variant` type. In most situations setting and getting a field value as a `Variant` is identical doing so through `Value` 
		'property.

		<System.Runtime.InteropServices.DispId(10)> _
		Property AsVariant() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> Object

		'Access to the field value as a `String` value.

		<System.Runtime.InteropServices.DispId(11)> _
		Property Text() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String

		'Returns TRUE if the field value is `NULL` else FALSE.

		<System.Runtime.InteropServices.DispId(12)> _
		ReadOnly Property IsNull() As Boolean

		'Assigns a `NULL` value to the field.

		<System.Runtime.InteropServices.DispId(13)> _
		Sub Clear()

		'Will be TRUE if the field type is a calc field; Otherwise FALSE.

		<System.Runtime.InteropServices.DispId(14)> _
		ReadOnly Property IsCalcField() As Boolean

		'Return the Field Type as a string like "ftNull"

		<System.Runtime.InteropServices.DispId(15)> _
		ReadOnly Property FieldType() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String

		'Loads an image into the Field
		'Only '*.bmp' files  according to the odbc-specifications are accepted.

		<System.Runtime.InteropServices.DispId(16)> _
		Sub LoadImage(<System.Runtime.InteropServices.[In](),System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal FileName As String)

		'Loads text from a file into a memo field.

		<System.Runtime.InteropServices.DispId(17)> _
		Sub LoadMemo(<System.Runtime.InteropServices.[In](),System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> ByVal FileName As String)

		'Returns TRUE, if the Assist-User has read access to this field, else FALSE.

		<System.Runtime.InteropServices.DispId(20)> _
		ReadOnly Property CanAccess() As Boolean
End interface
End Namespace
