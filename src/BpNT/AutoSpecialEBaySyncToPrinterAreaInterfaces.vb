' Declares managed views of five COM dual interfaces so that .NET code can drive automation
' objects that are implemented outside this assembly. Each interface is matched to its COM
' counterpart by the Guid attribute. Each one inherits IAutoBase, so its own members follow the
' base members in the vtable. Late-bound callers reach the same members through IDispatch using
' the DispId numbers. None of these members has a managed body, and every call is marshaled to the
' COM object behind the runtime callable wrapper.
Imports System.Runtime.InteropServices
Imports System.Runtime.CompilerServices

Namespace BpNT
''' <summary>
''' TypeLibType FDispatchable plus FDual means that members are reachable both through IDispatch by
''' DispId and through the vtable. The vtable holds the IAutoBase members first and then this
''' interface's members in declaration order. Members must therefore not be reordered, inserted
''' between others or removed.
''' </summary>
<ComImport(), Guid("AAB5A627-AFB6-42DD-91D0-DEFA629EE940"), TypeLibType(TypeLibTypeFlags.FDual Or TypeLibTypeFlags.FDispatchable), ComVisible(True)> _
Public Interface IAutoSpecialEBaySync
  Inherits IAutoBase
  ''' <summary>
  ''' DispIds 1 to 3 are the numbers that IDispatch callers use, so renumbering breaks late-bound
  ''' access even when the vtable order stays the same. Each value crosses as a BSTR and arrives as
  ''' a String in either direction.
  ''' </summary>
  <DispId(1)> _
  Property FileName() As <MarshalAs(UnmanagedType.BStr)> String
  <DispId(2)> _
  Property DisplayCaption() As <MarshalAs(UnmanagedType.BStr)> String
  <DispId(3)> _
  Property Parameter() As <MarshalAs(UnmanagedType.BStr)> String
End Interface


''' <summary>
''' Its DispIds are 202, 301 and 302, not 1 to 3; gaps in DispIds are allowed because the vtable
''' slots come from declaration order alone.
''' </summary>
<ComImport(), TypeLibType(TypeLibTypeFlags.FDual Or TypeLibTypeFlags.FDispatchable), Guid("131BBAC3-E7A1-41B7-8693-4F8E41BFB339"), ComVisible(True)> _
Public Interface IAutoSpecialEBilanz
  Inherits IAutoBase
  ''' <summary>
  ''' Passes one in-only Boolean and returns a BSTR that is converted to a managed String.
  ''' </summary>
  <MethodImpl(MethodImplOptions.InternalCall), DispId(202)> _
  Function RunGliederung(<System.Runtime.InteropServices.In()> ByVal NurStarten As Boolean) As <MarshalAs(UnmanagedType.BStr)> String
  ''' <summary>
  ''' Without a MarshalAs attribute, a Boolean in COM interop marshals as VARIANT_BOOL, where true
  ''' crosses as -1 and false as 0.
  ''' </summary>
  <MethodImpl(MethodImplOptions.InternalCall), DispId(301)> _
  Function ResetKontenplan() As Boolean
  <MethodImpl(MethodImplOptions.InternalCall), DispId(302)> _
  Function SetupGliederung() As Boolean

End Interface


