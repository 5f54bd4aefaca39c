Option Explicit On
Imports System.Runtime.InteropServices

Namespace BpNT
    ''' <summary>
    ''' Amounts grouped by a tax-number index. Netto takes UmsStNr and can be read or set per index,
    ''' while Steuer and GesSteuer are read-only, so tax values only come back from the COM object.
    ''' The totals GesBrutto and GesNetto can also be set directly. IstBrutto and IstSoll are plain
    ''' Boolean switches. Add takes a Double factor and another AutoBetragGrp, passed as a COM
    ''' interface pointer. RDGesBetrag takes a single Integer. The members are not declared in
    ''' DispId order, because each call is matched through the interface and not by position in this
    ''' class.
    ''' </summary>
    <ComImport()> _
    <Guid("7775F623-6A87-11D3-AE86-004005232B30")> _
    <ClassInterface(ClassInterfaceType.None)> _
    <ComVisible(True)> _
    Public Class AutoBetragGrpClass
        Implements IAutoBetragGrp, AutoBetragGrp

        'Clear
        '*Methode*
        <DispId(1)> _
        Public Overridable Sub Clear() Implements IAutoBetragGrp.Clear
        End Sub
        'Netto
        '*Eigenschaft* R/W
        <DispId(6)> _
        Public Overridable Property Netto(<[In]()> ByVal UmsStNr As Integer) As Double Implements IAutoBetragGrp.Netto
            Get
            End Get
            Set(<[In]()> ByVal Value As Double)
            End Set
        End Property
        'Steuer
        '*Eigenschaft* R
        <DispId(7)> _
        Public Overridable ReadOnly Property Steuer(<[In]()> ByVal UmsStNr As Integer) As Double Implements IAutoBetragGrp.Steuer
            Get
            End Get
        End Property
        'GesBrutto
        '*Eigenschaft* R/W
        <DispId(9)> _
        Public Overridable Property GesBrutto() As Double Implements IAutoBetragGrp.GesBrutto
            Get
            End Get
            Set(<[In]()> ByVal Value As Double)
            End Set
        End Property
        'GesNetto
        '*Eigenschaft* R/W
        <DispId(10)> _
        Public Overridable Property GesNetto() As Double Implements IAutoBetragGrp.GesNetto
            Get
            End Get
            Set(<[In]()> ByVal Value As Double)
            End Set
        End Property
        'GesSteuer
        '*Eigenschaft* R
        <DispId(11)> _
        Public Overridable ReadOnly Property GesSteuer() As Double Implements IAutoBetragGrp.GesSteuer
            Get
            End Get
        End Property
        'Save
        '*Methode*
        <DispId(12)> _
        Public Overridable Sub Save() Implements IAutoBetragGrp.Save
        End Sub
        'IstSoll
        '*Eigenschaft* R/W
        <DispId(2)> _
        Public Overridable Property IstSoll() As Boolean Implements IAutoBetragGrp.IstSoll
            Get
            End Get
            Set(<[In]()> ByVal Value As Boolean)
            End Set
        End Property
        'IstBrutto
        '*Eigenschaft* R/W
        <DispId(4)> _
        Public Overridable Property IstBrutto() As Boolean Implements IAutoBetragGrp.IstBrutto
            Get
            End Get
            Set(<[In]()> ByVal Value As Boolean)
            End Set
        End Property
        'Add
        '*Methode*
        'Faktor,BG
        <DispId(3)> _
        Public Overridable Sub Add(<[In]()> ByVal Faktor As Double, <[In](), MarshalAs(UnmanagedType.Interface)> ByVal BG As AutoBetragGrp) Implements IAutoBetragGrp.Add
        End Sub
        'AllowCHRd
        '*Eigenschaft* R/W
        <DispId(8)> _
        Public Overridable Property AllowCHRd() As Boolean Implements IAutoBetragGrp.AllowCHRd
            Get
            End Get
            Set(<[In]()> ByVal Value As Boolean)
            End Set
        End Property
        'RDGesBetrag
        '*Methode*
        'aNKS
        <DispId(13)> _
        Public Overridable Sub RDGesBetrag(<[In]()> ByVal aNKS As Integer) Implements IAutoBetragGrp.RDGesBetrag
        End Sub
    End Class
    ''' <summary>
    ''' GetEnumerator carries DispId -4, the standard COM enumeration ID, and TypeLibFunc FRestricted
    ''' marks it restricted. EnumeratorToEnumVariantMarshaler wraps the returned IEnumVARIANT as an
    ''' IEnumerator, which is what makes For Each work. Values(Name) returns a VARIANT, so the
    ''' Object's type depends on the stored value and needs a conversion.
    ''' </summary>
    <ComImport()> _
    <Guid("DEED36CA-2EB5-11D3-BA03-004005232B30")> _
    <ClassInterface(ClassInterfaceType.None)> _
    <ComVisible(True)> _
    Public Class AutoDataSetInfosClass
        Implements IAutoDataSetInfos, AutoDataSetInfos
        Implements IEnumerable

        'Count
        '*Eigenschaft* R
        <DispId(1)> _
        Public ReadOnly Overridable Property Count() As Integer Implements IAutoDataSetInfos.Count
            Get
            End Get
        End Property
        'GetEnumerator
        '*Methode*
        <DispId(-4)> _
        <TypeLibFunc(TypeLibFuncFlags.FRestricted)> _
        Public Overridable Function GetEnumerator() As _
          <MarshalAs(UnmanagedType.CustomMarshaler, _
                  MarshalType:="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")> _
            IEnumerator Implements IAutoDataSetInfos.GetEnumerator, System.Collections.IEnumerable.GetEnumerator
        End Function
        'Values
        '*Eigenschaft* R
        'Name
        <DispId(2)> _
        Public Overridable ReadOnly Property Values(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal Name As String) _
        As <MarshalAs(UnmanagedType.Struct)> Object Implements IAutoDataSetInfos.Values
            Get
            End Get
        End Property
        'Item
        '*Eigenschaft* R
        'Name
        <DispId(0)> _
        Public ReadOnly Overridable Property Item(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal Name As String) As <MarshalAs(UnmanagedType.Interface)> AutoDataSetInfo Implements AutoDataSetInfos.Item
            Get
            End Get
        End Property
    End Class
    ''' <summary>
    ''' FindFirstDoublette takes the country as an Integer plus postcode, town and street as BSTR
    ''' strings. FindNextDoublette takes the same arguments without the postcode. Both return only a
    ''' Boolean. The two read-only string properties LastAnsNr and LastAdrNr are the only other
    ''' values this class exposes, so any further detail of a match has to be read through them
    ''' after a search call.
    ''' </summary>
    <ComImport()> _
    <Guid("EF321782-8DB7-4C39-8181-057A2246C53F")> _
    <ClassInterface(ClassInterfaceType.None)> _
    <ComVisible(True)> _
    Public Class AutoDoubletteClass
        Implements IAutoDoublette, AutoDoublette

        'LastAnsNr
        '*Eigenschaft* R
        <DispId(2)> _
        Public ReadOnly Overridable Property LastAnsNr() As <MarshalAs(UnmanagedType.BStr)> String Implements IAutoDoublette.LastAnsNr
            Get
            End Get
        End Property
        'LastAdrNr
        '*Eigenschaft* R
        <DispId(3)> _
        Public ReadOnly Overridable Property LastAdrNr() As <MarshalAs(UnmanagedType.BStr)> String Implements IAutoDoublette.LastAdrNr
            Get
            End Get
        End Property
        'FindFirstDoublette
        '*Methode*
        'Land,PLZ,Ort,Str
        <DispId(4)> _
        Public Overridable Function FindFirstDoublette(<[In]()> ByVal Land As Integer, <[In](), MarshalAs(UnmanagedType.BStr)> ByVal PLZ As String, <[In](), MarshalAs(UnmanagedType.BStr)> ByVal Ort As String, <[In](), MarshalAs(UnmanagedType.BStr)> ByVal Str As String) As Boolean Implements IAutoDoublette.FindFirstDoublette
        End Function
        'FindNextDoublette
        '*Methode*
        'Land,Ort,Str
        <DispId(5)> _
        Public Overridable Function FindNextDoublette(<[In]()> ByVal Land As Integer, <[In](), MarshalAs(UnmanagedType.BStr)> ByVal Ort As String, <[In](), MarshalAs(UnmanagedType.BStr)> ByVal Str As String) As Boolean Implements IAutoDoublette.FindNextDoublette
        End Function
    End Class
    ''' <summary>
    ''' This collection has no GetEnumerator with DispId -4 and does not implement IEnumerable. Its
    ''' enumerator is a read-only property, _NewEnum, so For Each cannot take a variable of this
    ''' class directly. A caller reads _NewEnum and drives MoveNext and Current itself. The same
    ''' custom marshaler turns the COM enumerator into a .NET IEnumerator. Count tells how many
    ''' elements to expect.
    ''' </summary>
    <ComImport()> _
    <Guid("5D0DBC16-A84E-4D69-989B-0F5A8BA6DFA6")> _
    <ClassInterface(ClassInterfaceType.None)> _
    <ComVisible(True)> _
    Public Class AutoDruckenLayoutGroupClass
        Implements IAutoDruckenLayoutGroup, AutoDruckenLayoutGroup

        'Count
        '*Eigenschaft* R
        <DispId(203)> _
        Public ReadOnly Overridable Property Count() As Integer Implements IAutoDruckenLayoutGroup.Count
            Get
            End Get
        End Property
        '_NewEnum
        '*Eigenschaft* R
        <DispId(205)> _
        Public ReadOnly Overridable Property _NewEnum() As <MarshalAs(UnmanagedType.CustomMarshaler, MarshalType:="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")> System.Collections.IEnumerator Implements IAutoDruckenLayoutGroup._NewEnum
            Get
            End Get
        End Property
    End Class
    ''' <summary>
    ''' Sender is marshaled as IDispatch and typed as Object, so the object that raised the event
    ''' arrives late-bound. A caller must cast it to a known interface, or use late binding, before
    ''' calling members on it. There is no setter, so the value is only read from the COM side.
    ''' </summary>
    <ComImport()> _
    <Guid("B712EDF3-2D21-11D3-BA01-004005232B30")> _
    <ClassInterface(ClassInterfaceType.None)> _
    <ComVisible(True)> _
    Public Class AutoEventClass
        Implements IAutoEvent, AutoEvent

        'Sender
        '*Eigenschaft* R
        <DispId(1)> _
        Public ReadOnly Overridable Property Sender() As <MarshalAs(UnmanagedType.IDispatch)> Object Implements IAutoEvent.Sender
            Get
            End Get
        End Property

    End Class
    <ComImport()> _
    <Guid("DEED36D2-2EB5-11D3-BA03-004005232B30")> _
    <ClassInterface(ClassInterfaceType.None)> _
    <ComVisible(True)> _
    Public Class AutoFieldInfosClass
        Implements IAutoFieldInfos, AutoFieldInfos
        Implements IEnumerable

        'Count
        '*Eigenschaft* R
        <DispId(1)> _
        Public ReadOnly Overridable Property Count() As Integer Implements IAutoFieldInfos.Count
            Get
            End Get
        End Property
        'GetEnumerator
        '*Methode*
        <TypeLibFunc(TypeLibFuncFlags.FRestricted)> _
        <DispId(-4)> _
        Public Overridable Function GetEnumerator() As <MarshalAs(UnmanagedType.CustomMarshaler, MarshalType:="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")> _
          IEnumerator Implements IAutoFieldInfos.GetEnumerator, System.Collections.IEnumerable.GetEnumerator
        End Function
        'Item
        '*Eigenschaft* R
        'Name
        <DispId(0)> _
        Public ReadOnly Overridable Property Item(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal Name As String) As <MarshalAs(UnmanagedType.Interface)> AutoFieldInfo Implements AutoFieldInfos.Item
            Get
            End Get
        End Property
    End Class
    ''' <summary>
    ''' Item and Fields both take a field name as a BSTR and return the same AutoField interface,
    ''' and both implement members of the AutoFields interface. Item carries DispId 0 and is the
    ''' default member, while Fields has no DispId attribute here. Enumeration works as in the other
    ''' collections, through the restricted GetEnumerator that For Each uses.
    ''' </summary>
    <ComImport()> _
    <Guid("E82DA382-AEBA-11D2-B965-004005232B30")> _
    <ClassInterface(ClassInterfaceType.None)> _
    <ComVisible(True)> _
    Public Class AutoFieldsClass
        Implements IAutoFields, AutoFields
        Implements System.Collections.IEnumerable

        'Count
        '*Eigenschaft* R
        <DispId(1)> _
        Public ReadOnly Overridable Property Count() As Integer Implements IAutoFields.Count
            Get
            End Get
        End Property
        'GetEnumerator
        '*Methode*
        <DispId(-4)> _
        <TypeLibFunc(TypeLibFuncFlags.FRestricted)> _
        Public Overridable Function GetEnumerator() As <MarshalAs(UnmanagedType.CustomMarshaler, MarshalType:="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")> IEnumerator Implements IAutoFields.GetEnumerator, System.Collections.IEnumerable.GetEnumerator
        End Function
        'Item
        '*Eigenschaft* R
        'Name
        <DispId(0)> _
        Public ReadOnly Overridable Property Item(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal Name As String) As <MarshalAs(UnmanagedType.Interface)> AutoField Implements AutoFields.Item
            Get
            End Get
        End Property
        'Fields
        '*Eigenschaft* R
        'Name
        Public ReadOnly Overridable Property Fields(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal Name As String) As <MarshalAs(UnmanagedType.Interface)> AutoField Implements AutoFields.Fields
            Get
            End Get
        End Property
    End Class
    ''' <summary>
    ''' Name and IndexFields are read-only. IndexFields returns the AutoIndexFields collection
    ''' declared further down, so one index leads to its list of fields. Select is written in
    ''' brackets because it is a Visual Basic keyword. It takes no arguments and returns nothing, so
    ''' any effect it has stays inside the COM object.
    ''' </summary>
    <ComImport()> _
    <Guid("20319AA2-A702-11D2-B95E-004005232B30")> _
    <ClassInterface(ClassInterfaceType.None)> _
    <ComVisible(True)> _
    Public Class AutoIndexClass
        Implements IAutoIndex, AutoIndex

        'Name
        '*Eigenschaft* R
        <DispId(1)> _
        Public ReadOnly Overridable Property Name() As <MarshalAs(UnmanagedType.BStr)> String Implements IAutoIndex.Name
            Get
            End Get
        End Property
        'IndexFields
        '*Eigenschaft* R
        <DispId(3)> _
        Public ReadOnly Overridable Property IndexFields() As <MarshalAs(UnmanagedType.Interface)> AutoIndexFields Implements IAutoIndex.IndexFields
            Get
            End Get
        End Property
        'Select
        '*Methode*
        <DispId(4)> _
        Public Overridable Sub [Select]() Implements IAutoIndex.[Select]
        End Sub
    End Class
    ''' <summary>
    ''' Offers only Count and the enumerator, with no name-keyed Item. The only way to reach a
    ''' single element is to loop with For Each and test each element as it comes.
    ''' </summary>
    <ComImport()> _
    <Guid("DEED36E2-2EB5-11D3-BA03-004005232B30")> _
    <ClassInterface(ClassInterfaceType.None)> _
    <ComVisible(True)> _
    Public Class AutoIndexFieldInfosClass
        Implements IAutoIndexFieldInfos, AutoIndexFieldInfos
        Implements IEnumerable

        'Count
        '*Eigenschaft* R
        <DispId(1)> _
        Public ReadOnly Overridable Property Count() As Integer Implements IAutoIndexFieldInfos.Count
            Get
            End Get
        End Property
        'GetEnumerator
        '*Methode*
        <DispId(-4)> _
        <TypeLibFunc(TypeLibFuncFlags.FRestricted)> _
        Public Overridable Function GetEnumerator() As <MarshalAs(UnmanagedType.CustomMarshaler, MarshalType:="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")> _
          IEnumerator Implements IAutoIndexFieldInfos.GetEnumerator, System.Collections.IEnumerable.GetEnumerator
        End Function
    End Class
    ''' <summary>
    ''' Has the same shape as AutoIndexFieldInfosClass: Count plus a restricted enumerator for For
    ''' Each, with no lookup by name. Instances of it come back from the IndexFields property of
    ''' AutoIndexClass.
    ''' </summary>
    <ComImport()> _
    <Guid("E82DA38B-AEBA-11D2-B965-004005232B30")> _
    <ClassInterface(ClassInterfaceType.None)> _
    <ComVisible(True)> _
    Public Class AutoIndexFieldsClass
        Implements IAutoIndexFields, AutoIndexFields
        Implements IEnumerable

        'Count
        '*Eigenschaft* R
        <DispId(1)> _
        Public ReadOnly Overridable Property Count() As Integer Implements IAutoIndexFields.Count
            Get
            End Get
        End Property
        'GetEnumerator
        '*Methode*
        <TypeLibFunc(TypeLibFuncFlags.FRestricted)> _
        <DispId(-4)> _
        Public Overridable Function GetEnumerator() As <MarshalAs(UnmanagedType.CustomMarshaler, MarshalType:="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")> _
          IEnumerator Implements IAutoIndexFields.GetEnumerator, System.Collections.IEnumerable.GetEnumerator
        End Function
    End Class
    ''' <summary>
    ''' Another count-and-enumerate collection with the same GetEnumerator marshaling as the other
    ''' collection classes. It has no Item, so a single entry has to be found by looping over all of
    ''' them.
    ''' </summary>
    <ComImport()> _
    <Guid("DEED36DE-2EB5-11D3-BA03-004005232B30")> _
    <ClassInterface(ClassInterfaceType.None)> _
    <ComVisible(True)> _
    Public Class AutoIndexInfosClass
        Implements IAutoIndexInfos, AutoIndexInfos
        Implements IEnumerable

        'Count
        '*Eigenschaft* R
        <DispId(1)> _
        Public ReadOnly Overridable Property Count() As Integer Implements IAutoIndexInfos.Count
            Get
            End Get
        End Property
        'GetEnumerator
        '*Methode*
        <DispId(-4)> _
        <TypeLibFunc(TypeLibFuncFlags.FRestricted)> _
        Public Overridable Function GetEnumerator() As <MarshalAs(UnmanagedType.CustomMarshaler, MarshalType:="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")> _
          IEnumerator Implements IAutoIndexInfos.GetEnumerator, System.Collections.IEnumerable.GetEnumerator
        End Function
    End Class

End Namespace
