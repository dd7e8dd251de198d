/*
 * Declares the ISIMAN COM interface, the full set of calls that managed code can make into the
 * registered simulation object: indexed property getters and setters, counts and limits,
 * statistics reads, entity and queue operations, random sampling, cost totals, calendar
 * conversions and tank, regulator and sensor reads. No state lives on the managed side; each call
 * carries its arguments across COM and returns whatever the COM object holds at that moment, with
 * int and double passed by value, string as BSTR and object as VARIANT. A get_ and set_ pair that
 * shares one DispId forms a single COM property, and the setter takes the getter's keys followed
 * by the new value. Declaration order fixes each member's vtable slot for early-bound calls, while
 * DispIds serve late-bound IDispatch calls, so both must stay exactly as declared.
 */
namespace Arena {
    using System;
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// The GUID and flags tie this declaration to the registered type library. The runtime matches
    /// them against the COM class, so changing either breaks the binding. ComImport means the
    /// runtime supplies every call; SIMANClass implements it only with extern InternalCall members.
    /// </summary>
    [TypeLibTypeAttribute(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
    [GuidAttribute("038FE2F6-21E7-11D0-BE8D-0020AF0F614B")]
    [ComImportAttribute()]
    public interface ISIMAN {
        
        /// <summary>
        /// With no InterfaceType attribute, a ComImport interface defaults to dual, so its methods
        /// follow IUnknown's three and IDispatch's four vtable slots; this first member therefore
        /// sits in slot 7, and every later member takes the next slot in declaration order.
        /// Inserting, deleting or reordering any member shifts every slot after it and sends
        /// early-bound calls to the wrong COM method. This getter takes no key and returns an int.
        /// </summary>
        [DispIdAttribute(0x60030004)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        int get_RunMaximumReplications();
        
        /// <summary>
        /// Shares DispId 0x60030004 with get_RunMaximumReplications, which makes the two the get
        /// and put halves of one COM property. The parameter named retval is the new value being
        /// written, not a result; it is an int to match the getter's return type. It occupies
        /// vtable slot 8, directly after its getter.
        /// </summary>
        [DispIdAttribute(0x60030004)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        void set_RunMaximumReplications([InAttribute()] int retval);
        
        /// <summary>
        /// A plain method rather than a property accessor: it has no SpecialName and no setter
        /// shares its DispId. It takes no argument and returns an int read on each call; nothing
        /// here caches it, so two calls can return different values if the COM side has moved on
        /// between them.
        /// </summary>
        [DispIdAttribute(0x60030008)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int RunCurrentReplication();
        
        /// <summary>
        /// Its setter, set_IndexVariable, is declared much further down but carries the same DispId
        /// 0x6003000A. The pairing comes from the DispId, not from the two members sitting next to
        /// each other, so the setter must not be moved to sit beside this getter, because moving it
        /// would change vtable slots.
        /// </summary>
        [DispIdAttribute(0x6003000A)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        int get_IndexVariable();
        
        /// <summary>
        /// First of the indexed getters keyed by one int. The matching setter set_RateValue takes
        /// the same index followed by the value, in line with COM property-put order, where the new
        /// value is always the last argument. For example, set_RateValue(3, 1.5) writes the entry
        /// that get_RateValue(3) reads.
        /// </summary>
        [DispIdAttribute(0x6003000C)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        double get_RateValue([InAttribute()] int index);
        
        /// <summary>
        /// Has its own DispId, 0x6003000D, separate from get_RateValue's 0x6003000C, so COM treats
        /// it as a distinct property with its own setter, set_RatePreviousValue. A caller that
        /// needs both values must make two calls.
        /// </summary>
        [DispIdAttribute(0x6003000D)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        double get_RatePreviousValue([InAttribute()] int index);
        
        /// <summary>
        /// Same shape as get_RateValue: one int index and a double result. It pairs with
        /// set_LevelValue through DispId 0x6003000E.
        /// </summary>
        [DispIdAttribute(0x6003000E)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        double get_LevelValue([InAttribute()] int index);
        
        /// <summary>
        /// Pairs with set_LevelPreviousValue through DispId 0x6003000F. It is a separate COM
        /// property from get_LevelValue, even though the two signatures are identical.
        /// </summary>
        [DispIdAttribute(0x6003000F)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        double get_LevelPreviousValue([InAttribute()] int index);
        
        /// <summary>
        /// Keyed by a single int index. VariableValue further down takes a variableNumber plus two
        /// indices under a different DispId, so the two are separate COM calls and one cannot stand
        /// in for the other. set_InitialVariableArrayValue is also a separate DispId, and it has no
        /// getter.
        /// </summary>
        [DispIdAttribute(0x60030010)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        double get_VariableArrayValue([InAttribute()] int index);
        
        /// <summary>
        /// Returns a double keyed by conveyorNumber. The paired setter set_ConveyorVelocity also
        /// takes a double, so the value round-trips without integer truncation.
        /// </summary>
        [DispIdAttribute(0x60030011)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        double get_ConveyorVelocity([InAttribute()] int conveyorNumber);
        
        /// <summary>
        /// Keyed by transporterNumber alone. get_TransporterUnitVelocity takes the transporter and
        /// a unit number under another DispId, so the per-transporter and per-unit values are read
        /// through different calls.
        /// </summary>
        [DispIdAttribute(0x60030012)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        double get_TransporterVelocity([InAttribute()] int transporterNumber);
        
        /// <summary>
        /// Returns an int, and its setter set_CounterLimit takes an int as well. CounterValue,
        /// under a separate DispId, reads a different int for the same counterNumber.
        /// </summary>
        [DispIdAttribute(0x60030013)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        int get_CounterLimit([InAttribute()] int counterNumber);
        
        /// <summary>
        /// Keyed by an entityLocation. Entity locations, counter numbers and queue numbers are all
        /// plain int across this interface, so the compiler cannot tell a location from a number of
        /// another kind; passing the wrong one compiles and reaches the COM side unchanged.
        /// </summary>
        [DispIdAttribute(0x60030014)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        int get_EntitySequenceIndexAttribute([InAttribute()] int entityLocation);
        
        /// <summary>
        /// Same shape as get_EntitySequenceIndexAttribute: entityLocation in, int out. It pairs
        /// with set_EntityStationAttribute through DispId 0x60030015.
        /// </summary>
        [DispIdAttribute(0x60030015)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        int get_EntityStationAttribute([InAttribute()] int entityLocation);
        
        /// <summary>
        /// Pairs with set_EntitySequenceAttribute through DispId 0x60030016. Because it returns an
        /// int, a value read here and written back through the setter keeps its exact value.
        /// </summary>
        [DispIdAttribute(0x60030016)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        int get_EntitySequenceAttribute([InAttribute()] int entityLocation);
        
        /// <summary>
        /// This int form has DispId 0x60030017. get_ResourceCapacityFractional, near the end, reads
        /// a double for the same resourceNumber under DispId 0x6003018A, so code that needs
        /// non-integer capacities must use the fractional pair.
        /// </summary>
        [DispIdAttribute(0x60030017)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        int get_ResourceCapacity([InAttribute()] int resourceNumber);
        
        /// <summary>
        /// Takes a stationNumber and returns an int. The setter set_IntersectionNumber writes an
        /// int for the same station key.
        /// </summary>
        [DispIdAttribute(0x60030018)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        int get_IntersectionNumber([InAttribute()] int stationNumber);
        
        /// <summary>
        /// Returns an int keyed by resourceNumber. The setter set_ResourceState takes
        /// resourceNumber and then the new int value, so both of its arguments are int and swapping
        /// them compiles without any warning.
        /// </summary>
        [DispIdAttribute(0x60030019)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        int get_ResourceState([InAttribute()] int resourceNumber);
        
        /// <summary>
        /// Keyed by two ints, transporterNumber first and unitNumber second. Its setter takes three
        /// ints, so a swapped argument compiles silently; for example, set_TransporterUnitStatus(2,
        /// 1, 0) writes 0 to the entry that get_TransporterUnitStatus(2, 1) reads, with the value
        /// last.
        /// </summary>
        [DispIdAttribute(0x6003001A)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        int get_TransporterUnitStatus([InAttribute()] int transporterNumber, [InAttribute()] int unitNumber);
        
        /// <summary>
        /// Two int keys, sequenceSetNumber and then index, returning an int. set_SequenceStation
        /// appends the new int value as a third argument.
        /// </summary>
        [DispIdAttribute(0x6003001B)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        int get_SequenceStation([InAttribute()] int sequenceSetNumber, [InAttribute()] int index);
        
        /// <summary>
        /// Keyed by parameterSetNumber and parameterNumber, returning a double.
        /// ParameterNumberOfValues takes only the set number, under its own DispId.
        /// </summary>
        [DispIdAttribute(0x6003001C)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        double get_ParameterValue([InAttribute()] int parameterSetNumber, [InAttribute()] int parameterNumber);
        
        /// <summary>
        /// Keyed by transporter and unit, returning a double. set_TransporterUnitVelocity takes the
        /// same two ints and then the double value.
        /// </summary>
        [DispIdAttribute(0x6003001D)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        double get_TransporterUnitVelocity([InAttribute()] int transporterNumber, [InAttribute()] int unitNumber);
        
        /// <summary>
        /// One of the key arguments is itself a double, xValue. In the setter
        /// set_TableFunction(tableNumber, xValue, retval), both trailing arguments are double, so
        /// swapping the key and the value compiles and writes the wrong entry.
        /// </summary>
        [DispIdAttribute(0x6003001E)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        double get_TableFunction([InAttribute()] int tableNumber, [InAttribute()] double xValue);
        
        /// <summary>
        /// Keyed by entityLocation and attributeNumber. AttributeValue, GroupedEntityAttribute and
        /// QueuedEntityAttribute read attribute doubles with other keys under their own DispIds;
        /// this one takes no extra indices.
        /// </summary>
        [DispIdAttribute(0x6003001F)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        double get_EntityAttribute([InAttribute()] int entityLocation, [InAttribute()] int attributeNumber);
        
        /// <summary>
        /// Declared apart from its getter get_IndexVariable but joined to it by the shared DispId
        /// 0x6003000A. Its slot follows get_EntityAttribute; moving it would shift the slots of
        /// every setter declared after it.
        /// </summary>
        [DispIdAttribute(0x6003000A)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        void set_IndexVariable([InAttribute()] int retval);
        
        /// <summary>
        /// Setters from here to set_EntityAttribute run in the same DispId order as the getters
        /// above, 0x6003000C through 0x6003001F. Each takes its getter's keys and then the new
        /// value, typed like that getter's return; here, set_RateValue(index, value) writes what
        /// get_RateValue(index) reads.
        /// </summary>
        [DispIdAttribute(0x6003000C)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        void set_RateValue([InAttribute()] int index, [InAttribute()] double retval);
        
        /// <summary>
        /// Writes the property read by get_RatePreviousValue. It is a separate call from
        /// set_RateValue, so updating one value does not, through anything declared here, update
        /// the other.
        /// </summary>
        [DispIdAttribute(0x6003000D)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        void set_RatePreviousValue([InAttribute()] int index, [InAttribute()] double retval);
        
        /// <summary>
        /// Writes a double for the index that get_LevelValue reads. An int value passed here
        /// converts implicitly to double before the call crosses COM.
        /// </summary>
        [DispIdAttribute(0x6003000E)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        void set_LevelValue([InAttribute()] int index, [InAttribute()] double retval);
        
        /// <summary>
        /// Pairs with get_LevelPreviousValue through DispId 0x6003000F. The index comes first and
        /// the value second.
        /// </summary>
        [DispIdAttribute(0x6003000F)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        void set_LevelPreviousValue([InAttribute()] int index, [InAttribute()] double retval);
        
        /// <summary>
        /// Writes through DispId 0x60030010. set_InitialVariableArrayValue, further down, has the
        /// same parameter shape but DispId 0x60030118, so the two cannot be swapped for each other.
        /// </summary>
        [DispIdAttribute(0x60030010)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        void set_VariableArrayValue([InAttribute()] int index, [InAttribute()] double retval);
        
        /// <summary>
        /// conveyorNumber is an int and the value is a double, so passing the arguments in the
        /// wrong order fails to compile only when the value is not a whole-number int.
        /// </summary>
        [DispIdAttribute(0x60030011)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        void set_ConveyorVelocity([InAttribute()] int conveyorNumber, [InAttribute()] double retval);
        
        /// <summary>
        /// Writes the per-transporter double read by get_TransporterVelocity. The per-unit value
        /// goes through set_TransporterUnitVelocity instead.
        /// </summary>
        [DispIdAttribute(0x60030012)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        void set_TransporterVelocity([InAttribute()] int transporterNumber, [InAttribute()] double retval);
        
        /// <summary>
        /// Both arguments are int, the counterNumber key and then the limit. set_CounterLimit(4,
        /// 10) writes 10 for counter 4, while set_CounterLimit(10, 4) also compiles and writes 4
        /// for counter 10.
        /// </summary>
        [DispIdAttribute(0x60030013)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        void set_CounterLimit([InAttribute()] int counterNumber, [InAttribute()] int retval);
        
        /// <summary>
        /// Writes an int against an entityLocation key. Any int compiles as the location; the
        /// declaration carries no check that the location is live, though get_EntityLocationIsValid
        /// exists for that query.
        /// </summary>
        [DispIdAttribute(0x60030014)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        void set_EntitySequenceIndexAttribute([InAttribute()] int entityLocation, [InAttribute()] int retval);
        
        /// <summary>
        /// Pairs with get_EntityStationAttribute. Both arguments are int, with the location first
        /// and the value second.
        /// </summary>
        [DispIdAttribute(0x60030015)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        void set_EntityStationAttribute([InAttribute()] int entityLocation, [InAttribute()] int retval);
        
        /// <summary>
        /// Pairs with get_EntitySequenceAttribute through DispId 0x60030016. Its signature has the
        /// same int, int shape as the two setters around it.
        /// </summary>
        [DispIdAttribute(0x60030016)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        void set_EntitySequenceAttribute([InAttribute()] int entityLocation, [InAttribute()] int retval);
        
        /// <summary>
        /// Writes the int capacity. To write a non-integer capacity, use
        /// set_ResourceCapacityFractional, which takes a double under a different DispId.
        /// </summary>
        [DispIdAttribute(0x60030017)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        void set_ResourceCapacity([InAttribute()] int resourceNumber, [InAttribute()] int retval);
        
        /// <summary>
        /// Writes an int for the stationNumber key, pairing with get_IntersectionNumber through
        /// DispId 0x60030018.
        /// </summary>
        [DispIdAttribute(0x60030018)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        void set_IntersectionNumber([InAttribute()] int stationNumber, [InAttribute()] int retval);
        
        /// <summary>
        /// Both arguments are int, the resourceNumber key and then the new state value.
        /// </summary>
        [DispIdAttribute(0x60030019)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        void set_ResourceState([InAttribute()] int resourceNumber, [InAttribute()] int retval);
        
        /// <summary>
        /// Three ints: transporterNumber, unitNumber, and then the new value. The order mirrors
        /// get_TransporterUnitStatus with the value appended.
        /// </summary>
        [DispIdAttribute(0x6003001A)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        void set_TransporterUnitStatus([InAttribute()] int transporterNumber, [InAttribute()] int unitNumber, [InAttribute()] int retval);
        
        /// <summary>
        /// Three ints: sequenceSetNumber, index, and then the new value. Since every argument is an
        /// int, argument order is the only thing keeping the key and the value apart.
        /// </summary>
        [DispIdAttribute(0x6003001B)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        void set_SequenceStation([InAttribute()] int sequenceSetNumber, [InAttribute()] int index, [InAttribute()] int retval);
        
        /// <summary>
        /// parameterSetNumber and parameterNumber are int, and the value is a double. It pairs with
        /// get_ParameterValue through DispId 0x6003001C.
        /// </summary>
        [DispIdAttribute(0x6003001C)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        void set_ParameterValue([InAttribute()] int parameterSetNumber, [InAttribute()] int parameterNumber, [InAttribute()] double retval);
        
        /// <summary>
        /// Two int keys and then a double value. It pairs with get_TransporterUnitVelocity through
        /// DispId 0x6003001D.
        /// </summary>
        [DispIdAttribute(0x6003001D)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        void set_TransporterUnitVelocity([InAttribute()] int transporterNumber, [InAttribute()] int unitNumber, [InAttribute()] double retval);
        
        /// <summary>
        /// The key includes the double xValue, so the exact double passed here must match the
        /// double later passed to get_TableFunction to address the same entry. retval is the value
        /// being written, not a result.
        /// </summary>
        [DispIdAttribute(0x6003001E)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        void set_TableFunction([InAttribute()] int tableNumber, [InAttribute()] double xValue, [InAttribute()] double retval);
        
        /// <summary>
        /// Last of the setter block. It takes entityLocation and attributeNumber as int keys, then
        /// the double value.
        /// </summary>
        [DispIdAttribute(0x6003001F)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        void set_EntityAttribute([InAttribute()] int entityLocation, [InAttribute()] int attributeNumber, [InAttribute()] double retval);
        
        /// <summary>
        /// Takes no argument and returns an int. Its result is the same kind of plain int that the
        /// entityLocation parameters accept across this interface.
        /// </summary>
        [DispIdAttribute(0x60030037)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int ActiveEntity();
        
        /// <summary>
        /// Keyed by frequencyNumber and category, returning a double.
        /// FrequencyCategoryRestrictedPercent, declared next, has the same two-int shape under its
        /// own DispId.
        /// </summary>
        [DispIdAttribute(0x60030038)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double FrequencyCategoryStandardPercent([InAttribute()] int frequencyNumber, [InAttribute()] int category);
        
        /// <summary>
        /// Its two int parameters are declared only as p1 and p2. The signature does not name what
        /// they hold, so match them against the COM side's definition before calling.
        /// </summary>
        [DispIdAttribute(0x60030039)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double FrequencyCategoryRestrictedPercent([InAttribute()] int p1, [InAttribute()] int p2);
        
        /// <summary>
        /// The object argument is marshaled as a VARIANT because of UnmanagedType.Struct. A managed
        /// array passed here is wrapped by the interop marshaler as a SAFEARRAY inside that
        /// VARIANT; the element type the COM side expects is not fixed by this signature.
        /// </summary>
        [DispIdAttribute(0x6003003A)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void EntityAssignAttributes([InAttribute()] int entityLocation, [InAttribute()] [MarshalAs(UnmanagedType.Struct)] object sourceArray);
        
        /// <summary>
        /// Returns its result through an out VARIANT converted to object. A SAFEARRAY in that
        /// VARIANT comes back as a managed array, so callers must cast to whatever runtime type
        /// actually arrives.
        /// </summary>
        [DispIdAttribute(0x6003003B)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void EntityCopyAttributes([InAttribute()] int entityLocation, [MarshalAs(UnmanagedType.Struct)] out object retval);
        
        /// <summary>
        /// A no-argument, void call. Any failure on the COM side surfaces only as an exception
        /// thrown from the interop layer, because there is no return value to check.
        /// </summary>
        [DispIdAttribute(0x6003003C)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void StatisticsClearAll();
        
        /// <summary>
        /// No arguments and no result; the call has effect only on the COM side.
        /// </summary>
        [DispIdAttribute(0x6003003D)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void WriteSummaryReport();
        
        /// <summary>
        /// Takes a single entityLocation. Like the other entity calls, nothing in this declaration
        /// checks that the int refers to a live entity.
        /// </summary>
        [DispIdAttribute(0x6003003E)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void CalendarCancelEntity([InAttribute()] int entityLocation);
        
        /// <summary>
        /// Start of the Clear calls, each keyed by one int number of its own kind. Because they all
        /// take a plain int, calling the wrong Clear with a valid-looking number compiles without
        /// complaint.
        /// </summary>
        [DispIdAttribute(0x6003003F)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void CounterClear([InAttribute()] int counterNumber);
        
        /// <summary>
        /// Clears by cstatNumber. DStatClear, declared next, has the identical signature under
        /// DispId 0x60030041.
        /// </summary>
        [DispIdAttribute(0x60030040)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void CStatClear([InAttribute()] int cstatNumber);
        
        /// <summary>
        /// Clears by dstatNumber under DispId 0x60030041.
        /// </summary>
        [DispIdAttribute(0x60030041)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void DStatClear([InAttribute()] int dstatNumber);
        
        /// <summary>
        /// Clears by frequencyNumber. It is a separate call from the frequency reads further down.
        /// </summary>
        [DispIdAttribute(0x60030042)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void FrequencyClear([InAttribute()] int frequencyNumber);
        
        /// <summary>
        /// Clears by tallyNumber. TallyRecordObservation adds observations to the same tally
        /// number.
        /// </summary>
        [DispIdAttribute(0x60030043)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void TallyClear([InAttribute()] int tallyNumber);
        
        /// <summary>
        /// Both arguments are int, counterNumber first and increment second.
        /// CounterRecordObservation(2, 5) passes counter 2 and increment 5; reversing them still
        /// compiles.
        /// </summary>
        [DispIdAttribute(0x60030044)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void CounterRecordObservation([InAttribute()] int counterNumber, [InAttribute()] int increment);
        
        /// <summary>
        /// Returns an int and takes nothing. That int is the kind of value that EntityDispose,
        /// EntitySendToStation and the other entityLocation parameters accept.
        /// </summary>
        [DispIdAttribute(0x60030045)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int EntityCreate();
        
        /// <summary>
        /// Takes an entityLocation and returns nothing. After this call, only
        /// get_EntityLocationIsValid can be used to check a location from managed code.
        /// </summary>
        [DispIdAttribute(0x60030046)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void EntityDispose([InAttribute()] int entityLocation);
        
        /// <summary>
        /// Takes only a signalNumber. SignalSendLimited adds a second int, numberToRelease, under
        /// its own DispId.
        /// </summary>
        [DispIdAttribute(0x60030047)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void SignalSend([InAttribute()] int signalNumber);
        
        /// <summary>
        /// entityLocation comes first, then stationNumber, and both are int.
        /// </summary>
        [DispIdAttribute(0x60030048)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void EntitySendToStation([InAttribute()] int entityLocation, [InAttribute()] int stationNumber);
        
        /// <summary>
        /// Has the same (entityLocation, queueNumber) signature as EntityInsertIntoQueue. Only the
        /// DispId and the vtable slot tell the two apart, so a call must name the intended method
        /// exactly.
        /// </summary>
        [DispIdAttribute(0x60030049)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void EntityInsertIntoQueueByRank([InAttribute()] int entityLocation, [InAttribute()] int queueNumber);
        
        /// <summary>
        /// Same parameters and order as EntityInsertIntoQueueByRank, under DispId 0x6003004A.
        /// </summary>
        [DispIdAttribute(0x6003004A)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void EntityInsertIntoQueue([InAttribute()] int entityLocation, [InAttribute()] int queueNumber);
        
        /// <summary>
        /// Keeps the same argument order as the insert calls: entityLocation first, queueNumber
        /// second.
        /// </summary>
        [DispIdAttribute(0x6003004B)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void QueueRemoveEntity([InAttribute()] int entityLocation, [InAttribute()] int queueNumber);
        
        /// <summary>
        /// signalNumber first, then numberToRelease, and both are int.
        /// </summary>
        [DispIdAttribute(0x6003004C)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void SignalSendLimited([InAttribute()] int signalNumber, [InAttribute()] int numberToRelease);
        
        /// <summary>
        /// Takes the entityLocation and then newPicture, both int. InitialEntityPicture reads an
        /// int keyed by entityType under another DispId.
        /// </summary>
        [DispIdAttribute(0x6003004D)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void EntitySetPicture([InAttribute()] int entityLocation, [InAttribute()] int newPicture);
        
        /// <summary>
        /// The observation is a double, so int arguments convert implicitly. tallyNumber comes
        /// first.
        /// </summary>
        [DispIdAttribute(0x6003004E)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void TallyRecordObservation([InAttribute()] int tallyNumber, [InAttribute()] double value);
        
        /// <summary>
        /// The delay is the third argument here but the second in EntitySendToBlockLabel. An int
        /// written where timeDelay belongs converts implicitly, so EntitySendToBlockNumber(e, 5, 2)
        /// compiles whichever of the two was meant as the delay.
        /// </summary>
        [DispIdAttribute(0x6003004F)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void EntitySendToBlockNumber([InAttribute()] int entityLocation, [InAttribute()] int blockNumber, [InAttribute()] double timeDelay);
        
        /// <summary>
        /// entityLocation, then eventNumber as an int, then timeDelay as a double.
        /// EntityEventNumber and EntityEventTime read an int and a double for an entity location.
        /// </summary>
        [DispIdAttribute(0x60030050)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void EntityScheduleEvent([InAttribute()] int entityLocation, [InAttribute()] int eventNumber, [InAttribute()] double timeDelay);
        
        /// <summary>
        /// The delay comes before the label, and the label is marshaled as a BSTR. A null string is
        /// passed across as a null BSTR rather than an empty one.
        /// </summary>
        [DispIdAttribute(0x60030051)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void EntitySendToBlockLabel([InAttribute()] int entityLocation, [InAttribute()] double timeDelay, [InAttribute()] [MarshalAs(UnmanagedType.BStr)] string blockLabel);
        
        [DispIdAttribute(0x60030052)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void WriteStringToReportFile([InAttribute()] [MarshalAs(UnmanagedType.BStr)] string @string);
        
        /// <summary>
        /// Takes no argument and returns an int. EntitiesNumberOfActiveOfType narrows the count by
        /// an entityType under its own DispId.
        /// </summary>
        [DispIdAttribute(0x60030053)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int EntitiesNumberOfActive();
        
        /// <summary>
        /// A no-argument int read. Callers that need it alongside another call's result must read
        /// it separately, since no method here returns it as part of another result.
        /// </summary>
        [DispIdAttribute(0x60030054)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int ErrorValue();
        
        /// <summary>
        /// Start of the no-argument Maximum calls, each returning one int. Each call is a COM round
        /// trip, so a loop bounded by one of them should read it into a local once rather than
        /// calling it in the loop condition.
        /// </summary>
        [DispIdAttribute(0x60030055)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int RatesMaximum();
        
        /// <summary>
        /// Same no-argument int shape as RatesMaximum.
        /// </summary>
        [DispIdAttribute(0x60030056)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int LevelsMaximum();
        
        /// <summary>
        /// Returns an int. Its name pairs with VariableValue and get_VariableArrayValue, but the
        /// declarations do not link the calls.
        /// </summary>
        [DispIdAttribute(0x60030057)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int VariablesMaximum();
        
        /// <summary>
        /// No argument, int result.
        /// </summary>
        [DispIdAttribute(0x60030058)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int XValuesMaximum();
        
        [DispIdAttribute(0x60030059)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int ArrivalsMaximum();
        
        /// <summary>
        /// No argument, int result. The Output calls further down take an outputNumber int.
        /// </summary>
        [DispIdAttribute(0x6003005A)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int OutputStatisticsMaximum();
        
        [DispIdAttribute(0x6003005B)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int AttributeSymbolsMaximum();
        
        /// <summary>
        /// No argument, int result. AttributeSymbolsMaximum, declared just above, is a separate
        /// call with its own DispId.
        /// </summary>
        [DispIdAttribute(0x6003005C)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int AttributesMaximum();
        
        [DispIdAttribute(0x6003005D)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int BlockagesMaximum();
        
        /// <summary>
        /// No argument, int result under DispId 0x6003005E.
        /// </summary>
        [DispIdAttribute(0x6003005E)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int SIMANBlocksMaximum();
        
        [DispIdAttribute(0x6003005F)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int CountersMaximum();
        
        /// <summary>
        /// No argument, int result. The conveyor reads further down take a conveyorNumber.
        /// </summary>
        [DispIdAttribute(0x60030060)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int ConveyorsMaximum();
        
        [DispIdAttribute(0x60030061)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int CStatsMaximum();
        
        /// <summary>
        /// No argument, int result under DispId 0x60030062.
        /// </summary>
        [DispIdAttribute(0x60030062)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int DistributionElementsMaximum();
        
        [DispIdAttribute(0x60030063)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int DStatsMaximum();
        
        [DispIdAttribute(0x60030064)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int ExpressionsMaximum();
        
        [DispIdAttribute(0x60030065)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int FailuresMaximum();
        
        /// <summary>
        /// No argument, int result.
        /// </summary>
        [DispIdAttribute(0x60030066)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int FilesMaximum();
        
        [DispIdAttribute(0x60030067)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int FrequenciesMaximum();
        
        [DispIdAttribute(0x60030068)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int IntersectionsMaximum();
        
        [DispIdAttribute(0x60030069)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int LinksMaximum();
        
        /// <summary>
        /// No argument, int result. NetworkDistance and NetworkNextTravelIntersection take a
        /// networkNumber.
        /// </summary>
        [DispIdAttribute(0x6003006A)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int NetworksMaximum();
        
        [DispIdAttribute(0x6003006B)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int ParametersMaximum();
        
        [DispIdAttribute(0x6003006C)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int QueuesMaximum();
        
        [DispIdAttribute(0x6003006D)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int RecipesMaximum();
        
        /// <summary>
        /// No argument, int result. The resource reads take a resourceNumber.
        /// </summary>
        [DispIdAttribute(0x6003006E)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int ResourcesMaximum();
        
        [DispIdAttribute(0x6003006F)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int ReportLinesMaximum();
        
        [DispIdAttribute(0x60030070)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int ReportsMaximum();
        
        [DispIdAttribute(0x60030071)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int RulesMaximum();
        
        [DispIdAttribute(0x60030072)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int SchedulesMaximum();
        
        /// <summary>
        /// No argument, int result under DispId 0x60030073.
        /// </summary>
        [DispIdAttribute(0x60030073)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int SeedsMaximum();
        
        [DispIdAttribute(0x60030074)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int SequencesMaximum();
        
        [DispIdAttribute(0x60030075)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int SetsMaximum();
        
        [DispIdAttribute(0x60030076)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int StationsMaximum();
        
        [DispIdAttribute(0x60030077)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int StoragesMaximum();
        
        [DispIdAttribute(0x60030078)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int StatesetsMaximum();
        
        /// <summary>
        /// No argument, int result.
        /// </summary>
        [DispIdAttribute(0x60030079)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int StaticsMaximum();
        
        [DispIdAttribute(0x6003007A)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int TablesMaximum();
        
        [DispIdAttribute(0x6003007B)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int TalliesMaximum();
        
        [DispIdAttribute(0x6003007C)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int TransportersMaximum();
        
        /// <summary>
        /// Last of the Maximum block, under DispId 0x6003007D. Any new Maximum call belongs after
        /// the final member, never here, because inserting it here would shift every slot that
        /// follows.
        /// </summary>
        [DispIdAttribute(0x6003007D)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int VariableSymbolsMaximum();
        
        /// <summary>
        /// No argument, int result. It is not part of the Maximum block, although it is declared
        /// directly after it.
        /// </summary>
        [DispIdAttribute(0x6003007E)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int TraceLevel();
        
        /// <summary>
        /// Takes no argument and returns an int of the kind that CalendarNextEntity accepts. The
        /// second call can be fed with this result and then with each result it returns.
        /// </summary>
        [DispIdAttribute(0x6003007F)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int CalendarFirstEntity();
        
        /// <summary>
        /// The return is marshaled from a BSTR into a managed string by the interop layer because
        /// of the return MarshalAs attribute.
        /// </summary>
        [DispIdAttribute(0x60030080)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string ProgramFile();
        
        /// <summary>
        /// Takes one entityLocation and returns another int location. It is the second half of the
        /// pair started by CalendarFirstEntity.
        /// </summary>
        [DispIdAttribute(0x60030081)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int CalendarNextEntity([InAttribute()] int entityLocation);
        
        /// <summary>
        /// Returns an int for an entityLocation. EntityEventTime returns the double counterpart
        /// under DispId 0x600300A4.
        /// </summary>
        [DispIdAttribute(0x60030082)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int EntityEventNumber([InAttribute()] int entityLocation);
        
        /// <summary>
        /// Keyed by storageNumber and returning an int count.
        /// </summary>
        [DispIdAttribute(0x60030083)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int StorageNumberOfEntities([InAttribute()] int storageNumber);
        
        /// <summary>
        /// QueueFirstEntity and QueueLastEntity take a queueNumber, but QueuePreviousEntity and
        /// QueueNextEntity take only an entityLocation. A walk along a queue therefore passes the
        /// queue number only at its first step.
        /// </summary>
        [DispIdAttribute(0x60030084)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int QueueFirstEntity([InAttribute()] int queueNumber);
        
        /// <summary>
        /// Same (queueNumber) to int shape as QueueFirstEntity.
        /// </summary>
        [DispIdAttribute(0x60030085)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int QueueLastEntity([InAttribute()] int queueNumber);
        
        /// <summary>
        /// Takes only an entityLocation. No queue number is passed, so the COM side receives
        /// nothing beyond the location itself.
        /// </summary>
        [DispIdAttribute(0x60030086)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int QueuePreviousEntity([InAttribute()] int entityLocation);
        
        /// <summary>
        /// Takes one entityLocation and returns an int of the same kind, so its result can be fed
        /// straight back into it.
        /// </summary>
        [DispIdAttribute(0x60030087)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int QueueNextEntity([InAttribute()] int entityLocation);
        
        /// <summary>
        /// Keyed by an entityLocation, not by a group number. GroupedEntityLocation uses the same
        /// kind of location as its first argument.
        /// </summary>
        [DispIdAttribute(0x60030088)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int GroupNumberOfEntities([InAttribute()] int entityLocation);
        
        /// <summary>
        /// Returns an int count keyed by queueNumber.
        /// </summary>
        [DispIdAttribute(0x60030089)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int QueueNumberOfEntities([InAttribute()] int queueNumber);
        
        /// <summary>
        /// Returns an int. ResourceNumberBusyFractional returns a double for the same
        /// resourceNumber under a separate DispId.
        /// </summary>
        [DispIdAttribute(0x6003008A)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int ResourceNumberBusy([InAttribute()] int resourceNumber);
        
        /// <summary>
        /// Keyed by resourceNumber and returning an int.
        /// </summary>
        [DispIdAttribute(0x6003008B)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int ResourceFailures([InAttribute()] int resourceNumber);
        
        /// <summary>
        /// Takes an entityLocation and returns an int. EntitySerialNumber has the same signature
        /// under a different DispId.
        /// </summary>
        [DispIdAttribute(0x6003008C)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int EntityNumber([InAttribute()] int entityLocation);
        
        /// <summary>
        /// Takes only the parameter set number. get_ParameterValue needs a parameterNumber as well.
        /// </summary>
        [DispIdAttribute(0x6003008D)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int ParameterNumberOfValues([InAttribute()] int parameterSetNumber);
        
        /// <summary>
        /// Keyed by stationNumber and returning an int.
        /// </summary>
        [DispIdAttribute(0x6003008E)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int StationEntitiesTransferring([InAttribute()] int stationNumber);
        
        /// <summary>
        /// Returns an int for counterNumber. It is separate from get_CounterLimit, which shares the
        /// same key.
        /// </summary>
        [DispIdAttribute(0x6003008F)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int CounterValue([InAttribute()] int counterNumber);
        
        /// <summary>
        /// Returns an int for frequencyNumber. The per-category frequency reads take this frequency
        /// number together with a category int.
        /// </summary>
        [DispIdAttribute(0x60030090)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int FrequencyNumberOfCategories([InAttribute()] int frequencyNumber);
        
        /// <summary>
        /// Start of the link reads, each keyed by one linkNumber int and returning an int.
        /// </summary>
        [DispIdAttribute(0x60030091)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int LinkZoneLength([InAttribute()] int linkNumber);
        
        [DispIdAttribute(0x60030092)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int LinkType([InAttribute()] int linkNumber);
        
        /// <summary>
        /// The parameter is named IntersectionNumber, the same as the get_IntersectionNumber
        /// accessor's property name, but here it is only the int key.
        /// </summary>
        [DispIdAttribute(0x60030093)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int IntersectionLength([InAttribute()] int IntersectionNumber);
        
        /// <summary>
        /// Takes a transporterNumber and returns an int. The per-unit calls take this
        /// transporterNumber together with a unitNumber.
        /// </summary>
        [DispIdAttribute(0x60030094)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int TransporterNumberOfUnits([InAttribute()] int transporterNumber);
        
        [DispIdAttribute(0x60030095)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int LinkNumberOfZones([InAttribute()] int linkNumber);
        
        [DispIdAttribute(0x60030096)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int LinkTravelDirection([InAttribute()] int linkNumber);
        
        /// <summary>
        /// An int result keyed by linkNumber, separate from LinkNumberOfZones.
        /// </summary>
        [DispIdAttribute(0x60030097)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int LinkNumberOfOccupiedZones([InAttribute()] int linkNumber);
        
        [DispIdAttribute(0x60030098)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int TransporterNumberBusy([InAttribute()] int transporterNumber);
        
        /// <summary>
        /// Keyed by an intersection number, returning an int.
        /// </summary>
        [DispIdAttribute(0x60030099)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int IntersectionStatus([InAttribute()] int IntersectionNumber);
        
        /// <summary>
        /// LinkBeginningIntersection and LinkEndingIntersection both take a linkNumber.
        /// LinkConnectingBetweenIntersections takes two intersection numbers and returns an int.
        /// </summary>
        [DispIdAttribute(0x6003009A)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int LinkBeginningIntersection([InAttribute()] int linkNumber);
        
        [DispIdAttribute(0x6003009B)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int LinkEndingIntersection([InAttribute()] int linkNumber);
        
        /// <summary>
        /// Keyed by blockageNumber and returning an int.
        /// </summary>
        [DispIdAttribute(0x6003009C)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int BlockageQuantity([InAttribute()] int blockageNumber);
        
        /// <summary>
        /// Returns an int for setNumber. SetMember and SetMemberIndex take the set number plus a
        /// second int.
        /// </summary>
        [DispIdAttribute(0x6003009D)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int SetNumberOfMembers([InAttribute()] int setNumber);
        
        /// <summary>
        /// Start of the conveyor reads keyed by conveyorNumber. Most return int, but
        /// ConveyorLengthAccumulated returns a double.
        /// </summary>
        [DispIdAttribute(0x6003009E)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int ConveyorStatus([InAttribute()] int conveyorNumber);
        
        [DispIdAttribute(0x6003009F)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int ConveyorNumberConveyingCells([InAttribute()] int conveyorNumber);
        
        /// <summary>
        /// Returns an int, while ConveyorLengthAccumulated returns a double; code that combines the
        /// two should work in double to avoid truncation.
        /// </summary>
        [DispIdAttribute(0x600300A0)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int ConveyorLength([InAttribute()] int conveyorNumber);
        
        [DispIdAttribute(0x600300A1)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int ConveyorNumberAccumulatedEntities([InAttribute()] int conveyorNumber);
        
        [DispIdAttribute(0x600300A2)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int ConveyorNumberConveyingEntities([InAttribute()] int conveyorNumber);
        
        [DispIdAttribute(0x600300A3)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int ConveyorLengthConveying([InAttribute()] int conveyorNumber);
        
        /// <summary>
        /// Returns a double for an entityLocation. It is the time counterpart of EntityEventNumber.
        /// </summary>
        [DispIdAttribute(0x600300A4)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double EntityEventTime([InAttribute()] int entityLocation);
        
        /// <summary>
        /// The only conveyor length read typed as double.
        /// </summary>
        [DispIdAttribute(0x600300A5)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double ConveyorLengthAccumulated([InAttribute()] int conveyorNumber);
        
        /// <summary>
        /// Takes only the expressionNumber. ExpressionValueWithIndices adds two indices under its
        /// own DispId.
        /// </summary>
        [DispIdAttribute(0x600300A6)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double ExpressionValue([InAttribute()] int expressionNumber);
        
        /// <summary>
        /// Start of the CStat reads, each keyed by cstatNumber and returning a double. The DStat
        /// and Tally reads repeat the same shape with their own key kinds.
        /// </summary>
        [DispIdAttribute(0x600300A7)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double CStatAverage([InAttribute()] int cstatNumber);
        
        /// <summary>
        /// A double keyed by cstatNumber.
        /// </summary>
        [DispIdAttribute(0x600300A8)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double CStatMaximum([InAttribute()] int cstatNumber);
        
        [DispIdAttribute(0x600300A9)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double CStatMinimum([InAttribute()] int cstatNumber);
        
        [DispIdAttribute(0x600300AA)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double CStatStandardDeviation([InAttribute()] int cstatNumber);
        
        /// <summary>
        /// A double keyed by cstatNumber, like the other CStat reads.
        /// </summary>
        [DispIdAttribute(0x600300AB)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double CStatTimePeriod([InAttribute()] int cstatNumber);
        
        /// <summary>
        /// Start of the DStat reads, keyed by dstatNumber. Their shape matches the CStat reads, but
        /// they use different DispIds.
        /// </summary>
        [DispIdAttribute(0x600300AC)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double DStatAverage([InAttribute()] int dstatNumber);
        
        [DispIdAttribute(0x600300AD)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double DStatMaximum([InAttribute()] int dstatNumber);
        
        [DispIdAttribute(0x600300AE)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double DStatMinimum([InAttribute()] int dstatNumber);
        
        [DispIdAttribute(0x600300AF)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double DStatStandardDeviation([InAttribute()] int dstatNumber);
        
        /// <summary>
        /// A double for the dstatNumber.
        /// </summary>
        [DispIdAttribute(0x600300B0)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double DStatTimePeriod([InAttribute()] int dstatNumber);
        
        /// <summary>
        /// Start of the Tally reads, keyed by tallyNumber.
        /// </summary>
        [DispIdAttribute(0x600300B1)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double TallyAverage([InAttribute()] int tallyNumber);
        
        [DispIdAttribute(0x600300B2)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double TallyMaximum([InAttribute()] int tallyNumber);
        
        [DispIdAttribute(0x600300B3)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double TallyMinimum([InAttribute()] int tallyNumber);
        
        /// <summary>
        /// The count comes back as a double, not an int like QueueNumberOfEntities, so assigning it
        /// to an int needs an explicit cast.
        /// </summary>
        [DispIdAttribute(0x600300B4)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double TallyNumberOfObservations([InAttribute()] int tallyNumber);
        
        /// <summary>
        /// A double keyed by tallyNumber.
        /// </summary>
        [DispIdAttribute(0x600300B5)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double TallyStandardDeviation([InAttribute()] int tallyNumber);
        
        /// <summary>
        /// FrequencyTotalTime and FrequencyRestrictedTime each take only a frequencyNumber.
        /// FrequencyTimeInCategory also takes a category.
        /// </summary>
        [DispIdAttribute(0x600300B6)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double FrequencyTotalTime([InAttribute()] int frequencyNumber);
        
        [DispIdAttribute(0x600300B7)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double FrequencyRestrictedTime([InAttribute()] int frequencyNumber);
        
        /// <summary>
        /// Keyed by transporterNumber and returning a double. TransporterDeceleration has the same
        /// shape.
        /// </summary>
        [DispIdAttribute(0x600300B8)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double TransporterAcceleration([InAttribute()] int transporterNumber);
        
        [DispIdAttribute(0x600300B9)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double TransporterDeceleration([InAttribute()] int transporterNumber);
        
        /// <summary>
        /// Its single int parameter is named transporterNumber. LinkVelocityFactor and
        /// IntersectionVelocityFactor take a link number and an intersection number.
        /// </summary>
        [DispIdAttribute(0x600300BA)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double LinkTurningVelocityFactor([InAttribute()] int transporterNumber);
        
        [DispIdAttribute(0x600300BB)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double LinkVelocityFactor([InAttribute()] int linkNumber);
        
        [DispIdAttribute(0x600300BC)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double IntersectionVelocityFactor([InAttribute()] int IntersectionNumber);
        
        /// <summary>
        /// Start of the batch-related Tally reads, each returning a double for a tallyNumber.
        /// </summary>
        [DispIdAttribute(0x600300BD)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double TallyHalfWidth([InAttribute()] int tallyNumber);
        
        [DispIdAttribute(0x600300BE)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double TallyBatchSize([InAttribute()] int tallyNumber);
        
        /// <summary>
        /// The batch count is typed double.
        /// </summary>
        [DispIdAttribute(0x600300BF)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double TallyNumberOfBatches([InAttribute()] int tallyNumber);
        
        /// <summary>
        /// A double keyed by tallyNumber.
        /// </summary>
        [DispIdAttribute(0x600300C0)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double TallyLastObservation([InAttribute()] int tallyNumber);
        
        /// <summary>
        /// The DStat batch reads follow, each returning a double for a dstatNumber.
        /// </summary>
        [DispIdAttribute(0x600300C1)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double DStatHalfWidth([InAttribute()] int dstatNumber);
        
        [DispIdAttribute(0x600300C2)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double DStatBatchSize([InAttribute()] int dstatNumber);
        
        [DispIdAttribute(0x600300C3)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double DStatNumberOfBatches([InAttribute()] int dstatNumber);
        
        /// <summary>
        /// A double for the dstatNumber.
        /// </summary>
        [DispIdAttribute(0x600300C4)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double DStatLastValue([InAttribute()] int dstatNumber);
        
        /// <summary>
        /// The CStat batch reads follow in the same order as the DStat ones.
        /// </summary>
        [DispIdAttribute(0x600300C5)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double CStatHalfWidth([InAttribute()] int cstatNumber);
        
        [DispIdAttribute(0x600300C6)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double CStatBatchSize([InAttribute()] int cstatNumber);
        
        [DispIdAttribute(0x600300C7)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double CStatNumberOfBatches([InAttribute()] int cstatNumber);
        
        /// <summary>
        /// A double for the cstatNumber.
        /// </summary>
        [DispIdAttribute(0x600300C8)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double CStatLastValue([InAttribute()] int cstatNumber);
        
        /// <summary>
        /// Returns a double for a frequencyNumber.
        /// </summary>
        [DispIdAttribute(0x600300C9)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double FrequencyLastValue([InAttribute()] int frequencyNumber);
        
        /// <summary>
        /// Start of the Output reads, each keyed by an outputNumber int and returning a double.
        /// </summary>
        [DispIdAttribute(0x600300CA)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double OutputStatisticValue([InAttribute()] int outputNumber);
        
        /// <summary>
        /// The AcrossReplications reads use the same outputNumber key as OutputStatisticValue but
        /// separate DispIds.
        /// </summary>
        [DispIdAttribute(0x600300CB)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double OutputMaximumAcrossReplications([InAttribute()] int outputNumber);
        
        [DispIdAttribute(0x600300CC)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double OutputMinimumAcrossReplications([InAttribute()] int outputNumber);
        
        [DispIdAttribute(0x600300CD)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double OutputAverageAcrossReplications([InAttribute()] int outputNumber);
        
        /// <summary>
        /// Last of the Output reads, under DispId 0x600300CE.
        /// </summary>
        [DispIdAttribute(0x600300CE)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double OutputHalfWidthAcrossReplications([InAttribute()] int outputNumber);
        
        /// <summary>
        /// The statistic number comes first and the batch number second, both int. The DStat and
        /// CStat forms that follow keep this order.
        /// </summary>
        [DispIdAttribute(0x600300CF)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double TallyBatchAverage([InAttribute()] int tallyNumber, [InAttribute()] int batchNumber);
        
        /// <summary>
        /// dstatNumber and then batchNumber.
        /// </summary>
        [DispIdAttribute(0x600300D0)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double DStatBatchAverage([InAttribute()] int dstatNumber, [InAttribute()] int batchNumber);
        
        /// <summary>
        /// cstatNumber and then batchNumber.
        /// </summary>
        [DispIdAttribute(0x600300D1)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double CStatBatchAverage([InAttribute()] int cstatNumber, [InAttribute()] int batchNumber);
        
        /// <summary>
        /// linkNumber and then zoneNumber, returning an int. LinkNumberOfZones gives an int for the
        /// same linkNumber.
        /// </summary>
        [DispIdAttribute(0x600300D2)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int LinkZoneStatus([InAttribute()] int linkNumber, [InAttribute()] int zoneNumber);
        
        /// <summary>
        /// The Grouped reads take entityLocation first and rank second, and both are int.
        /// </summary>
        [DispIdAttribute(0x600300D3)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int GroupedEntitySequenceIndex([InAttribute()] int entityLocation, [InAttribute()] int rank);
        
        /// <summary>
        /// Takes a representativeEntityLocation and then entRank, and returns an int location that
        /// other entity calls can accept.
        /// </summary>
        [DispIdAttribute(0x600300D4)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int GroupedEntityLocation([InAttribute()] int representativeEntityLocation, [InAttribute()] int entRank);
        
        /// <summary>
        /// entityLocation and rank, returning an int.
        /// </summary>
        [DispIdAttribute(0x600300D5)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int GroupedEntityStation([InAttribute()] int entityLocation, [InAttribute()] int rank);
        
        /// <summary>
        /// Same order as GroupedEntityStation: entity location first, then rank.
        /// </summary>
        [DispIdAttribute(0x600300D6)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int GroupedEntitySequence([InAttribute()] int entityLocation, [InAttribute()] int rank);
        
        /// <summary>
        /// The Queued reads take queueNumber first and rank second.
        /// </summary>
        [DispIdAttribute(0x600300D7)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int QueuedEntitySequenceIndex([InAttribute()] int queueNumber, [InAttribute()] int rank);
        
        /// <summary>
        /// Takes rank first and queueNumber second, the reverse of the Queued calls around it. Both
        /// are int, so QueueEntityLocationAtRank(queue, rank) compiles and sends the two values in
        /// swapped roles.
        /// </summary>
        [DispIdAttribute(0x600300D8)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int QueueEntityLocationAtRank([InAttribute()] int rank, [InAttribute()] int queueNumber);
        
        /// <summary>
        /// queueNumber first, then rank, the same order as QueuedEntitySequenceIndex.
        /// </summary>
        [DispIdAttribute(0x600300D9)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int QueuedEntityStation([InAttribute()] int queueNumber, [InAttribute()] int rank);
        
        /// <summary>
        /// queueNumber and rank, returning an int.
        /// </summary>
        [DispIdAttribute(0x600300DA)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int QueuedEntitySequence([InAttribute()] int queueNumber, [InAttribute()] int rank);
        
        /// <summary>
        /// Takes setNumber and setIndex and returns an int. SetMemberIndex takes setNumber and
        /// memberNumber, both int, so the second argument's role depends only on which method is
        /// called.
        /// </summary>
        [DispIdAttribute(0x600300DB)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int SetMember([InAttribute()] int setNumber, [InAttribute()] int setIndex);
        
        /// <summary>
        /// setNumber first, memberNumber second.
        /// </summary>
        [DispIdAttribute(0x600300DC)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int SetMemberIndex([InAttribute()] int setNumber, [InAttribute()] int memberNumber);
        
        /// <summary>
        /// entityLocation and then an int offset, returning an int.
        /// </summary>
        [DispIdAttribute(0x600300DD)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int SequenceStationOffset([InAttribute()] int entityLocation, [InAttribute()] int offset);
        
        /// <summary>
        /// Start of the TransporterUnit int reads, each keyed by transporterNumber and then
        /// unitNumber.
        /// </summary>
        [DispIdAttribute(0x600300DE)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int TransporterUnitSizeType([InAttribute()] int transporterNumber, [InAttribute()] int unitNumber);
        
        [DispIdAttribute(0x600300DF)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int TransporterUnitDestinationLink([InAttribute()] int transporterNumber, [InAttribute()] int unitNumber);
        
        [DispIdAttribute(0x600300E0)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int TransporterUnitDestinationIntersection([InAttribute()] int transporterNumber, [InAttribute()] int unitNumber);
        
        [DispIdAttribute(0x600300E1)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int TransporterUnitDestinationZoneNumber([InAttribute()] int transporterNumber, [InAttribute()] int unitNumber);
        
        /// <summary>
        /// Takes the beginning intersection and then the ending one. Swapping them compiles;
        /// whether the COM side treats the order as significant is not visible here.
        /// </summary>
        [DispIdAttribute(0x600300E2)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int LinkConnectingBetweenIntersections([InAttribute()] int beginIntersectionNumber, [InAttribute()] int endIntersectionNumber);
        
        /// <summary>
        /// TransporterLocation and TransporterLinkLocation use the same (transporterNumber,
        /// unitNumber) keys as the unit reads.
        /// </summary>
        [DispIdAttribute(0x600300E3)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int TransporterLocation([InAttribute()] int transporterNumber, [InAttribute()] int unitNumber);
        
        [DispIdAttribute(0x600300E4)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int TransporterLinkLocation([InAttribute()] int transporterNumber, [InAttribute()] int unitNumber);
        
        [DispIdAttribute(0x600300E5)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int TransporterUnitZoneLocation([InAttribute()] int transporterNumber, [InAttribute()] int unitNumber);
        
        /// <summary>
        /// Last of the int per-unit transporter reads.
        /// </summary>
        [DispIdAttribute(0x600300E6)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int TransporterUnitSize([InAttribute()] int transporterNumber, [InAttribute()] int unitNumber);
        
        /// <summary>
        /// Keyed by entityLocation and attributeNumber and returning a double.
        /// QueuedEntityAttributesSum takes a queueNumber in the first position.
        /// </summary>
        [DispIdAttribute(0x600300E7)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double GroupedEntityAttributesSum([InAttribute()] int entityLocation, [InAttribute()] int attributeNumber);
        
        /// <summary>
        /// queueNumber first, then attributeNumber.
        /// </summary>
        [DispIdAttribute(0x600300E8)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double QueuedEntityAttributesSum([InAttribute()] int queueNumber, [InAttribute()] int attributeNumber);
        
        /// <summary>
        /// The per-category frequency reads take frequencyNumber and then category, and return a
        /// double.
        /// </summary>
        [DispIdAttribute(0x600300E9)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double FrequencyCategoryAverage([InAttribute()] int frequencyNumber, [InAttribute()] int category);
        
        /// <summary>
        /// The count is typed double here.
        /// </summary>
        [DispIdAttribute(0x600300EA)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double FrequencyCategoryCount([InAttribute()] int frequencyNumber, [InAttribute()] int category);
        
        [DispIdAttribute(0x600300EB)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double FrequencyTimeInCategory([InAttribute()] int frequencyNumber, [InAttribute()] int category);
        
        /// <summary>
        /// Keyed by transporterNumber and unitNumber, returning a double.
        /// </summary>
        [DispIdAttribute(0x600300EC)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double TransporterUnitZoneArrivalTime([InAttribute()] int transporterNumber, [InAttribute()] int unitNumber);
        
        [DispIdAttribute(0x600300ED)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double TransporterUnitTimeWaitingInZone([InAttribute()] int transporterNumber, [InAttribute()] int unitNumber);
        
        /// <summary>
        /// conveyorNumber comes first and entityLocation second, unlike most entity calls, where
        /// the location comes first.
        /// </summary>
        [DispIdAttribute(0x600300EE)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double ConveyorEntityLocation([InAttribute()] int conveyorNumber, [InAttribute()] int entityLocation);
        
        /// <summary>
        /// The formula text crosses as a BSTR and a double comes back. The declaration gives no
        /// status output, so any failure arrives only as an exception from the interop layer.
        /// </summary>
        [DispIdAttribute(0x600300EF)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double StringEvaluateFormula([InAttribute()] [MarshalAs(UnmanagedType.BStr)] string formulaString);
        
        /// <summary>
        /// Three ints: transporterNumber, stationNumber, and a third declared only as p3.
        /// </summary>
        [DispIdAttribute(0x600300F0)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int EntityDistanceToTransporter([InAttribute()] int transporterNumber, [InAttribute()] int stationNumber, [InAttribute()] int p3);
        
        /// <summary>
        /// Takes distanceSetNumber, then the start and end station numbers, and returns an int.
        /// </summary>
        [DispIdAttribute(0x600300F1)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int DistanceSetValue([InAttribute()] int distanceSetNumber, [InAttribute()] int startStationNumber, [InAttribute()] int endStationNumber);
        
        /// <summary>
        /// networkNumber first, then the begin and end intersection numbers.
        /// </summary>
        [DispIdAttribute(0x600300F2)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int NetworkDistance([InAttribute()] int networkNumber, [InAttribute()] int beginIntersectionNumber, [InAttribute()] int endIntersectionNumber);
        
        /// <summary>
        /// Same shape as NetworkDistance, but the third argument is named
        /// destinationIntersectionNumber.
        /// </summary>
        [DispIdAttribute(0x600300F3)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int NetworkNextTravelIntersection([InAttribute()] int networkNumber, [InAttribute()] int beginIntersectionNumber, [InAttribute()] int destinationIntersectionNumber);
        
        /// <summary>
        /// segmentSet, startStation, endStation; all three are int.
        /// </summary>
        [DispIdAttribute(0x600300F4)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int SegmentLength([InAttribute()] int segmentSet, [InAttribute()] int startStation, [InAttribute()] int endStation);
        
        /// <summary>
        /// index1 and index2 carry Optional and DefaultParameterValue(0), so a C# call such as
        /// SymbolNumber(name) passes 0 for both. The symbol name crosses as a BSTR.
        /// </summary>
        [DispIdAttribute(0x600300F5)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int SymbolNumber([InAttribute()] [MarshalAs(UnmanagedType.BStr)] string symbolString, [Optional()] [DefaultParameterValue(0)] [InAttribute()] int index1, [Optional()] [DefaultParameterValue(0)] [InAttribute()] int index2);
        
        /// <summary>
        /// Unlike SymbolNumber, index1 and index2 here are required; there are no defaults, so
        /// every caller passes both.
        /// </summary>
        [DispIdAttribute(0x600300F6)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double AttributeValue([InAttribute()] int entityLocation, [InAttribute()] int attributeNumber, [InAttribute()] int index1, [InAttribute()] int index2);
        
        /// <summary>
        /// Both indices are required. ExpressionValue takes only the expression number.
        /// </summary>
        [DispIdAttribute(0x600300F7)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double ExpressionValueWithIndices([InAttribute()] int expressionInstanceNumber, [InAttribute()] int index1, [InAttribute()] int index2);
        
        /// <summary>
        /// variableNumber plus two required indices, returning a double.
        /// </summary>
        [DispIdAttribute(0x600300F8)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double VariableValue([InAttribute()] int variableNumber, [InAttribute()] int index1, [InAttribute()] int index2);
        
        /// <summary>
        /// entityLocation, rank, attributeNumber, all int.
        /// </summary>
        [DispIdAttribute(0x600300F9)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double GroupedEntityAttribute([InAttribute()] int entityLocation, [InAttribute()] int rank, [InAttribute()] int attributeNumber);
        
        /// <summary>
        /// queueNumber, rank, attributeNumber. The queue number comes first here, just as in the
        /// other Queued calls.
        /// </summary>
        [DispIdAttribute(0x600300FA)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double QueuedEntityAttribute([InAttribute()] int queueNumber, [InAttribute()] int rank, [InAttribute()] int attributeNumber);
        
        /// <summary>
        /// frequencyNumber, category, and a whichLimit int, returning a double.
        /// </summary>
        [DispIdAttribute(0x600300FB)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double FrequencyCategoryLimit([InAttribute()] int frequencyNumber, [InAttribute()] int category, [InAttribute()] int whichLimit);
        
        /// <summary>
        /// The first argument is of type smSimanConstructType rather than int, so callers must pass
        /// a member of that type; p2 and p3 are plain ints. The result comes back as a BSTR
        /// converted to string.
        /// </summary>
        [DispIdAttribute(0x600300FC)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string ConstructString([InAttribute()] smSimanConstructType p1, [InAttribute()] int p2, [InAttribute()] int p3);
        
        /// <summary>
        /// The PS samplers take a parameterSet and then a randomStream, both int. Every sampling
        /// call in this interface takes randomStream as its last argument.
        /// </summary>
        [DispIdAttribute(0x600300FD)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double SampleContinuousEmpiricalPS([InAttribute()] int parameterSet, [InAttribute()] int randomStream);
        
        /// <summary>
        /// The only PS sampler that takes just the randomStream.
        /// </summary>
        [DispIdAttribute(0x600300FE)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double SampleRandomPS([InAttribute()] int randomStream);
        
        /// <summary>
        /// parameterSet and then randomStream. Because both are int, swapping them compiles.
        /// </summary>
        [DispIdAttribute(0x600300FF)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double SampleBetaPS([InAttribute()] int parameterSet, [InAttribute()] int randomStream);
        
        [DispIdAttribute(0x60030100)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double SampleDiscreteEmpiricalPS([InAttribute()] int parameterSet, [InAttribute()] int randomStream);
        
        [DispIdAttribute(0x60030101)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double SampleErlangPS([InAttribute()] int parameterSet, [InAttribute()] int randomStream);
        
        /// <summary>
        /// Same (parameterSet, randomStream) shape as the other PS samplers.
        /// </summary>
        [DispIdAttribute(0x60030102)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double SampleExponentialPS([InAttribute()] int parameterSet, [InAttribute()] int randomStream);
        
        [DispIdAttribute(0x60030103)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double SampleGammaPS([InAttribute()] int parameterSet, [InAttribute()] int randomStream);
        
        [DispIdAttribute(0x60030104)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double SamplePoissonPS([InAttribute()] int parameterSet, [InAttribute()] int randomStream);
        
        [DispIdAttribute(0x60030105)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double SampleJohnsonPS([InAttribute()] int parameterSet, [InAttribute()] int randomStream);
        
        /// <summary>
        /// Same shape, under DispId 0x60030106.
        /// </summary>
        [DispIdAttribute(0x60030106)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double SampleLognormalPS([InAttribute()] int parameterSet, [InAttribute()] int randomStream);
        
        [DispIdAttribute(0x60030107)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double SampleNormalPS([InAttribute()] int parameterSet, [InAttribute()] int randomStream);
        
        [DispIdAttribute(0x60030108)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double SampleTriangularPS([InAttribute()] int parameterSet, [InAttribute()] int randomStream);
        
        [DispIdAttribute(0x60030109)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double SampleUniformPS([InAttribute()] int parameterSet, [InAttribute()] int randomStream);
        
        /// <summary>
        /// Last of the PS samplers.
        /// </summary>
        [DispIdAttribute(0x6003010A)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double SampleWeibullPS([InAttribute()] int parameterSet, [InAttribute()] int randomStream);
        
        /// <summary>
        /// The direct samplers take their distribution arguments as double and then the int
        /// randomStream. An int literal in a double position converts implicitly.
        /// </summary>
        [DispIdAttribute(0x6003010B)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double SampleExponential([InAttribute()] double mean, [InAttribute()] int randomStream);
        
        /// <summary>
        /// mean as a double, then randomStream.
        /// </summary>
        [DispIdAttribute(0x6003010C)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double SamplePoisson([InAttribute()] double mean, [InAttribute()] int randomStream);
        
        /// <summary>
        /// The values cross as a VARIANT, and numberOfValues is passed separately. Nothing in the
        /// signature ties the count to the array's length, so the two must be kept consistent by
        /// the caller.
        /// </summary>
        [DispIdAttribute(0x6003010D)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double SampleContinuousEmpirical([InAttribute()] [MarshalAs(UnmanagedType.Struct)] object arrayOfValues, [InAttribute()] int numberOfValues, [InAttribute()] int randomStream);
        
        /// <summary>
        /// Same shape as SampleContinuousEmpirical, under its own DispId.
        /// </summary>
        [DispIdAttribute(0x6003010E)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double SampleDiscreteEmpirical([InAttribute()] [MarshalAs(UnmanagedType.Struct)] object arrayOfValues, [InAttribute()] int numberOfValues, [InAttribute()] int randomStream);
        
        /// <summary>
        /// mean is a double, k is an int, and randomStream comes last.
        /// </summary>
        [DispIdAttribute(0x6003010F)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double SampleErlang([InAttribute()] double mean, [InAttribute()] int k, [InAttribute()] int randomStream);
        
        /// <summary>
        /// alpha1 and then alpha2, both double, followed by randomStream.
        /// </summary>
        [DispIdAttribute(0x60030110)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double SampleBeta([InAttribute()] double alpha1, [InAttribute()] double alpha2, [InAttribute()] int randomStream);
        
        /// <summary>
        /// beta comes first and alpha second, both double. SampleWeibull uses the same order, so
        /// swapping them compiles.
        /// </summary>
        [DispIdAttribute(0x60030111)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double SampleGamma([InAttribute()] double beta, [InAttribute()] double alpha, [InAttribute()] int randomStream);
        
        /// <summary>
        /// mean and then standardDeviation. SampleNormal takes the same arguments in the same
        /// order.
        /// </summary>
        [DispIdAttribute(0x60030112)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double SampleLognormal([InAttribute()] double mean, [InAttribute()] double standardDeviation, [InAttribute()] int randomStream);
        
        /// <summary>
        /// minimum and then maximum. SampleTriangular adds mode between the two.
        /// </summary>
        [DispIdAttribute(0x60030113)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double SampleUniform([InAttribute()] double minimum, [InAttribute()] double maximum, [InAttribute()] int randomStream);
        
        [DispIdAttribute(0x60030114)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double SampleWeibull([InAttribute()] double beta, [InAttribute()] double alpha, [InAttribute()] int randomStream);
        
        [DispIdAttribute(0x60030115)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double SampleNormal([InAttribute()] double mean, [InAttribute()] double standardDeviation, [InAttribute()] int randomStream);
        
        /// <summary>
        /// minimum, mode, maximum, and then randomStream. The three doubles can be passed in any
        /// order without a compile error.
        /// </summary>
        [DispIdAttribute(0x60030116)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double SampleTriangular([InAttribute()] double minimum, [InAttribute()] double mode, [InAttribute()] double maximum, [InAttribute()] int randomStream);
        
        /// <summary>
        /// Four doubles, the last declared only as p4, followed by randomStream.
        /// </summary>
        [DispIdAttribute(0x60030117)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double SampleJohnson([InAttribute()] double gamma, [InAttribute()] double delta, [InAttribute()] double lambda, [InAttribute()] double p4, [InAttribute()] int randomStream);
        
        /// <summary>
        /// Write-only in this interface: no get_ member shares DispId 0x60030118. The index comes
        /// first and the value second.
        /// </summary>
        [DispIdAttribute(0x60030118)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        void set_InitialVariableArrayValue([InAttribute()] int index, [InAttribute()] double p1);
        
        /// <summary>
        /// Write-only in this interface, taking an int value. set_InitialResourceCapacityFractional
        /// takes a double under DispId 0x6003018C.
        /// </summary>
        [DispIdAttribute(0x60030119)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        void set_InitialResourceCapacity([InAttribute()] int resourceNumber, [InAttribute()] int p1);
        
        /// <summary>
        /// Marked hidden in the type library, which affects browsing tools, not calls. Every result
        /// comes back through eleven out parameters: three BSTRs converted to strings and eight
        /// ints. C# requires a variable for each one.
        /// </summary>
        [DispIdAttribute(0x60030120)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [TypeLibFuncAttribute(TypeLibFuncFlags.FHidden)]
        void VariableInformation([InAttribute()] int variableNumber, [MarshalAs(UnmanagedType.BStr)] out string Name, [MarshalAs(UnmanagedType.BStr)] out string categoryName, [MarshalAs(UnmanagedType.BStr)] out string responseCategoryName, out int clearOption, out int startingVariableIndex, out int endingVariableIndex, out int numDimensions, out int firstLowerLimit, out int firstUpperLimit, out int secondLowerLimit, out int secondUpperLimit);
        
        /// <summary>
        /// Returns a double for resourceNumber. ResourceIdleCost and ResourceUsageCost, declared
        /// next, carry DispIds 0x60030187 and 0x60030188, out of sequence with their neighbours.
        /// Late-bound calls follow the DispId and early-bound calls follow this declaration order.
        /// </summary>
        [DispIdAttribute(0x60030121)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double ResourceBusyCost([InAttribute()] int resourceNumber);
        
        /// <summary>
        /// Its DispId is out of sequence with the surrounding members. It must stay in this
        /// position to keep its vtable slot, whatever its DispId.
        /// </summary>
        [DispIdAttribute(0x60030187)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double ResourceIdleCost([InAttribute()] int resourceNumber);
        
        /// <summary>
        /// DispId 0x60030188 is out of sequence here, while the member declared next resumes at
        /// 0x60030122.
        /// </summary>
        [DispIdAttribute(0x60030188)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double ResourceUsageCost([InAttribute()] int resourceNumber);
        
        /// <summary>
        /// The four ToBaseTime calls each take one double duration and return a double. They differ
        /// only in the unit their parameter names.
        /// </summary>
        [DispIdAttribute(0x60030122)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double SecondsToBaseTime([InAttribute()] double timeDurationInSeconds);
        
        [DispIdAttribute(0x60030123)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double MinutesToBaseTime([InAttribute()] double timeDurationInMinutes);
        
        [DispIdAttribute(0x60030124)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double HoursToBaseTime([InAttribute()] double timeDurationInHours);
        
        [DispIdAttribute(0x60030125)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double DaysToBaseTime([InAttribute()] double timeDurationInDays);
        
        /// <summary>
        /// Keyed by scheduleNumber and returning a double.
        /// </summary>
        [DispIdAttribute(0x60030126)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double ScheduleCurrentValue([InAttribute()] int scheduleNumber);
        
        /// <summary>
        /// Returns a double, unlike the int ResourceNumberBusy.
        /// </summary>
        [DispIdAttribute(0x60030127)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double ResourceTotalQuantitySeized([InAttribute()] int resourceNumber);
        
        /// <summary>
        /// Keyed by an entityLocation, returning an int.
        /// </summary>
        [DispIdAttribute(0x60030128)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int GroupType([InAttribute()] int entityLocation);
        
        /// <summary>
        /// A double keyed by resourceNumber.
        /// </summary>
        [DispIdAttribute(0x60030129)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double ResourceInstantaneousUtilization([InAttribute()] int resourceNumber);
        
        /// <summary>
        /// Start of the per-entity double reads keyed by entityLocation. The Difference forms
        /// further down repeat the same keys under separate DispIds.
        /// </summary>
        [DispIdAttribute(0x6003012A)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double EntityCreationTime([InAttribute()] int entityLocation);
        
        /// <summary>
        /// Returns an int, while the reads around it return double.
        /// </summary>
        [DispIdAttribute(0x6003012B)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int EntitySerialNumber([InAttribute()] int entityLocation);
        
        [DispIdAttribute(0x6003012C)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double EntityNonValueAddedCost([InAttribute()] int entityLocation);
        
        [DispIdAttribute(0x6003012D)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double EntityNonValueAddedTime([InAttribute()] int entityLocation);
        
        [DispIdAttribute(0x6003012E)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double EntityOtherCost([InAttribute()] int entityLocation);
        
        [DispIdAttribute(0x6003012F)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double EntityOtherTime([InAttribute()] int entityLocation);
        
        /// <summary>
        /// A double keyed by entityLocation.
        /// </summary>
        [DispIdAttribute(0x60030130)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double EntityStartTime([InAttribute()] int entityLocation);
        
        [DispIdAttribute(0x60030131)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double EntityTransferCost([InAttribute()] int entityLocation);
        
        [DispIdAttribute(0x60030132)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double EntityTransferTime([InAttribute()] int entityLocation);
        
        [DispIdAttribute(0x60030133)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double EntityValueAddedCost([InAttribute()] int entityLocation);
        
        [DispIdAttribute(0x60030134)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double EntityValueAddedTime([InAttribute()] int entityLocation);
        
        [DispIdAttribute(0x60030135)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double EntityWaitCost([InAttribute()] int entityLocation);
        
        /// <summary>
        /// Last of the non-Difference entity reads.
        /// </summary>
        [DispIdAttribute(0x60030136)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double EntityWaitTime([InAttribute()] int entityLocation);
        
        /// <summary>
        /// The Difference reads start here. Each takes one entityLocation and returns a double,
        /// mirroring the cost and time reads above.
        /// </summary>
        [DispIdAttribute(0x60030137)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double EntityNonValueAddedCostDifference([InAttribute()] int entityLocation);
        
        [DispIdAttribute(0x60030138)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double EntityNonValueAddedTimeDifference([InAttribute()] int entityLocation);
        
        [DispIdAttribute(0x60030139)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double EntityOtherCostDifference([InAttribute()] int entityLocation);
        
        [DispIdAttribute(0x6003013A)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double EntityOtherTimeDifference([InAttribute()] int entityLocation);
        
        /// <summary>
        /// Same shape as the other Difference reads.
        /// </summary>
        [DispIdAttribute(0x6003013B)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double EntityStartTimeDifference([InAttribute()] int entityLocation);
        
        [DispIdAttribute(0x6003013C)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double EntityTransferCostDifference([InAttribute()] int entityLocation);
        
        [DispIdAttribute(0x6003013D)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double EntityTransferTimeDifference([InAttribute()] int entityLocation);
        
        [DispIdAttribute(0x6003013E)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double EntityValueAddedCostDifference([InAttribute()] int entityLocation);
        
        [DispIdAttribute(0x6003013F)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double EntityValueAddedTimeDifference([InAttribute()] int entityLocation);
        
        [DispIdAttribute(0x60030140)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double EntityWaitCostDifference([InAttribute()] int entityLocation);
        
        /// <summary>
        /// Last of the Difference reads.
        /// </summary>
        [DispIdAttribute(0x60030141)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double EntityWaitTimeDifference([InAttribute()] int entityLocation);
        
        /// <summary>
        /// EntityCurrentStation and EntityPlannedStation both take an entityLocation and return an
        /// int station.
        /// </summary>
        [DispIdAttribute(0x60030142)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int EntityCurrentStation([InAttribute()] int entityLocation);
        
        [DispIdAttribute(0x60030143)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int EntityPlannedStation([InAttribute()] int entityLocation);
        
        /// <summary>
        /// The Initial reads are keyed by entityType rather than by entityLocation. Both keys are
        /// plain int, so passing one for the other compiles.
        /// </summary>
        [DispIdAttribute(0x60030144)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double InitialEntityHoldCostRate([InAttribute()] int entityType);
        
        [DispIdAttribute(0x60030145)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double InitialEntityNonValueAddedCost([InAttribute()] int entityType);
        
        [DispIdAttribute(0x60030146)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double InitialEntityOtherCost([InAttribute()] int entityType);
        
        /// <summary>
        /// The only Initial read that returns an int.
        /// </summary>
        [DispIdAttribute(0x60030147)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int InitialEntityPicture([InAttribute()] int entityType);
        
        [DispIdAttribute(0x60030148)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double InitialEntityTransferCost([InAttribute()] int entityType);
        
        [DispIdAttribute(0x60030149)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double InitialEntityValueAddedCost([InAttribute()] int entityType);
        
        /// <summary>
        /// Last of the Initial reads.
        /// </summary>
        [DispIdAttribute(0x6003014A)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double InitialEntityWaitCost([InAttribute()] int entityType);
        
        /// <summary>
        /// The Entities and Resources totals take no argument and return a double.
        /// </summary>
        [DispIdAttribute(0x6003014B)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double EntitiesValueAddedCost();
        
        [DispIdAttribute(0x6003014C)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double EntitiesNonValueAddedCost();
        
        [DispIdAttribute(0x6003014D)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double EntitiesWaitCost();
        
        [DispIdAttribute(0x6003014E)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double EntitiesTransferCost();
        
        [DispIdAttribute(0x6003014F)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double EntitiesOtherCost();
        
        /// <summary>
        /// A no-argument double, like the other totals.
        /// </summary>
        [DispIdAttribute(0x60030150)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double EntitiesTotalCost();
        
        [DispIdAttribute(0x60030151)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double ResourcesUsageCost();
        
        [DispIdAttribute(0x60030152)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double ResourcesBusyCost();
        
        [DispIdAttribute(0x60030153)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double ResourcesIdleCost();
        
        [DispIdAttribute(0x60030154)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double ResourcesTotalCost();
        
        /// <summary>
        /// Takes no argument and returns a double.
        /// </summary>
        [DispIdAttribute(0x60030155)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double SystemTotalCost();
        
        /// <summary>
        /// Returns an int. The cost totals above return double.
        /// </summary>
        [DispIdAttribute(0x60030156)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int EntitiesNumberRecorded();
        
        /// <summary>
        /// A no-argument double.
        /// </summary>
        [DispIdAttribute(0x60030157)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double TimeSinceLastClear();
        
        /// <summary>
        /// The three OfType counts take an entityType and return an int.
        /// </summary>
        [DispIdAttribute(0x60030158)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int EntitiesNumberInOfType([InAttribute()] int entityType);
        
        [DispIdAttribute(0x60030159)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int EntitiesNumberOutOfType([InAttribute()] int entityType);
        
        [DispIdAttribute(0x6003015A)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int EntitiesNumberOfActiveOfType([InAttribute()] int entityType);
        
        /// <summary>
        /// Start of the station reads, each keyed by stationNumber and returning a double.
        /// </summary>
        [DispIdAttribute(0x6003015B)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double StationValueAddedTime([InAttribute()] int stationNumber);
        
        [DispIdAttribute(0x6003015C)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double StationNonValueAddedTime([InAttribute()] int stationNumber);
        
        [DispIdAttribute(0x6003015D)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double StationWaitTime([InAttribute()] int stationNumber);
        
        [DispIdAttribute(0x6003015E)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double StationTransferTime([InAttribute()] int stationNumber);
        
        [DispIdAttribute(0x6003015F)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double StationOtherTime([InAttribute()] int stationNumber);
        
        [DispIdAttribute(0x60030160)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double StationTotalTime([InAttribute()] int stationNumber);
        
        /// <summary>
        /// The station cost reads follow the station time reads in the same order.
        /// </summary>
        [DispIdAttribute(0x60030161)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double StationValueAddedCost([InAttribute()] int stationNumber);
        
        [DispIdAttribute(0x60030162)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double StationNonValueAddedCost([InAttribute()] int stationNumber);
        
        [DispIdAttribute(0x60030163)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double StationWaitCost([InAttribute()] int stationNumber);
        
        [DispIdAttribute(0x60030164)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double StationTransferCost([InAttribute()] int stationNumber);
        
        [DispIdAttribute(0x60030165)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double StationOtherCost([InAttribute()] int stationNumber);
        
        /// <summary>
        /// Last of the station reads.
        /// </summary>
        [DispIdAttribute(0x60030166)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double StationTotalCost([InAttribute()] int stationNumber);
        
        /// <summary>
        /// The area reads repeat the station reads' order, keyed by areaNumber.
        /// </summary>
        [DispIdAttribute(0x60030167)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double AreaValueAddedTime([InAttribute()] int areaNumber);
        
        [DispIdAttribute(0x60030168)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double AreaNonValueAddedTime([InAttribute()] int areaNumber);
        
        [DispIdAttribute(0x60030169)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double AreaWaitTime([InAttribute()] int areaNumber);
        
        [DispIdAttribute(0x6003016A)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double AreaTransferTime([InAttribute()] int areaNumber);
        
        [DispIdAttribute(0x6003016B)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double AreaOtherTime([InAttribute()] int areaNumber);
        
        [DispIdAttribute(0x6003016C)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double AreaTotalTime([InAttribute()] int areaNumber);
        
        /// <summary>
        /// The area cost reads, in the same order as the area time reads above.
        /// </summary>
        [DispIdAttribute(0x6003016D)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double AreaValueAddedCost([InAttribute()] int areaNumber);
        
        [DispIdAttribute(0x6003016E)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double AreaNonValueAddedCost([InAttribute()] int areaNumber);
        
        [DispIdAttribute(0x6003016F)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double AreaWaitCost([InAttribute()] int areaNumber);
        
        [DispIdAttribute(0x60030170)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double AreaTransferCost([InAttribute()] int areaNumber);
        
        [DispIdAttribute(0x60030171)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double AreaOtherCost([InAttribute()] int areaNumber);
        
        /// <summary>
        /// Last of the area reads.
        /// </summary>
        [DispIdAttribute(0x60030172)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double AreaTotalCost([InAttribute()] int areaNumber);
        
        /// <summary>
        /// The first three MfgOrders counts take no argument, and the OfType three take an
        /// entityType; all return int.
        /// </summary>
        [DispIdAttribute(0x60030173)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int MfgOrdersNumberReleased();
        
        [DispIdAttribute(0x60030174)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int MfgOrdersNumberGoodCompleted();
        
        [DispIdAttribute(0x60030175)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int MfgOrdersNumberBadCompleted();
        
        /// <summary>
        /// Same counts as the three above, narrowed by an entityType int.
        /// </summary>
        [DispIdAttribute(0x60030176)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int MfgOrdersNumberReleasedOfType([InAttribute()] int entityType);
        
        [DispIdAttribute(0x60030177)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int MfgOrdersNumberGoodCompletedOfType([InAttribute()] int entityType);
        
        [DispIdAttribute(0x60030178)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int MfgOrdersNumberBadCompletedOfType([InAttribute()] int entityType);
        
        /// <summary>
        /// opParameterNumber comes first and entityLocation second, the reverse of most entity
        /// calls, where the location leads.
        /// </summary>
        [DispIdAttribute(0x60030179)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double OperationParameterValue([InAttribute()] int opParameterNumber, [InAttribute()] int entityLocation);
        
        /// <summary>
        /// The Calendar part reads each take a double elapsed time and return an int.
        /// </summary>
        [DispIdAttribute(0x6003017A)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int CalendarYear([InAttribute()] double elapsedTimeValue);
        
        [DispIdAttribute(0x6003017B)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int CalendarMonth([InAttribute()] double elapsedTimeValue);
        
        [DispIdAttribute(0x6003017C)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int CalendarDayOfYear([InAttribute()] double elapsedTimeValue);
        
        [DispIdAttribute(0x6003017D)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int CalendarDayOfMonth([InAttribute()] double elapsedTimeValue);
        
        [DispIdAttribute(0x6003017E)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int CalendarDayOfWeek([InAttribute()] double elapsedTimeValue);
        
        /// <summary>
        /// Same double-in, int-out shape.
        /// </summary>
        [DispIdAttribute(0x6003017F)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int CalendarHour([InAttribute()] double elapsedTimeValue);
        
        [DispIdAttribute(0x60030180)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int CalendarMinute([InAttribute()] double elapsedTimeValue);
        
        [DispIdAttribute(0x60030181)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int CalendarSecond([InAttribute()] double elapsedTimeValue);
        
        /// <summary>
        /// Last of the Calendar part reads.
        /// </summary>
        [DispIdAttribute(0x60030182)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int CalendarWeek([InAttribute()] double elapsedTimeValue);
        
        /// <summary>
        /// year, month, day in that order, all int, returning a double. Swapping month and day
        /// compiles.
        /// </summary>
        [DispIdAttribute(0x60030183)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double CalendarDateToBaseTime([InAttribute()] int year, [InAttribute()] int month, [InAttribute()] int day);
        
        /// <summary>
        /// The Material reads take a materialNumber and return a double.
        /// </summary>
        [DispIdAttribute(0x60030184)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double MaterialQuantityOnOrder([InAttribute()] int materialNumber);
        
        [DispIdAttribute(0x60030185)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double MaterialQuantityOnHand([InAttribute()] int materialNumber);
        
        [DispIdAttribute(0x60030186)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double MaterialQuantityRequiredForNotReleased([InAttribute()] int materialNumber);
        
        /// <summary>
        /// DispId 0x60030189 picks up after 0x60030188, which ResourceUsageCost uses earlier.
        /// </summary>
        [DispIdAttribute(0x60030189)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double MaterialQuantityRequiredForReleased([InAttribute()] int materialNumber);
        
        /// <summary>
        /// Pairs with set_ResourceCapacityFractional through DispId 0x6003018A. It is a double
        /// counterpart to the int get_ResourceCapacity.
        /// </summary>
        [DispIdAttribute(0x6003018A)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        double get_ResourceCapacityFractional([InAttribute()] int resourceNumber);
        
        /// <summary>
        /// resourceNumber first, then the double capacity.
        /// </summary>
        [DispIdAttribute(0x6003018A)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        void set_ResourceCapacityFractional([InAttribute()] int resourceNumber, [InAttribute()] double capacity);
        
        /// <summary>
        /// A double counterpart to ResourceNumberBusy.
        /// </summary>
        [DispIdAttribute(0x6003018B)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double ResourceNumberBusyFractional([InAttribute()] int resourceNumber);
        
        /// <summary>
        /// Write-only in this interface: no get_ member carries DispId 0x6003018C.
        /// </summary>
        [DispIdAttribute(0x6003018C)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        void set_InitialResourceCapacityFractional([InAttribute()] int resourceNumber, [InAttribute()] double p1);
        
        /// <summary>
        /// Paired with set_entityType through DispId 0x6003018D and keyed by entityLocation.
        /// </summary>
        [DispIdAttribute(0x6003018D)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        int get_entityType([InAttribute()] int entityLocation);
        
        /// <summary>
        /// entityLocation first, then the int Type value.
        /// </summary>
        [DispIdAttribute(0x6003018D)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        void set_entityType([InAttribute()] int entityLocation, [InAttribute()] int Type);
        
        /// <summary>
        /// A double keyed by entityLocation. set_EntityHoldCostRate shares its DispId.
        /// </summary>
        [DispIdAttribute(0x6003018E)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        double get_EntityHoldCostRate([InAttribute()] int entityLocation);
        
        /// <summary>
        /// entityLocation first, then the double rate.
        /// </summary>
        [DispIdAttribute(0x6003018E)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        void set_EntityHoldCostRate([InAttribute()] int entityLocation, [InAttribute()] double rate);
        
        /// <summary>
        /// get_TankCapacity and get_TankLevel have setters; the other Tank reads that follow are
        /// read-only here, because no set_ shares their DispIds.
        /// </summary>
        [DispIdAttribute(0x60030190)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        double get_TankCapacity([InAttribute()] int tankNumber);
        
        /// <summary>
        /// tankNumber first, then the double capacity.
        /// </summary>
        [DispIdAttribute(0x60030190)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        void set_TankCapacity([InAttribute()] int tankNumber, [InAttribute()] double capacity);
        
        [DispIdAttribute(0x60030191)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        double get_TankLevel([InAttribute()] int tankNumber);
        
        /// <summary>
        /// tankNumber first, then the double level.
        /// </summary>
        [DispIdAttribute(0x60030191)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        void set_TankLevel([InAttribute()] int tankNumber, [InAttribute()] double level);
        
        /// <summary>
        /// Read-only in this interface, under DispId 0x60030192.
        /// </summary>
        [DispIdAttribute(0x60030192)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        double get_TankNetRate([InAttribute()] int tankNumber);
        
        [DispIdAttribute(0x60030193)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        double get_TankQtyAdded([InAttribute()] int tankNumber);
        
        [DispIdAttribute(0x60030194)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        double get_TankQtyRemoved([InAttribute()] int tankNumber);
        
        /// <summary>
        /// get_RegulatorMaxRate is the only Regulator member with a setter.
        /// </summary>
        [DispIdAttribute(0x60030195)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        double get_RegulatorMaxRate([InAttribute()] int regulatorNumber);
        
        /// <summary>
        /// regulatorNumber and then the double rate.
        /// </summary>
        [DispIdAttribute(0x60030195)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        void set_RegulatorMaxRate([InAttribute()] int regulatorNumber, [InAttribute()] double rate);
        
        /// <summary>
        /// Returns an int. The other Regulator reads return double, except get_RegulatorTank, which
        /// also returns an int.
        /// </summary>
        [DispIdAttribute(0x60030196)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        int get_RegulatorState([InAttribute()] int regulatorNumber);
        
        [DispIdAttribute(0x60030197)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        double get_RegulatorRate([InAttribute()] int regulatorNumber);
        
        [DispIdAttribute(0x60030198)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        double get_RegulatorQtyAdded([InAttribute()] int regulatorNumber);
        
        [DispIdAttribute(0x60030199)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        double get_RegulatorQtyRemoved([InAttribute()] int regulatorNumber);
        
        /// <summary>
        /// Keyed by regulatorNumber and returning an int.
        /// </summary>
        [DispIdAttribute(0x6003019A)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        int get_RegulatorTank([InAttribute()] int regulatorNumber);
        
        /// <summary>
        /// A double keyed by sensorID. Among the Sensor members, only get_SensorState has a setter.
        /// </summary>
        [DispIdAttribute(0x6003019C)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        double get_SensorLocation([InAttribute()] int sensorID);
        
        [DispIdAttribute(0x6003019D)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        int get_SensorState([InAttribute()] int sensorID);
        
        /// <summary>
        /// sensorID and then the int State value.
        /// </summary>
        [DispIdAttribute(0x6003019D)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        void set_SensorState([InAttribute()] int sensorID, [InAttribute()] int State);
        
        [DispIdAttribute(0x6003019E)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        int get_SensorTank([InAttribute()] int sensorID);
        
        /// <summary>
        /// Returns an int rather than a bool, unlike get_EntityLocationIsValid.
        /// </summary>
        [DispIdAttribute(0x6003019F)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        int get_SensorIsCovered([InAttribute()] int sensorID);
        
        /// <summary>
        /// Two int keys, numSrcReg and numDestReg, returning a double. The DispId jumps to
        /// 0x60030200 here.
        /// </summary>
        [DispIdAttribute(0x60030200)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        double get_FlowRate([InAttribute()] int numSrcReg, [InAttribute()] int numDestReg);
        
        /// <summary>
        /// The last member, so a new member can be added only after this one without shifting
        /// existing slots. Its bool result is marshaled as a COM VARIANT_BOOL by default on a COM
        /// interface.
        /// </summary>
        [DispIdAttribute(0x60030202)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName()]
        bool get_EntityLocationIsValid([InAttribute()] int entityLocation);
    }
}