''' <summary>
''' Exposes a single method, so its only own vtable slot is the one after the IAutoBase members.
''' </summary>
<ComImport(), TypeLibType(TypeLibTypeFlags.FDual Or TypeLibTypeFlags.FDispatchable), Global.System.Runtime.InteropServices.GuidAttribute("B57A6E27-4503-4AE6-84E7-6239A4969A74"), ComVisible(True)> _
           Public Interface IAutoSpecialKontenAnalyse
  Inherits IAutoBase
  ''' <summary>
  ''' The eleven value arguments are in-only and cross as VARIANT_BOOL or 32-bit integers. The last
  ''' two are ByRef VARIANTs, because UnmanagedType.Struct on an Object means VARIANT, so the callee
  ''' can replace either object and the caller sees the new value after the call.
  ''' </summary>
  <MethodImpl(MethodImplOptions.InternalCall), DispId(1)> _
  Sub KontenAnalyse( _
                    <System.Runtime.InteropServices.In()> ByVal Proforma As Boolean, _
                    <System.Runtime.InteropServices.In()> ByVal LW2 As Boolean, _
                    <System.Runtime.InteropServices.In()> ByVal Vorjahr As Boolean, _
                    <System.Runtime.InteropServices.In()> ByVal Auswertungsjahr As Integer, _
                    <System.Runtime.InteropServices.In()> ByVal VonPeriode As Integer, _
                    <System.Runtime.InteropServices.In()> ByVal BisPeriode As Integer, _
                    <System.Runtime.InteropServices.In()> ByVal KtoEinzeln As Boolean, _
                    <System.Runtime.InteropServices.In()> ByVal keinNBSaldoKto As Boolean, _
                    <System.Runtime.InteropServices.In()> ByVal kein0SaldoKto As Boolean, _
                    <System.Runtime.InteropServices.In()> ByVal kein0SaldoGld As Boolean, _
                    <System.Runtime.InteropServices.In()> ByVal kein0SaldoWJahr As Boolean, _
                    <System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.[Struct])> ByRef Konten As Object, _
                    <System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.[Struct])> ByRef Gliederung As Object)
End Interface


