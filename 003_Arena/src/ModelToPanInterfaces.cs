/*
 * Declares COM interop interfaces through which managed code drives an external application's
 * models, modules, module definitions, named views, network links, OPC data items, operands and a
 * panel object. Every interface is [ComImport] and dual, and every method is InternalCall with no
 * managed body, so each call is forwarded by the runtime to the underlying COM object. The
 * collection interfaces share one pattern: Find returns an int position from a find type, search
 * text and start index, Create or Add returns a wrapped object, and GetEnumerator at DispId -4
 * lets foreach walk the items. Objects returned by one interface feed others, such as a Model from
 * IModels.Open or an OPCDataItem passed as Parent to IOPCDataItems.Create.
 */
namespace Arena
{
	using System.Runtime.InteropServices;
	using System.Runtime.CompilerServices;
	using System.Reflection;
	using System;

	/// <summary>
	/// Interface for one model, covering file handling, run control and output views.
	/// DefaultMember("Name") names Name as the default member that late-bound and reflection-based
	/// callers reach when no member is given.
	/// </summary>
	[ComImport]
	[Guid("8D07D955-CC9C-11CF-ABE1-F1615BB39860")]
	[TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
	[DefaultMember("Name")]
	public interface IModel
	{
		/// <summary>
		/// No PreserveSig is applied, so a failing HRESULT from the COM side is thrown to the
		/// caller as an exception instead of being returned.
		/// </summary>
		[DispId(1610743810)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void Save();

		/// <summary>
		/// The path is marshaled as a BSTR, and a null string is sent as a null BSTR. How an empty
		/// or invalid path is handled is decided on the COM side.
		/// </summary>
		[DispId(1610743811)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void SaveAs([In][MarshalAs(UnmanagedType.BStr)]string pathname);

		[DispId(1610743812)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void Close();

		[DispId(1610743813)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void Activate();

		[DispId(1610743814)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void Print();

		[DispId(1610743815)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void PrintOut();

		/// <summary>
		/// The smGoWait default is compiled into each call site. Go() therefore sends smGoWait, and
		/// changing the default here affects only callers that are recompiled.
		/// </summary>
		[DispId(1610743819)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void Go([In]smGoType goType = smGoType.smGoWait);

		/// <summary>
		/// Takes no arguments. Any state it depends on belongs to the COM object.
		/// </summary>
		[DispId(1610743820)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void End();

		/// <summary>
		/// Uses the same optional goType pattern as Go, with the same call-site default of
		/// smGoWait.
		/// </summary>
		[DispId(1610743821)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void FastForward([In]smGoType goType = smGoType.smGoWait);

		[DispId(1610743822)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void Step();

		[DispId(1610743823)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void StartOver();

		[DispId(1610743824)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void Pause();

		[DispId(1610743825)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void DecreaseSpeed();

		[DispId(1610743826)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void IncreaseSpeed();

		[DispId(1610743827)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void ViewResults();

		[DispId(1610743828)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void ViewSIMAN();

		[DispId(1610743829)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void WriteSIMAN();

		[DispId(1610743830)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void Check();

		/// <summary>
		/// The time is passed by value as an 8-byte double, unchanged. Any check on negative or
		/// past times happens on the COM side.
		/// </summary>
		[DispId(1610743831)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void BreakOnTime([In]double time);

		/// <summary>
		/// All four strings go as BSTRs. The @ prefix does not change the parameter name, so
		/// callers using named arguments write extension.
		/// </summary>
		[DispId(1610743867)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void ImportModules([In][MarshalAs(UnmanagedType.BStr)]string specifier, [In][MarshalAs(UnmanagedType.BStr)]string location, [In][MarshalAs(UnmanagedType.BStr)]string table, [In][MarshalAs(UnmanagedType.BStr)]string @extension);

		/// <summary>
		/// Takes the same four strings as ImportModules, plus an enum value passed by value as its
		/// underlying integer.
		/// </summary>
		[DispId(1610743868)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void ExportModules([In][MarshalAs(UnmanagedType.BStr)]string specifier, [In][MarshalAs(UnmanagedType.BStr)]string location, [In][MarshalAs(UnmanagedType.BStr)]string table, [In][MarshalAs(UnmanagedType.BStr)]string @extension, [In]smExportType exportType);

		[DispId(1610743871)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void Show();

		/// <summary>
		/// The report name is sent as a BSTR. Whether an unknown name fails is decided by the COM
		/// object.
		/// </summary>
		[DispId(1610743874)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void ShowReport([In][MarshalAs(UnmanagedType.BStr)]string reportName);

		/// <summary>
		/// Both pages are VARIANTs. Either one may be omitted, and an omitted argument is sent as a
		/// missing value rather than null or zero.
		/// </summary>
		[DispId(1610744109)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void PrintPages([In][Optional][MarshalAs(UnmanagedType.Struct)]object startingPage, [In][Optional][MarshalAs(UnmanagedType.Struct)]object endingPage);
	}

}
namespace Arena
{
	using System.Runtime.InteropServices;
	using System.Runtime.CompilerServices;
	using System.Collections;

	/// <summary>
	/// Because these interfaces are [ComImport], calls bind to vtable slots in the order the
	/// members are declared here, not by name or DispId. Reordering, inserting or removing members
	/// shifts every later slot. The same rule applies to every interface in this file.
	/// </summary>
	[Guid("D2235D82-E4C7-11CF-96E7-0020AF6D0CAD")]
	[TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
	[ComImport]
	public interface IModels : IEnumerable
	{
		/// <summary>
		/// The start argument defaults to 1 when omitted. It is passed through unchanged, so any
		/// range check happens on the COM side.
		/// </summary>
		[DispId(1610743812)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		int Find([In]smFindType findType, [In][MarshalAs(UnmanagedType.BStr)]string text, [In]int start = 1);

		/// <summary>
		/// The returned interface pointer is wrapped as a Model runtime callable wrapper. A null
		/// pointer comes back as null.
		/// </summary>
		[DispId(1610743813)]
		[return: MarshalAs(UnmanagedType.Interface)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		Model Add();

		/// <summary>
		/// The name goes as a BSTR and the opened model comes back as an interface pointer wrapped
		/// as Model.
		/// </summary>
		[DispId(1610743814)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.Interface)]
		Model Open([In][MarshalAs(UnmanagedType.BStr)]string Name);

		/// <summary>
		/// Takes no arguments, unlike IModel.Close, which acts on a single model.
		/// </summary>
		[DispId(1610743815)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void Close();

		/// <summary>
		/// DispId -4 is the standard COM enumerator id. The custom marshaler wraps the returned
		/// IEnumVARIANT as an IEnumerator, so a foreach over the collection works. FRestricted
		/// marks the member as restricted.
		/// </summary>
		[TypeLibFunc(TypeLibFuncFlags.FRestricted)]
		[DispId(-4)]
		[return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
		[MethodImpl(MethodImplOptions.InternalCall)]
		new IEnumerator GetEnumerator();

		/// <summary>
		/// FHidden marks the member hidden in the type library. It still occupies its vtable
		/// slot and must stay in place.
		/// </summary>
		[DispId(1610743816)]
		[TypeLibFunc(TypeLibFuncFlags.FHidden)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.Interface)]
		Model OpenEx([In][MarshalAs(UnmanagedType.BStr)]string Name, [In]smModelsOpenExType openType);
	}

}
namespace Arena
{
	using System.Runtime.InteropServices;
	using System.Runtime.CompilerServices;

	/// <summary>
	/// Module interface with two members. Clear carries FHidden, so it is left out of type-library
	/// browsing but still holds its slot after UpdateShapes.
	/// </summary>
	[Guid("37FD9D50-DF3E-11CF-96E5-0020AF6D0CAD")]
	[TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FDual)]
	[ComImport]
	public interface IModule
	{
		[DispId(1610743815)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void UpdateShapes();

		[DispId(1610743821)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[TypeLibFunc(TypeLibFuncFlags.FHidden)]
		void Clear();
	}

}
namespace Arena
{
	using System.Runtime.InteropServices;
	using System.Runtime.CompilerServices;
	using System.Collections;

	/// <summary>
	/// Collection of module definitions that offers only lookup and enumeration. Find follows the
	/// same start-defaults-to-1 convention as IModels.Find.
	/// </summary>
	[Guid("D2235D86-E4C7-11CF-96E7-0020AF6D0CAD")]
	[TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
	[ComImport]
	public interface IModuleDefinitions : IEnumerable
	{
		[DispId(1610743812)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		int Find([In]smFindType findType, [In][MarshalAs(UnmanagedType.BStr)]string text, [In]int start = 1);

		[TypeLibFunc(TypeLibFuncFlags.FRestricted)]
		[DispId(-4)]
		[return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
		[MethodImpl(MethodImplOptions.InternalCall)]
		new IEnumerator GetEnumerator();
	}

}
namespace Arena
{
	using System.Runtime.InteropServices;
	using System.Runtime.CompilerServices;
	using System.Collections;

	/// <summary>
	/// Module collection. It adds FindByData and Create to the shared Find and enumerator pattern.
	/// </summary>
	[ComImport]
	[Guid("D2235D8A-E4C7-11CF-96E7-0020AF6D0CAD")]
	[TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
	public interface IModules : IEnumerable
	{
		[DispId(1610743812)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		int Find([In]smFindType findType, [In][MarshalAs(UnmanagedType.BStr)]string text, [In]int start = 1);

		/// <summary>
		/// The operand argument is wrapped in a VARIANT according to its runtime type; for example,
		/// a string becomes a BSTR variant and an int a 4-byte integer variant. The value argument
		/// is a BSTR, and start defaults to 1 at the call site.
		/// </summary>
		[DispId(1610743813)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		int FindByData([In][MarshalAs(UnmanagedType.Struct)]object operand, [In][MarshalAs(UnmanagedType.BStr)]string value, [In]int start = 1);

		/// <summary>
		/// The panel and module-definition names go as BSTRs, and x and y as 32-bit ints. The new
		/// module comes back wrapped as Module.
		/// </summary>
		[DispId(1610743814)]
		[return: MarshalAs(UnmanagedType.Interface)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		Module Create([In][MarshalAs(UnmanagedType.BStr)]string panel, [In][MarshalAs(UnmanagedType.BStr)]string moduleDefinition, [In]int x, [In]int y);

		[TypeLibFunc(TypeLibFuncFlags.FRestricted)]
		[DispId(-4)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
		new IEnumerator GetEnumerator();
	}

}
namespace Arena
{
	using System.Runtime.InteropServices;
	using System.Runtime.CompilerServices;

	/// <summary>
	/// Interface for a single named view, with delete and print operations.
	/// </summary>
	[Guid("038FE2F3-21E7-11D0-BE8D-0020AF0F614B")]
	[TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
	[ComImport]
	public interface INamedView
	{
		[DispId(1610743810)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void Delete();

		[DispId(1610743822)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void Print();

		/// <summary>
		/// Attribute order has no effect. The vtable slot is set by this member's place after
		/// Print.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1610743823)]
		void PrintOut();
	}

}
namespace Arena
{
	using System.Runtime.InteropServices;
	using System.Runtime.CompilerServices;
	using System.Collections;

	/// <summary>
	/// Named-view collection, following the Find, Create and enumerator pattern.
	/// </summary>
	[TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
	[Guid("038FE2F1-21E7-11D0-BE8D-0020AF0F614B")]
	[ComImport]
	public interface INamedViews : IEnumerable
	{
		[DispId(1610743812)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		int Find([In]smFindType findType, [In][MarshalAs(UnmanagedType.BStr)]string text, [In]int start = 1);

		/// <summary>
		/// The four coordinate arguments are VARIANTs marked Optional with no default. When C#
		/// callers omit them against this COM type, Type.Missing is sent, which reaches the COM
		/// side as a parameter-not-found error variant. The return type namedView is used as it
		/// stands.
		/// </summary>
		[DispId(1610743813)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.Interface)]
		namedView Create([In][MarshalAs(UnmanagedType.BStr)]string Name, [In][MarshalAs(UnmanagedType.BStr)]string hotkey, [In][Optional][MarshalAs(UnmanagedType.Struct)]object upperLeftX, [In][Optional][MarshalAs(UnmanagedType.Struct)]object upperLeftY, [In][Optional][MarshalAs(UnmanagedType.Struct)]object lowerRightX, [In][Optional][MarshalAs(UnmanagedType.Struct)]object lowerRightY);

		[DispId(-4)]
		[TypeLibFunc(TypeLibFuncFlags.FRestricted)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
		new IEnumerator GetEnumerator();
	}

}
namespace Arena
{
	using System.Runtime.InteropServices;
	using System.Runtime.CompilerServices;
	using System.Collections;

	/// <summary>
	/// Network-link collection with lookup, creation and enumeration.
	/// </summary>
	[Guid("DD6B8A15-16FC-11D0-BE7F-0020AF0F614B")]
	[ComImport]
	[TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
    public interface INetworkLinks : IEnumerable
    {
        [DispId(1610743812)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        int Find([In]smFindType findType, [In][MarshalAs(UnmanagedType.BStr)]string text, [In]int start = 1);

        /// <summary>
        /// The two intersections are marshaled as IDispatch pointers rather than VARIANTs. Rotate
        /// and Flip use the COM default for bool, a VARIANT_BOOL, where true is -1. If xVals or
        /// yVals holds an array, it is sent as a SAFEARRAY inside the VARIANT.
        /// </summary>
        [DispId(1610743813)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        NetworkLink Create([In][MarshalAs(UnmanagedType.IDispatch)]object srcIntersection, [In][MarshalAs(UnmanagedType.IDispatch)]object destIntersection, [In]bool Rotate, [In]bool Flip, [In][Optional][MarshalAs(UnmanagedType.Struct)]object xVals, [In][Optional][MarshalAs(UnmanagedType.Struct)]object yVals);

        [DispId(-4)]
        [TypeLibFunc(TypeLibFuncFlags.FRestricted)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        new IEnumerator GetEnumerator();
    }

}
namespace Arena
{
	using System.Runtime.InteropServices;
	using System.Runtime.CompilerServices;
	using System.Reflection;

	/// <summary>
	/// Single OPC data item. As with IModel, DefaultMember("Name") sets the late-bound default
	/// member.
	/// </summary>
	[Guid("1BADD512-F02E-442E-AF0B-0EE27BF9AAD8")]
	[ComImport]
	[TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
	[DefaultMember("Name")]
	public interface IOPCDataItem
	{
		[DispId(1610743812)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void Delete();

		/// <summary>
		/// Hidden in the type library, but it keeps its vtable slot after Delete.
		/// </summary>
		[DispId(1610743825)]
		[TypeLibFunc(TypeLibFuncFlags.FHidden)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void Register();
	}

}
namespace Arena
{
	using System.Runtime.InteropServices;
	using System.Runtime.CompilerServices;
	using System.Collections;

	/// <summary>
	/// OPC data-item collection. FindDataItem and Stale come after GetEnumerator, so their slots
	/// follow the enumerator's.
	/// </summary>
	[Guid("AD1B2B7D-9CAD-4659-8AA2-DB73CE44048C")]
	[TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
	[ComImport]
	public interface IOPCDataItems : IEnumerable
	{
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1610743812)]
		int Find([In]smFindType findType, [In][MarshalAs(UnmanagedType.BStr)]string text, [In]int start = 1);

		/// <summary>
		/// ComAliasName only records the type-library alias of the enum and does not change how it
		/// is marshaled. Parent goes as an interface pointer, so a null Parent is sent as a null
		/// pointer.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.Interface)]
		[DispId(1610743813)]
		OPCDataItem Create([In][MarshalAs(UnmanagedType.BStr)]string Name, [In][MarshalAs(UnmanagedType.BStr)]string SimulationTag, [In][ComAliasName("Arena.smDataItemType")]smDataItemType DataItemType, [In][MarshalAs(UnmanagedType.Interface)]OPCDataItem Parent);

		[TypeLibFunc(TypeLibFuncFlags.FRestricted)]
		[DispId(-4)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
		new IEnumerator GetEnumerator();

		/// <summary>
		/// Takes the same arguments as Find but returns the matching item wrapped as OPCDataItem
		/// instead of its int position.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1610743814)]
		[return: MarshalAs(UnmanagedType.Interface)]
		OPCDataItem FindDataItem([In]smFindType findType, [In][MarshalAs(UnmanagedType.BStr)]string text, [In]int start = 1);

		/// <summary>
		/// DispId 7 lies outside the 16107438xx range of the other members. Dispatch callers use 7,
		/// while vtable callers reach this method by its position after FindDataItem.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(7)]
		[TypeLibFunc(TypeLibFuncFlags.FHidden)]
		void Stale();
	}

}
namespace Arena
{
	using System.Runtime.InteropServices;
	using System.Runtime.CompilerServices;
	using System.Reflection;

	/// <summary>
	/// Single operand. Its one method returns data through an out VARIANT.
	/// </summary>
	[Guid("D2235D80-E4C7-11CF-96E7-0020AF6D0CAD")]
	[DefaultMember("Name")]
	[TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
	[ComImport]
	public interface IOperand
	{
		/// <summary>
		/// Because the parameter is out, nothing is sent in. On return, the VARIANT is converted to
		/// a managed object; a SAFEARRAY arrives as a managed Array.
		/// </summary>
		[DispId(1610743820)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void PickList([MarshalAs(UnmanagedType.Struct)]out object controlLabels);
	}

}
namespace Arena
{
	using System.Runtime.InteropServices;
	using System.Runtime.CompilerServices;
	using System.Collections;

	/// <summary>
	/// Operand collection that offers only Find and enumeration.
	/// </summary>
	[Guid("D2235D8C-E4C7-11CF-96E7-0020AF6D0CAD")]
	[TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
	[ComImport]
	public interface IOperands : IEnumerable
	{
		[DispId(1610743812)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		int Find([In]smFindType findType, [In][MarshalAs(UnmanagedType.BStr)]string text, [In]int start = 1);

		[TypeLibFunc(TypeLibFuncFlags.FRestricted)]
		[DispId(-4)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
		new IEnumerator GetEnumerator();
	}

}
namespace Arena
{
	using System;
	using System.Runtime.CompilerServices;
	using System.Runtime.InteropServices;

	/// <summary>
	/// Panel-level interface. FHidden on the type also hides the interface itself in the type
	/// library.
	/// </summary>
	[Guid("C943E821-A37B-11D2-A38F-008048C5738E")]
	[TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FHidden)]
	[ComImport]
	public interface IPan
	{
		/// <summary>
		/// The symbol name goes as a BSTR. index1 and index2 default to 0 at the call site, so
		/// SymbolNumber("x") sends 0 and 0.
		/// </summary>
		[DispId(1610743816)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		int SymbolNumber([In] [MarshalAs(UnmanagedType.BStr)] string symbolString, [In] int index1 = 0, [In] int index2 = 0);

		/// <summary>
		/// The Guids go by ref so that pointers to them are passed, as the COM signature expects.
		/// The result comes back as a raw IUnknown, which the caller must cast to the interface it
		/// asked for.
		/// </summary>
		[DispId(1610743817)]
		[return: MarshalAs(UnmanagedType.IUnknown)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		object SetUserStub([In] int options, [In] ref Guid clsid, [In] ref Guid iid);

		/// <summary>
		/// The setter and getter share one DispId because COM treats them as the put and get halves
		/// of a single property. SpecialName keeps the get_/set_ names as accessor methods. The
		/// setter comes first, matching the slot order, so keep the pair in this order.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[SpecialName]
		[DispId(1610743820)]
		void set_ParamaterR([In] int nParamater, [In] double pValueOut);

		/// <summary>
		/// These accessors are declared as methods, not as a C# property, so callers write
		/// get_ParamaterR(n) and set_ParamaterR(n, v) directly rather than using indexer syntax.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[SpecialName]
		[DispId(1610743820)]
		double get_ParamaterR([In] int nParamater);
	}

}