''' <summary>
''' Has one method with DispId 302; that number does not depend on DispId 302 in
''' IAutoSpecialEBilanz, because DispIds are scoped per interface.
''' </summary>
<ComImport(), TypeLibType(TypeLibTypeFlags.FDual Or TypeLibTypeFlags.FDispatchable), Global.System.Runtime.InteropServices.GuidAttribute("C13A0982-20E3-4B28-8765-AB14027E0B09"), ComVisible(True)> _
           Public Interface IAutoSpecialOffenePosten

  Inherits IAutoBase

  ''' <summary>
  ''' Both Decimal amounts marshal as COM CURRENCY, a 64-bit integer scaled by 10,000, so 12.50
  ''' crosses as 125000. A Decimal outside the CURRENCY range cannot be converted and fails before
  ''' the call. The Date argument crosses as an OLE Automation DATE, which is a double.
  ''' </summary>
  <MethodImpl(MethodImplOptions.InternalCall), DispId(302)> _
  Function OffenerPostenAusgleich( _
      <System.Runtime.InteropServices.In(), MarshalAs(UnmanagedType.Currency)> ByVal AusgleichBetrag As Decimal, _
      <System.Runtime.InteropServices.In(), MarshalAs(UnmanagedType.BStr)> ByVal AusgleichWaehrung As String, _
      <System.Runtime.InteropServices.In(), MarshalAs(UnmanagedType.Currency)> ByVal Skonto As Decimal, _
      <System.Runtime.InteropServices.In()> ByVal RestIstNachlass As Boolean, _
      <System.Runtime.InteropServices.In()> ByVal BuchSatzErstellen As Boolean, _
      <System.Runtime.InteropServices.In()> ByVal KreditKarteVerwenden As Boolean, _
      <System.Runtime.InteropServices.In()> ByVal Buchungsdatum As Date) As Boolean


End Interface


''' <summary>
''' Every member is a read/write String property, including ones that look numeric such as Copies or
''' LayoutXCount, so callers must format and parse any numbers themselves.
''' </summary>
<ComImport(), Global.System.Runtime.InteropServices.GuidAttribute("A161FFD0-B7F5-4343-A0D2-B34A57F88336"), TypeLibType(TypeLibTypeFlags.FDual Or TypeLibTypeFlags.FDispatchable), ComVisible(True)> _
Public Interface IAutoSpecialPrinterArea
  Inherits IAutoBase
  ''' <summary>
  ''' DispIds run from 301 to 330 without gaps, in the same order as the declarations.
  ''' </summary>
  <DispId(301)> _
  Property Collate() As <MarshalAs(UnmanagedType.BStr)> String
  <DispId(302)> _
  Property Condition() As <MarshalAs(UnmanagedType.BStr)> String
  <DispId(303)> _
  Property Copies() As <MarshalAs(UnmanagedType.BStr)> String
  <DispId(304)> _
  Property Duplex() As <MarshalAs(UnmanagedType.BStr)> String
  <DispId(305)> _
  Property FitPage() As <MarshalAs(UnmanagedType.BStr)> String
  <DispId(306)> _
  Property ForcePaperFormat() As <MarshalAs(UnmanagedType.BStr)> String
  <DispId(307)> _
  Property Name() As <MarshalAs(UnmanagedType.BStr)> String
  <DispId(308)> _
  Property SourceTray() As <MarshalAs(UnmanagedType.BStr)> String
  <DispId(309)> _
  Property UsePhysicalPaper() As <MarshalAs(UnmanagedType.BStr)> String
  <DispId(310)> _
  Property ShowInPrintDialog() As <MarshalAs(UnmanagedType.BStr)> String
  <DispId(311)> _
  Property DeviceName() As <MarshalAs(UnmanagedType.BStr)> String
  <DispId(312)> _
  Property DeviceDevMode() As <MarshalAs(UnmanagedType.BStr)> String
  <DispId(313)> _
  Property DeviceExtraData() As <MarshalAs(UnmanagedType.BStr)> String
  <DispId(314)> _
  Property PaperFormat() As <MarshalAs(UnmanagedType.BStr)> String
  <DispId(315)> _
  Property PaperOrientation() As <MarshalAs(UnmanagedType.BStr)> String
  <DispId(316)> _
  Property PaperExtendHorizontal() As <MarshalAs(UnmanagedType.BStr)> String
  <DispId(317)> _
  Property PaperExtendVertical() As <MarshalAs(UnmanagedType.BStr)> String
  <DispId(318)> _
  Property PaperPrintableAreaExtentHorizontal() As <MarshalAs(UnmanagedType.BStr)> String
  <DispId(319)> _
  Property PaperPrintableAreaExtentVertical() As <MarshalAs(UnmanagedType.BStr)> String
  <DispId(320)> _
  Property PaperPrintableAreaOffsetHorizontal() As <MarshalAs(UnmanagedType.BStr)> String
  <DispId(321)> _
  Property PaperPrintableAreaOffsetVertical() As <MarshalAs(UnmanagedType.BStr)> String
  <DispId(322)> _
  Property LayoutPrintOrder() As <MarshalAs(UnmanagedType.BStr)> String
  ''' <summary>
  ''' LayoutXCount and the LayoutY members cross as BSTR text like the other properties, so no
  ''' numeric range is checked on the managed side.
  ''' </summary>
  <DispId(323)> _
  Property LayoutXCount() As <MarshalAs(UnmanagedType.BStr)> String
  <DispId(324)> _
  Property LayoutXDistance() As <MarshalAs(UnmanagedType.BStr)> String
  <DispId(325)> _
  Property LayoutXOffset() As <MarshalAs(UnmanagedType.BStr)> String
  <DispId(326)> _
  Property LayoutXSize() As <MarshalAs(UnmanagedType.BStr)> String
  <DispId(327)> _
  Property LayoutYCount() As <MarshalAs(UnmanagedType.BStr)> String
  <DispId(328)> _
  Property LayoutYDistance() As <MarshalAs(UnmanagedType.BStr)> String
  <DispId(329)> _
  Property LayoutYOffset() As <MarshalAs(UnmanagedType.BStr)> String
  ''' <summary>
  ''' LayoutYSize holds the last vtable slot of this interface, so any new member must be declared
  ''' after it to keep earlier slots in place.
  ''' </summary>
  <DispId(330)> _
  Property LayoutYSize() As <MarshalAs(UnmanagedType.BStr)> String


End Interface

End Namespace
