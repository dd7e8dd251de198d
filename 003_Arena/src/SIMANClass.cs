/*
 * Wraps a creatable COM coclass so managed code can call it: `new SIMANClass()` makes the runtime
 * create the COM object named by the Guid on the class, and the class keeps no managed state of
 * its own. Every member is an extern InternalCall stub. The runtime forwards each call to the COM
 * object through the ISIMAN and SIMAN interfaces the class implements, so all values live in the
 * COM server and are read or changed on each call. Most members take int numbers that select an
 * entity, queue, resource, statistic, station or other model object and return an int, double,
 * string or VARIANT. Members come in three shapes: plain methods, get_/set_ accessor pairs tied
 * together by a shared DispId, and lone getters or setters that have no partner.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Arena
{
    /// <summary>
    /// ComImport and the Guid together let the C# `new` operator create the COM object instead of
    /// running a managed constructor, and FCanCreate marks the coclass as creatable.
    /// ClassInterfaceType.None means no class interface is generated, so the COM surface is the
    /// ISIMAN and SIMAN interfaces in the base list. Adding a member here without a matching
    /// interface member and DispId gives it nothing to forward to.
    /// </summary>
    [ComImport()]
    [TypeLibType(TypeLibTypeFlags.FCanCreate)]
    [ClassInterface(ClassInterfaceType.None)]
    [Guid("038FE2F7-21E7-11D0-BE8D-0020AF0F614B")]
    public class SIMANClass : ISIMAN, SIMAN
    {
        /// <summary>
        /// A get_ and a set_ marked SpecialName with the same DispId are the two halves of one COM
        /// property.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1610743812)]
        public virtual extern int get_RunMaximumReplications();
        /// <summary>
        /// Setter half of the int property whose getter sits just above. The value to write travels
        /// in the parameter named retval, and the other setters below reuse that name for their
        /// value argument.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1610743812)]
        public virtual extern void set_RunMaximumReplications([In] int retval);
        /// <summary>
        /// A plain method with no SpecialName, so it has no setter partner. It returns the int
        /// straight from the COM object on every call, and nothing is cached on the managed side.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743816)]
        public virtual extern int RunCurrentReplication();
        /// <summary>
        /// Getter of an int property whose setter, set_IndexVariable, is declared much further down
        /// with the same DispId, 1610743818. If either half's DispId changes, the two stop forming
        /// one property.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1610743818)]
        public virtual extern int get_IndexVariable();
        /// <summary>
        /// Indexed getters start here. The leading int arguments pick an element, and the return
        /// type is the element's type. Each has a set_ partner further down with the same DispId
        /// that takes the same keys first and the new value last; for example, get_RateValue(index)
        /// at 1610743820 pairs with set_RateValue(index, retval).
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1610743820)]
        public virtual extern double get_RateValue([In] int index);
        /// <summary>
        /// The Previous variants are separate members from RateValue and LevelValue, each with its
        /// own DispId, one above the current-value accessor, and its own setter. Reading one does
        /// not go through the other on the managed side.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1610743821)]
        public virtual extern double get_RatePreviousValue([In] int index);
        /// <summary>
        /// Same shape as get_RateValue: one int index in, one double out, with set_LevelValue as
        /// its partner at DispId 1610743822.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1610743822)]
        public virtual extern double get_LevelValue([In] int index);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1610743823)]
        public virtual extern double get_LevelPreviousValue([In] int index);
        /// <summary>
        /// Takes a single index, unlike VariableValue further down, which takes a variable number
        /// and two indices.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1610743824)]
        public virtual extern double get_VariableArrayValue([In] int index);
        /// <summary>
        /// Velocity getters are keyed by conveyor or transporter number and return a double. Their
        /// setters, set_ConveyorVelocity and set_TransporterVelocity, share DispIds 1610743825 and
        /// 1610743826.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1610743825)]
        public virtual extern double get_ConveyorVelocity([In] int conveyorNumber);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1610743826)]
        public virtual extern double get_TransporterVelocity([In] int transporterNumber);
        /// <summary>
        /// Returns an int, unlike the velocity getters above. Its setter set_CounterLimit therefore
        /// takes an int value as well, so the value is never converted from a double.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1610743827)]
        public virtual extern int get_CounterLimit([In] int counterNumber);
        /// <summary>
        /// These three attribute getters are keyed by an int entity location and return int. The
        /// matching setters, with DispIds 1610743828 to 1610743830, take the location first and the
        /// int value second.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1610743828)]
        public virtual extern int get_EntitySequenceIndexAttribute([In] int entityLocation);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1610743829)]
        public virtual extern int get_EntityStationAttribute([In] int entityLocation);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1610743830)]
        public virtual extern int get_EntitySequenceAttribute([In] int entityLocation);
        /// <summary>
        /// Integer capacity. A double-typed pair, get_/set_ResourceCapacityFractional, is declared
        /// near the end under a different DispId, so the two are separate members of the COM
        /// object.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1610743831)]
        public virtual extern int get_ResourceCapacity([In] int resourceNumber);
        /// <summary>
        /// Keyed by station number, while its int result is named after intersections. Its
        /// parameter is a station number even though IntersectionLength further down takes a
        /// parameter spelled IntersectionNumber.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1610743832)]
        public virtual extern int get_IntersectionNumber([In] int stationNumber);
        /// <summary>
        /// Returns the state as an int code. The setter set_ResourceState shares DispId 1610743833
        /// and takes the resource number first, then the int value.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1610743833)]
        public virtual extern int get_ResourceState([In] int resourceNumber);
        /// <summary>
        /// First getter with two keys: transporter number, then unit number. Its setter adds the
        /// int value as a third argument, and the arguments stay in that order.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1610743834)]
        public virtual extern int get_TransporterUnitStatus([In] int transporterNumber, [In] int unitNumber);
        /// <summary>
        /// Two keys, the sequence set number and an index within it; set_SequenceStation appends
        /// the int value after both.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1610743835)]
        public virtual extern int get_SequenceStation([In] int sequenceSetNumber, [In] int index);
        /// <summary>
        /// Two keys, the parameter set number and the parameter number, returning a double. The
        /// setter under DispId 1610743836 takes both keys, then the double.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1610743836)]
        public virtual extern double get_ParameterValue([In] int parameterSetNumber, [In] int parameterNumber);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1610743837)]
        public virtual extern double get_TransporterUnitVelocity([In] int transporterNumber, [In] int unitNumber);
        /// <summary>
        /// The second argument is a double x value rather than an int index, so the table is looked
        /// up by a real-valued key. The setter therefore takes two doubles in a row, xValue and
        /// then the value.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1610743838)]
        public virtual extern double get_TableFunction([In] int tableNumber, [In] double xValue);
        /// <summary>
        /// Two int keys, the entity location and the attribute number, returning a double. For
        /// attribute reads with extra indices, AttributeValue further down takes four arguments.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1610743839)]
        public virtual extern double get_EntityAttribute([In] int entityLocation, [In] int attributeNumber);
        /// <summary>
        /// The setters from here mirror the getters above in the same order. Each one shares its
        /// getter's DispId and adds one trailing value argument whose type is the getter's return
        /// type, int or double.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1610743818)]
        public virtual extern void set_IndexVariable([In] int retval);
        /// <summary>
        /// The index comes first and the double to store comes last. Putting them the other way
        /// round does not compile, because the value is a double and the index is an int.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1610743820)]
        public virtual extern void set_RateValue([In] int index, [In] double retval);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1610743821)]
        public virtual extern void set_RatePreviousValue([In] int index, [In] double retval);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1610743822)]
        public virtual extern void set_LevelValue([In] int index, [In] double retval);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1610743823)]
        public virtual extern void set_LevelPreviousValue([In] int index, [In] double retval);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1610743824)]
        public virtual extern void set_VariableArrayValue([In] int index, [In] double retval);
        /// <summary>
        /// The value is a double velocity for the conveyor numbered in the first argument, the same
        /// key that get_ConveyorVelocity reads.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1610743825)]
        public virtual extern void set_ConveyorVelocity([In] int conveyorNumber, [In] double retval);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1610743826)]
        public virtual extern void set_TransporterVelocity([In] int transporterNumber, [In] double retval);
        /// <summary>
        /// Both arguments are int, so swapping counterNumber and the limit compiles without
        /// warning. The argument order has to be kept by hand.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1610743827)]
        public virtual extern void set_CounterLimit([In] int counterNumber, [In] int retval);
        /// <summary>
        /// The three entity-attribute setters take the location first and the int value second.
        /// Like set_CounterLimit, they accept swapped arguments silently because both are int.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1610743828)]
        public virtual extern void set_EntitySequenceIndexAttribute([In] int entityLocation, [In] int retval);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1610743829)]
        public virtual extern void set_EntityStationAttribute([In] int entityLocation, [In] int retval);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1610743830)]
        public virtual extern void set_EntitySequenceAttribute([In] int entityLocation, [In] int retval);
        /// <summary>
        /// Writes an integer capacity. For a non-integer capacity, the separate
        /// set_ResourceCapacityFractional under DispId 1610744202 takes a double.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1610743831)]
        public virtual extern void set_ResourceCapacity([In] int resourceNumber, [In] int retval);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1610743832)]
        public virtual extern void set_IntersectionNumber([In] int stationNumber, [In] int retval);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1610743833)]
        public virtual extern void set_ResourceState([In] int resourceNumber, [In] int retval);
        /// <summary>
        /// Three int arguments: transporter, unit, and then the status value. Any mix-up of their
        /// order compiles, because every argument is int.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1610743834)]
        public virtual extern void set_TransporterUnitStatus([In] int transporterNumber, [In] int unitNumber, [In] int retval);
        /// <summary>
        /// Three int arguments again: sequence set, index, and then the station value to store at
        /// that position.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1610743835)]
        public virtual extern void set_SequenceStation([In] int sequenceSetNumber, [In] int index, [In] int retval);
        /// <summary>
        /// Two int keys, then a double value. Only the value's type differs from the keys, so
        /// swapping the two keys still compiles.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1610743836)]
        public virtual extern void set_ParameterValue([In] int parameterSetNumber, [In] int parameterNumber, [In] double retval);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1610743837)]
        public virtual extern void set_TransporterUnitVelocity([In] int transporterNumber, [In] int unitNumber, [In] double retval);
        /// <summary>
        /// Both the x key and the value are double, so swapping xValue and retval compiles and
        /// writes to the wrong key. The order is xValue first, then the value.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1610743838)]
        public virtual extern void set_TableFunction([In] int tableNumber, [In] double xValue, [In] double retval);
        /// <summary>
        /// Writes the double attribute value for the entity location and attribute number given
        /// first, the same two keys get_EntityAttribute reads.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1610743839)]
        public virtual extern void set_EntityAttribute([In] int entityLocation, [In] int attributeNumber, [In] double retval);
        /// <summary>
        /// Returns an int. The entity-oriented members below also take an int entityLocation, so
        /// the result can be passed to them without conversion.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743863)]
        public virtual extern int ActiveEntity();
        /// <summary>
        /// Takes a frequency number and a category and returns the percentage as a double.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743864)]
        public virtual extern double FrequencyCategoryStandardPercent([In] int frequencyNumber, [In] int category);
        /// <summary>
        /// Takes two ints named p1 and p2, in the positions where FrequencyCategoryStandardPercent
        /// takes frequencyNumber and category.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743865)]
        public virtual extern double FrequencyCategoryRestrictedPercent([In] int p1, [In] int p2);
        /// <summary>
        /// UnmanagedType.Struct marshals sourceArray as a VARIANT. A managed array passed here
        /// reaches the COM side as a VARIANT wrapping a SAFEARRAY, and a null argument arrives as
        /// an empty VARIANT.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743866)]
        public virtual extern void EntityAssignAttributes([In] int entityLocation, [In] [MarshalAs(UnmanagedType.Struct)] object sourceArray);
        /// <summary>
        /// The attributes come back through an out VARIANT, not a return value. The runtime
        /// converts it to a managed object, often an array when it holds a SAFEARRAY, and callers
        /// must cast it themselves. Nothing is passed in besides the location.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743867)]
        public virtual extern void EntityCopyAttributes([In] int entityLocation, [MarshalAs(UnmanagedType.Struct)] out object retval);
        /// <summary>
        /// Clears statistics with no argument. The per-kind clear methods that follow each take one
        /// number and act on a single counter, cstat, dstat, frequency or tally.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743868)]
        public virtual extern void StatisticsClearAll();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743869)]
        public virtual extern void WriteSummaryReport();
        /// <summary>
        /// Takes only the entity location, not an event number or a time.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743870)]
        public virtual extern void CalendarCancelEntity([In] int entityLocation);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743871)]
        public virtual extern void CounterClear([In] int counterNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743872)]
        public virtual extern void CStatClear([In] int cstatNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743873)]
        public virtual extern void DStatClear([In] int dstatNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743874)]
        public virtual extern void FrequencyClear([In] int frequencyNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743875)]
        public virtual extern void TallyClear([In] int tallyNumber);
        /// <summary>
        /// Adds an int increment to the counter numbered first. Because both arguments are int,
        /// their order must be kept by hand.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743876)]
        public virtual extern void CounterRecordObservation([In] int counterNumber, [In] int increment);
        /// <summary>
        /// Returns the new entity's location as an int. EntityDispose takes the same kind of int
        /// location as its only argument.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743877)]
        public virtual extern int EntityCreate();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743878)]
        public virtual extern void EntityDispose([In] int entityLocation);
        /// <summary>
        /// Takes only the signal number. SignalSendLimited below adds a second int,
        /// numberToRelease.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743879)]
        public virtual extern void SignalSend([In] int signalNumber);
        /// <summary>
        /// Every entity-movement method here takes entityLocation as its first argument, followed
        /// by the destination's number: station, queue or block.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743880)]
        public virtual extern void EntitySendToStation([In] int entityLocation, [In] int stationNumber);
        /// <summary>
        /// Two queue-insert variants share the same (entityLocation, queueNumber) signature and
        /// differ only by name and DispId. Calling the wrong one still compiles.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743881)]
        public virtual extern void EntityInsertIntoQueueByRank([In] int entityLocation, [In] int queueNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743882)]
        public virtual extern void EntityInsertIntoQueue([In] int entityLocation, [In] int queueNumber);
        /// <summary>
        /// Keeps the same argument order as the insert methods, entity location first and queue
        /// number second.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743883)]
        public virtual extern void QueueRemoveEntity([In] int entityLocation, [In] int queueNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743884)]
        public virtual extern void SignalSendLimited([In] int signalNumber, [In] int numberToRelease);
        /// <summary>
        /// The picture is passed as an int number, not as a name or a string.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743885)]
        public virtual extern void EntitySetPicture([In] int entityLocation, [In] int newPicture);
        /// <summary>
        /// Unlike CounterRecordObservation, the observed value is a double.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743886)]
        public virtual extern void TallyRecordObservation([In] int tallyNumber, [In] double value);
        /// <summary>
        /// timeDelay comes last here. EntitySendToBlockLabel below puts timeDelay second and the
        /// label last, so the two calls are not interchangeable by position.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743887)]
        public virtual extern void EntitySendToBlockNumber([In] int entityLocation, [In] int blockNumber, [In] double timeDelay);
        /// <summary>
        /// The event number and the delay follow the entity location, in the same layout as
        /// EntitySendToBlockNumber.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743888)]
        public virtual extern void EntityScheduleEvent([In] int entityLocation, [In] int eventNumber, [In] double timeDelay);
        /// <summary>
        /// The block label is marshaled as a BSTR. The runtime builds it from the managed string
        /// for the call and releases it afterwards.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743889)]
        public virtual extern void EntitySendToBlockLabel([In] int entityLocation, [In] double timeDelay, [In] [MarshalAs(UnmanagedType.BStr)] string blockLabel);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743890)]
        public virtual extern void WriteStringToReportFile([In] [MarshalAs(UnmanagedType.BStr)] string @string);
        /// <summary>
        /// A no-argument count returned as int. EntitiesNumberOfActiveOfType further down narrows
        /// it to one entity type.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743891)]
        public virtual extern int EntitiesNumberOfActive();
        /// <summary>
        /// Returns an int error value with no argument, as a separate call.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743892)]
        public virtual extern int ErrorValue();
        /// <summary>
        /// Each *Maximum member from here through VariableSymbolsMaximum takes no argument and
        /// returns an int. They differ only by name and by consecutive DispIds from 1610743893 to
        /// 1610743933.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743893)]
        public virtual extern int RatesMaximum();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743894)]
        public virtual extern int LevelsMaximum();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743895)]
        public virtual extern int VariablesMaximum();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743896)]
        public virtual extern int XValuesMaximum();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743897)]
        public virtual extern int ArrivalsMaximum();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743898)]
        public virtual extern int OutputStatisticsMaximum();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743899)]
        public virtual extern int AttributeSymbolsMaximum();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743900)]
        public virtual extern int AttributesMaximum();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743901)]
        public virtual extern int BlockagesMaximum();
        /// <summary>
        /// The one *Maximum member whose name begins with SIMAN. It has the same shape as the rest:
        /// no argument, int result.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743902)]
        public virtual extern int SIMANBlocksMaximum();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743903)]
        public virtual extern int CountersMaximum();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743904)]
        public virtual extern int ConveyorsMaximum();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743905)]
        public virtual extern int CStatsMaximum();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743906)]
        public virtual extern int DistributionElementsMaximum();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743907)]
        public virtual extern int DStatsMaximum();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743908)]
        public virtual extern int ExpressionsMaximum();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743909)]
        public virtual extern int FailuresMaximum();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743910)]
        public virtual extern int FilesMaximum();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743911)]
        public virtual extern int FrequenciesMaximum();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743912)]
        public virtual extern int IntersectionsMaximum();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743913)]
        public virtual extern int LinksMaximum();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743914)]
        public virtual extern int NetworksMaximum();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743915)]
        public virtual extern int ParametersMaximum();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743916)]
        public virtual extern int QueuesMaximum();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743917)]
        public virtual extern int RecipesMaximum();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743918)]
        public virtual extern int ResourcesMaximum();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743919)]
        public virtual extern int ReportLinesMaximum();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743920)]
        public virtual extern int ReportsMaximum();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743921)]
        public virtual extern int RulesMaximum();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743922)]
        public virtual extern int SchedulesMaximum();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743923)]
        public virtual extern int SeedsMaximum();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743924)]
        public virtual extern int SequencesMaximum();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743925)]
        public virtual extern int SetsMaximum();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743926)]
        public virtual extern int StationsMaximum();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743927)]
        public virtual extern int StoragesMaximum();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743928)]
        public virtual extern int StatesetsMaximum();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743929)]
        public virtual extern int StaticsMaximum();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743930)]
        public virtual extern int TablesMaximum();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743931)]
        public virtual extern int TalliesMaximum();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743932)]
        public virtual extern int TransportersMaximum();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743933)]
        public virtual extern int VariableSymbolsMaximum();
        /// <summary>
        /// No-argument int query, placed after the run of *Maximum members with the next DispId.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743934)]
        public virtual extern int TraceLevel();
        /// <summary>
        /// Returns an int entity location with no argument. CalendarNextEntity takes an int
        /// location, so each result can be passed back in to step onward.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743935)]
        public virtual extern int CalendarFirstEntity();
        /// <summary>
        /// The BSTR result is converted to a managed string, and the runtime frees the native BSTR,
        /// so the caller holds only the managed copy.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743936)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string ProgramFile();
        /// <summary>
        /// Takes the location returned by CalendarFirstEntity or by an earlier CalendarNextEntity
        /// call, and returns another int location.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743937)]
        public virtual extern int CalendarNextEntity([In] int entityLocation);
        /// <summary>
        /// Entity-keyed int query: the entity location in, the event number out.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743938)]
        public virtual extern int EntityEventNumber([In] int entityLocation);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743939)]
        public virtual extern int StorageNumberOfEntities([In] int storageNumber);
        /// <summary>
        /// QueueFirstEntity and QueueLastEntity take a queue number. QueuePreviousEntity and
        /// QueueNextEntity take only an entity location, so stepping along a queue needs no queue
        /// number after the first call.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743940)]
        public virtual extern int QueueFirstEntity([In] int queueNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743941)]
        public virtual extern int QueueLastEntity([In] int queueNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743942)]
        public virtual extern int QueuePreviousEntity([In] int entityLocation);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743943)]
        public virtual extern int QueueNextEntity([In] int entityLocation);
        /// <summary>
        /// Takes an entity location rather than a group number, so the group is reached through one
        /// of its entities.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743944)]
        public virtual extern int GroupNumberOfEntities([In] int entityLocation);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743945)]
        public virtual extern int QueueNumberOfEntities([In] int queueNumber);
        /// <summary>
        /// Resource-keyed int queries: the resource number in, a count out.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743946)]
        public virtual extern int ResourceNumberBusy([In] int resourceNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743947)]
        public virtual extern int ResourceFailures([In] int resourceNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743948)]
        public virtual extern int EntityNumber([In] int entityLocation);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743949)]
        public virtual extern int ParameterNumberOfValues([In] int parameterSetNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743950)]
        public virtual extern int StationEntitiesTransferring([In] int stationNumber);
        /// <summary>
        /// Returns the counter's current value as int. CounterClear and CounterRecordObservation
        /// above change it, and get_/set_CounterLimit handle its limit.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743951)]
        public virtual extern int CounterValue([In] int counterNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743952)]
        public virtual extern int FrequencyNumberOfCategories([In] int frequencyNumber);
        /// <summary>
        /// Link-keyed int queries begin here. Each takes a link number and returns one int figure
        /// or code for that link.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743953)]
        public virtual extern int LinkZoneLength([In] int linkNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743954)]
        public virtual extern int LinkType([In] int linkNumber);
        /// <summary>
        /// The parameter is spelled IntersectionNumber, the same text as the accessor
        /// get_IntersectionNumber, but here it is only the int argument naming the intersection.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743955)]
        public virtual extern int IntersectionLength([In] int IntersectionNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743956)]
        public virtual extern int TransporterNumberOfUnits([In] int transporterNumber);
        /// <summary>
        /// Zone count for a link. LinkZoneStatus further down takes a link number and a zone
        /// number.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743957)]
        public virtual extern int LinkNumberOfZones([In] int linkNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743958)]
        public virtual extern int LinkTravelDirection([In] int linkNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743959)]
        public virtual extern int LinkNumberOfOccupiedZones([In] int linkNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743960)]
        public virtual extern int TransporterNumberBusy([In] int transporterNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743961)]
        public virtual extern int IntersectionStatus([In] int IntersectionNumber);
        /// <summary>
        /// Beginning and ending intersection of a link, both returned as int intersection numbers.
        /// LinkConnectingBetweenIntersections takes such a pair.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743962)]
        public virtual extern int LinkBeginningIntersection([In] int linkNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743963)]
        public virtual extern int LinkEndingIntersection([In] int linkNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743964)]
        public virtual extern int BlockageQuantity([In] int blockageNumber);
        /// <summary>
        /// Set size as int. SetMember and SetMemberIndex further down take a set number plus an
        /// index or a member number.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743965)]
        public virtual extern int SetNumberOfMembers([In] int setNumber);
        /// <summary>
        /// Conveyor-keyed int queries start here; ConveyorLengthAccumulated below is the one
        /// conveyor length returned as a double.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743966)]
        public virtual extern int ConveyorStatus([In] int conveyorNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743967)]
        public virtual extern int ConveyorNumberConveyingCells([In] int conveyorNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743968)]
        public virtual extern int ConveyorLength([In] int conveyorNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743969)]
        public virtual extern int ConveyorNumberAccumulatedEntities([In] int conveyorNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743970)]
        public virtual extern int ConveyorNumberConveyingEntities([In] int conveyorNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743971)]
        public virtual extern int ConveyorLengthConveying([In] int conveyorNumber);
        /// <summary>
        /// The event time is a double, while EntityEventNumber above returns an int.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743972)]
        public virtual extern double EntityEventTime([In] int entityLocation);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743973)]
        public virtual extern double ConveyorLengthAccumulated([In] int conveyorNumber);
        /// <summary>
        /// Double value of the numbered expression with no indices. ExpressionValueWithIndices
        /// further down adds two int indices.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743974)]
        public virtual extern double ExpressionValue([In] int expressionNumber);
        /// <summary>
        /// CStat and DStat each get the same five double queries in this order: Average, Maximum,
        /// Minimum, StandardDeviation, TimePeriod. Each takes only the statistic's number.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743975)]
        public virtual extern double CStatAverage([In] int cstatNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743976)]
        public virtual extern double CStatMaximum([In] int cstatNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743977)]
        public virtual extern double CStatMinimum([In] int cstatNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743978)]
        public virtual extern double CStatStandardDeviation([In] int cstatNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743979)]
        public virtual extern double CStatTimePeriod([In] int cstatNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743980)]
        public virtual extern double DStatAverage([In] int dstatNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743981)]
        public virtual extern double DStatMaximum([In] int dstatNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743982)]
        public virtual extern double DStatMinimum([In] int dstatNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743983)]
        public virtual extern double DStatStandardDeviation([In] int dstatNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743984)]
        public virtual extern double DStatTimePeriod([In] int dstatNumber);
        /// <summary>
        /// The tally set matches the CStat/DStat five, except that NumberOfObservations takes the
        /// place of TimePeriod.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743985)]
        public virtual extern double TallyAverage([In] int tallyNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743986)]
        public virtual extern double TallyMaximum([In] int tallyNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743987)]
        public virtual extern double TallyMinimum([In] int tallyNumber);
        /// <summary>
        /// Returns the observation count as a double, not an int, so callers that need an int must
        /// convert it.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743988)]
        public virtual extern double TallyNumberOfObservations([In] int tallyNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743989)]
        public virtual extern double TallyStandardDeviation([In] int tallyNumber);
        /// <summary>
        /// Two frequency totals returned as double times, keyed by frequency number.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743990)]
        public virtual extern double FrequencyTotalTime([In] int frequencyNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743991)]
        public virtual extern double FrequencyRestrictedTime([In] int frequencyNumber);
        /// <summary>
        /// Acceleration and deceleration are double values keyed by transporter number.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743992)]
        public virtual extern double TransporterAcceleration([In] int transporterNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743993)]
        public virtual extern double TransporterDeceleration([In] int transporterNumber);
        /// <summary>
        /// The parameter is named transporterNumber, while the next member, LinkVelocityFactor,
        /// names its argument linkNumber.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743994)]
        public virtual extern double LinkTurningVelocityFactor([In] int transporterNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743995)]
        public virtual extern double LinkVelocityFactor([In] int linkNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743996)]
        public virtual extern double IntersectionVelocityFactor([In] int IntersectionNumber);
        /// <summary>
        /// HalfWidth, BatchSize, NumberOfBatches and a last value follow for tally, then dstat,
        /// then cstat. The tally version calls the last value LastObservation; the others call it
        /// LastValue.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743997)]
        public virtual extern double TallyHalfWidth([In] int tallyNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743998)]
        public virtual extern double TallyBatchSize([In] int tallyNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610743999)]
        public virtual extern double TallyNumberOfBatches([In] int tallyNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744000)]
        public virtual extern double TallyLastObservation([In] int tallyNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744001)]
        public virtual extern double DStatHalfWidth([In] int dstatNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744002)]
        public virtual extern double DStatBatchSize([In] int dstatNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744003)]
        public virtual extern double DStatNumberOfBatches([In] int dstatNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744004)]
        public virtual extern double DStatLastValue([In] int dstatNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744005)]
        public virtual extern double CStatHalfWidth([In] int cstatNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744006)]
        public virtual extern double CStatBatchSize([In] int cstatNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744007)]
        public virtual extern double CStatNumberOfBatches([In] int cstatNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744008)]
        public virtual extern double CStatLastValue([In] int cstatNumber);
        /// <summary>
        /// Last recorded value of a frequency, as a double keyed by frequency number.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744009)]
        public virtual extern double FrequencyLastValue([In] int frequencyNumber);
        /// <summary>
        /// Output* members take an output number. OutputStatisticValue reads one value, and the
        /// four AcrossReplications members return maximum, minimum, average and half width as
        /// doubles.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744010)]
        public virtual extern double OutputStatisticValue([In] int outputNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744011)]
        public virtual extern double OutputMaximumAcrossReplications([In] int outputNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744012)]
        public virtual extern double OutputMinimumAcrossReplications([In] int outputNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744013)]
        public virtual extern double OutputAverageAcrossReplications([In] int outputNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744014)]
        public virtual extern double OutputHalfWidthAcrossReplications([In] int outputNumber);
        /// <summary>
        /// Batch averages take the statistic's number first and the batch number second. Both are
        /// int, so swapped arguments compile.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744015)]
        public virtual extern double TallyBatchAverage([In] int tallyNumber, [In] int batchNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744016)]
        public virtual extern double DStatBatchAverage([In] int dstatNumber, [In] int batchNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744017)]
        public virtual extern double CStatBatchAverage([In] int cstatNumber, [In] int batchNumber);
        /// <summary>
        /// Takes a link number and a zone number and returns the zone's int status code.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744018)]
        public virtual extern int LinkZoneStatus([In] int linkNumber, [In] int zoneNumber);
        /// <summary>
        /// Grouped* members take the group's entity location and a rank within the group.
        /// GroupedEntityLocation names these representativeEntityLocation and entRank but keeps the
        /// same order.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744019)]
        public virtual extern int GroupedEntitySequenceIndex([In] int entityLocation, [In] int rank);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744020)]
        public virtual extern int GroupedEntityLocation([In] int representativeEntityLocation, [In] int entRank);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744021)]
        public virtual extern int GroupedEntityStation([In] int entityLocation, [In] int rank);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744022)]
        public virtual extern int GroupedEntitySequence([In] int entityLocation, [In] int rank);
        /// <summary>
        /// Queued* members take the queue number first and the rank second.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744023)]
        public virtual extern int QueuedEntitySequenceIndex([In] int queueNumber, [In] int rank);
        /// <summary>
        /// The argument order is reversed from the Queued* members around it: rank first, queue
        /// number second. Both are int, so copying the order from QueuedEntityStation compiles and
        /// passes them the wrong way round.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744024)]
        public virtual extern int QueueEntityLocationAtRank([In] int rank, [In] int queueNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744025)]
        public virtual extern int QueuedEntityStation([In] int queueNumber, [In] int rank);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744026)]
        public virtual extern int QueuedEntitySequence([In] int queueNumber, [In] int rank);
        /// <summary>
        /// SetMember takes a set number and a position, and SetMemberIndex takes a set number and a
        /// member number. Both return int.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744027)]
        public virtual extern int SetMember([In] int setNumber, [In] int setIndex);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744028)]
        public virtual extern int SetMemberIndex([In] int setNumber, [In] int memberNumber);
        /// <summary>
        /// Takes an entity location and an int offset and returns an int station.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744029)]
        public virtual extern int SequenceStationOffset([In] int entityLocation, [In] int offset);
        /// <summary>
        /// TransporterUnit* members and the transporter location queries below all take transporter
        /// number first and unit number second, each returning one int.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744030)]
        public virtual extern int TransporterUnitSizeType([In] int transporterNumber, [In] int unitNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744031)]
        public virtual extern int TransporterUnitDestinationLink([In] int transporterNumber, [In] int unitNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744032)]
        public virtual extern int TransporterUnitDestinationIntersection([In] int transporterNumber, [In] int unitNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744033)]
        public virtual extern int TransporterUnitDestinationZoneNumber([In] int transporterNumber, [In] int unitNumber);
        /// <summary>
        /// Takes a begin and an end intersection, the two values LinkBeginningIntersection and
        /// LinkEndingIntersection return, and returns an int link number.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744034)]
        public virtual extern int LinkConnectingBetweenIntersections([In] int beginIntersectionNumber, [In] int endIntersectionNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744035)]
        public virtual extern int TransporterLocation([In] int transporterNumber, [In] int unitNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744036)]
        public virtual extern int TransporterLinkLocation([In] int transporterNumber, [In] int unitNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744037)]
        public virtual extern int TransporterUnitZoneLocation([In] int transporterNumber, [In] int unitNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744038)]
        public virtual extern int TransporterUnitSize([In] int transporterNumber, [In] int unitNumber);
        /// <summary>
        /// Both sums return a double for one attribute number. The first is keyed by the group's
        /// entity location, the second by queue number.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744039)]
        public virtual extern double GroupedEntityAttributesSum([In] int entityLocation, [In] int attributeNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744040)]
        public virtual extern double QueuedEntityAttributesSum([In] int queueNumber, [In] int attributeNumber);
        /// <summary>
        /// Frequency category queries take the frequency number first and the category second, each
        /// returning a double.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744041)]
        public virtual extern double FrequencyCategoryAverage([In] int frequencyNumber, [In] int category);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744042)]
        public virtual extern double FrequencyCategoryCount([In] int frequencyNumber, [In] int category);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744043)]
        public virtual extern double FrequencyTimeInCategory([In] int frequencyNumber, [In] int category);
        /// <summary>
        /// Time values for a transporter unit in its zone, returned as doubles with the
        /// transporter, then unit, key order.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744044)]
        public virtual extern double TransporterUnitZoneArrivalTime([In] int transporterNumber, [In] int unitNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744045)]
        public virtual extern double TransporterUnitTimeWaitingInZone([In] int transporterNumber, [In] int unitNumber);
        /// <summary>
        /// Returns a double position, although both arguments are int numbers: conveyor first, then
        /// entity location.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744046)]
        public virtual extern double ConveyorEntityLocation([In] int conveyorNumber, [In] int entityLocation);
        /// <summary>
        /// The formula goes over as a BSTR built from the managed string, and the result comes back
        /// as a double.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744047)]
        public virtual extern double StringEvaluateFormula([In] [MarshalAs(UnmanagedType.BStr)] string formulaString);
        /// <summary>
        /// Three int arguments; the third is named p3.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744048)]
        public virtual extern int EntityDistanceToTransporter([In] int transporterNumber, [In] int stationNumber, [In] int p3);
        /// <summary>
        /// Each of these four takes a set or network number followed by a start and an end station
        /// or intersection, all int, and returns an int.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744049)]
        public virtual extern int DistanceSetValue([In] int distanceSetNumber, [In] int startStationNumber, [In] int endStationNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744050)]
        public virtual extern int NetworkDistance([In] int networkNumber, [In] int beginIntersectionNumber, [In] int endIntersectionNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744051)]
        public virtual extern int NetworkNextTravelIntersection([In] int networkNumber, [In] int beginIntersectionNumber, [In] int destinationIntersectionNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744052)]
        public virtual extern int SegmentLength([In] int segmentSet, [In] int startStation, [In] int endStation);
        /// <summary>
        /// index1 and index2 are C# optional parameters. A call that leaves them out is compiled
        /// with 0 in their place, so the COM object receives an explicit 0 for each.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744053)]
        public virtual extern int SymbolNumber([In] [MarshalAs(UnmanagedType.BStr)] string symbolString, [In] int index1 = 0, [In] int index2 = 0);
        /// <summary>
        /// Four int arguments: entity location, attribute number, then two indices, for indexed
        /// attribute reads.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744054)]
        public virtual extern double AttributeValue([In] int entityLocation, [In] int attributeNumber, [In] int index1, [In] int index2);
        /// <summary>
        /// Expression and variable values with two int indices, both returned as double.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744055)]
        public virtual extern double ExpressionValueWithIndices([In] int expressionInstanceNumber, [In] int index1, [In] int index2);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744056)]
        public virtual extern double VariableValue([In] int variableNumber, [In] int index1, [In] int index2);
        /// <summary>
        /// Both take three ints; the third is the attribute number. The first two are the group's
        /// entity location and a rank for Grouped, and the queue number and a rank for Queued.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744057)]
        public virtual extern double GroupedEntityAttribute([In] int entityLocation, [In] int rank, [In] int attributeNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744058)]
        public virtual extern double QueuedEntityAttribute([In] int queueNumber, [In] int rank, [In] int attributeNumber);
        /// <summary>
        /// whichLimit is a third int after frequency and category, with the limit returned as a
        /// double.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744059)]
        public virtual extern double FrequencyCategoryLimit([In] int frequencyNumber, [In] int category, [In] int whichLimit);
        /// <summary>
        /// The first argument is the enum smSimanConstructType, passed by value as its underlying
        /// integer. The next two are ints named p2 and p3, and the BSTR result becomes a managed
        /// string.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744060)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string ConstructString([In] smSimanConstructType p1, [In] int p2, [In] int p3);
        /// <summary>
        /// Every Sample member takes randomStream as its final int argument. The *PS variants here
        /// take their distribution settings as a parameter set number before it.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744061)]
        public virtual extern double SampleContinuousEmpiricalPS([In] int parameterSet, [In] int randomStream);
        /// <summary>
        /// Takes only a random stream, with no parameter set or distribution arguments.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744062)]
        public virtual extern double SampleRandomPS([In] int randomStream);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744063)]
        public virtual extern double SampleBetaPS([In] int parameterSet, [In] int randomStream);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744064)]
        public virtual extern double SampleDiscreteEmpiricalPS([In] int parameterSet, [In] int randomStream);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744065)]
        public virtual extern double SampleErlangPS([In] int parameterSet, [In] int randomStream);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744066)]
        public virtual extern double SampleExponentialPS([In] int parameterSet, [In] int randomStream);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744067)]
        public virtual extern double SampleGammaPS([In] int parameterSet, [In] int randomStream);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744068)]
        public virtual extern double SamplePoissonPS([In] int parameterSet, [In] int randomStream);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744069)]
        public virtual extern double SampleJohnsonPS([In] int parameterSet, [In] int randomStream);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744070)]
        public virtual extern double SampleLognormalPS([In] int parameterSet, [In] int randomStream);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744071)]
        public virtual extern double SampleNormalPS([In] int parameterSet, [In] int randomStream);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744072)]
        public virtual extern double SampleTriangularPS([In] int parameterSet, [In] int randomStream);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744073)]
        public virtual extern double SampleUniformPS([In] int parameterSet, [In] int randomStream);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744074)]
        public virtual extern double SampleWeibullPS([In] int parameterSet, [In] int randomStream);
        /// <summary>
        /// From here the Sample members take the distribution's values directly as doubles, plus
        /// randomStream last, instead of a parameter set number.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744075)]
        public virtual extern double SampleExponential([In] double mean, [In] int randomStream);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744076)]
        public virtual extern double SamplePoisson([In] double mean, [In] int randomStream);
        /// <summary>
        /// arrayOfValues is marshaled as a VARIANT, with numberOfValues passed separately as an
        /// int. The count and the array travel as two independent arguments.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744077)]
        public virtual extern double SampleContinuousEmpirical([In] [MarshalAs(UnmanagedType.Struct)] object arrayOfValues, [In] int numberOfValues, [In] int randomStream);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744078)]
        public virtual extern double SampleDiscreteEmpirical([In] [MarshalAs(UnmanagedType.Struct)] object arrayOfValues, [In] int numberOfValues, [In] int randomStream);
        /// <summary>
        /// k is an int placed between the double mean and the random stream.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744079)]
        public virtual extern double SampleErlang([In] double mean, [In] int k, [In] int randomStream);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744080)]
        public virtual extern double SampleBeta([In] double alpha1, [In] double alpha2, [In] int randomStream);
        /// <summary>
        /// SampleGamma and SampleWeibull take beta before alpha, the opposite of the alpha1, alpha2
        /// naming SampleBeta uses. Both are double, so swapped values compile.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744081)]
        public virtual extern double SampleGamma([In] double beta, [In] double alpha, [In] int randomStream);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744082)]
        public virtual extern double SampleLognormal([In] double mean, [In] double standardDeviation, [In] int randomStream);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744083)]
        public virtual extern double SampleUniform([In] double minimum, [In] double maximum, [In] int randomStream);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744084)]
        public virtual extern double SampleWeibull([In] double beta, [In] double alpha, [In] int randomStream);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744085)]
        public virtual extern double SampleNormal([In] double mean, [In] double standardDeviation, [In] int randomStream);
        /// <summary>
        /// Three doubles in the order minimum, mode, maximum, then the stream.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744086)]
        public virtual extern double SampleTriangular([In] double minimum, [In] double mode, [In] double maximum, [In] int randomStream);
        /// <summary>
        /// Four doubles, the last named p4, then the stream.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744087)]
        public virtual extern double SampleJohnson([In] double gamma, [In] double delta, [In] double lambda, [In] double p4, [In] int randomStream);
        /// <summary>
        /// Write-only setters with no getter sharing their DispIds. Reading an initial value needs
        /// another member.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1610744088)]
        public virtual extern void set_InitialVariableArrayValue([In] int index, [In] double p1);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1610744089)]
        public virtual extern void set_InitialResourceCapacity([In] int resourceNumber, [In] int p1);
        /// <summary>
        /// TypeLibFunc FHidden hides this member from type-library browsing but does not stop
        /// calls. All results come back through out parameters: three BSTR names converted to
        /// managed strings, then eight ints.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744096)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        public virtual extern void VariableInformation([In] int variableNumber, [MarshalAs(UnmanagedType.BStr)] out string Name, [MarshalAs(UnmanagedType.BStr)] out string categoryName, [MarshalAs(UnmanagedType.BStr)] out string responseCategoryName, out int clearOption, out int startingVariableIndex, out int endingVariableIndex, out int numDimensions, out int firstLowerLimit, out int firstUpperLimit, out int secondLowerLimit, out int secondUpperLimit);
        /// <summary>
        /// Resource cost queries keyed by resource number, returned as double. The next two take
        /// DispIds 1610744199 and 1610744200, out of declaration order, which does not matter
        /// because each member is matched by DispId.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744097)]
        public virtual extern double ResourceBusyCost([In] int resourceNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744199)]
        public virtual extern double ResourceIdleCost([In] int resourceNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744200)]
        public virtual extern double ResourceUsageCost([In] int resourceNumber);
        /// <summary>
        /// Unit conversions to base time: each takes one double duration in the unit its name gives
        /// and returns a double.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744098)]
        public virtual extern double SecondsToBaseTime([In] double timeDurationInSeconds);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744099)]
        public virtual extern double MinutesToBaseTime([In] double timeDurationInMinutes);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744100)]
        public virtual extern double HoursToBaseTime([In] double timeDurationInHours);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744101)]
        public virtual extern double DaysToBaseTime([In] double timeDurationInDays);
        /// <summary>
        /// Takes a schedule number and returns its current value as a double.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744102)]
        public virtual extern double ScheduleCurrentValue([In] int scheduleNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744103)]
        public virtual extern double ResourceTotalQuantitySeized([In] int resourceNumber);
        /// <summary>
        /// Returns the group's type as an int code for an entity location.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744104)]
        public virtual extern int GroupType([In] int entityLocation);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744105)]
        public virtual extern double ResourceInstantaneousUtilization([In] int resourceNumber);
        /// <summary>
        /// Entity time and cost queries from here to EntityWaitTime each take one entity location
        /// and return a double. EntitySerialNumber is the one exception, returning int.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744106)]
        public virtual extern double EntityCreationTime([In] int entityLocation);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744107)]
        public virtual extern int EntitySerialNumber([In] int entityLocation);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744108)]
        public virtual extern double EntityNonValueAddedCost([In] int entityLocation);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744109)]
        public virtual extern double EntityNonValueAddedTime([In] int entityLocation);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744110)]
        public virtual extern double EntityOtherCost([In] int entityLocation);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744111)]
        public virtual extern double EntityOtherTime([In] int entityLocation);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744112)]
        public virtual extern double EntityStartTime([In] int entityLocation);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744113)]
        public virtual extern double EntityTransferCost([In] int entityLocation);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744114)]
        public virtual extern double EntityTransferTime([In] int entityLocation);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744115)]
        public virtual extern double EntityValueAddedCost([In] int entityLocation);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744116)]
        public virtual extern double EntityValueAddedTime([In] int entityLocation);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744117)]
        public virtual extern double EntityWaitCost([In] int entityLocation);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744118)]
        public virtual extern double EntityWaitTime([In] int entityLocation);
        /// <summary>
        /// The *Difference variants match the time and cost queries above one for one, with the
        /// same single entity-location argument and double result.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744119)]
        public virtual extern double EntityNonValueAddedCostDifference([In] int entityLocation);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744120)]
        public virtual extern double EntityNonValueAddedTimeDifference([In] int entityLocation);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744121)]
        public virtual extern double EntityOtherCostDifference([In] int entityLocation);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744122)]
        public virtual extern double EntityOtherTimeDifference([In] int entityLocation);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744123)]
        public virtual extern double EntityStartTimeDifference([In] int entityLocation);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744124)]
        public virtual extern double EntityTransferCostDifference([In] int entityLocation);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744125)]
        public virtual extern double EntityTransferTimeDifference([In] int entityLocation);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744126)]
        public virtual extern double EntityValueAddedCostDifference([In] int entityLocation);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744127)]
        public virtual extern double EntityValueAddedTimeDifference([In] int entityLocation);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744128)]
        public virtual extern double EntityWaitCostDifference([In] int entityLocation);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744129)]
        public virtual extern double EntityWaitTimeDifference([In] int entityLocation);
        /// <summary>
        /// Current and planned stations, both int station numbers for one entity location.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744130)]
        public virtual extern int EntityCurrentStation([In] int entityLocation);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744131)]
        public virtual extern int EntityPlannedStation([In] int entityLocation);
        /// <summary>
        /// Initial* members are keyed by entity type, not entity location. They return doubles,
        /// except InitialEntityPicture, which returns an int picture number.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744132)]
        public virtual extern double InitialEntityHoldCostRate([In] int entityType);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744133)]
        public virtual extern double InitialEntityNonValueAddedCost([In] int entityType);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744134)]
        public virtual extern double InitialEntityOtherCost([In] int entityType);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744135)]
        public virtual extern int InitialEntityPicture([In] int entityType);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744136)]
        public virtual extern double InitialEntityTransferCost([In] int entityType);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744137)]
        public virtual extern double InitialEntityValueAddedCost([In] int entityType);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744138)]
        public virtual extern double InitialEntityWaitCost([In] int entityType);
        /// <summary>
        /// Aggregate entity costs with no argument, each a double, ending in EntitiesTotalCost.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744139)]
        public virtual extern double EntitiesValueAddedCost();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744140)]
        public virtual extern double EntitiesNonValueAddedCost();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744141)]
        public virtual extern double EntitiesWaitCost();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744142)]
        public virtual extern double EntitiesTransferCost();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744143)]
        public virtual extern double EntitiesOtherCost();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744144)]
        public virtual extern double EntitiesTotalCost();
        /// <summary>
        /// Aggregate resource costs and a system total, with no arguments and double results.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744145)]
        public virtual extern double ResourcesUsageCost();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744146)]
        public virtual extern double ResourcesBusyCost();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744147)]
        public virtual extern double ResourcesIdleCost();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744148)]
        public virtual extern double ResourcesTotalCost();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744149)]
        public virtual extern double SystemTotalCost();
        /// <summary>
        /// No-argument int count. TimeSinceLastClear below returns a double time.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744150)]
        public virtual extern int EntitiesNumberRecorded();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744151)]
        public virtual extern double TimeSinceLastClear();
        /// <summary>
        /// Entity counts keyed by entity type, each returned as an int.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744152)]
        public virtual extern int EntitiesNumberInOfType([In] int entityType);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744153)]
        public virtual extern int EntitiesNumberOutOfType([In] int entityType);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744154)]
        public virtual extern int EntitiesNumberOfActiveOfType([In] int entityType);
        /// <summary>
        /// Station queries keyed by station number: six times, then six costs in the same order,
        /// ValueAdded, NonValueAdded, Wait, Transfer, Other, Total.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744155)]
        public virtual extern double StationValueAddedTime([In] int stationNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744156)]
        public virtual extern double StationNonValueAddedTime([In] int stationNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744157)]
        public virtual extern double StationWaitTime([In] int stationNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744158)]
        public virtual extern double StationTransferTime([In] int stationNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744159)]
        public virtual extern double StationOtherTime([In] int stationNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744160)]
        public virtual extern double StationTotalTime([In] int stationNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744161)]
        public virtual extern double StationValueAddedCost([In] int stationNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744162)]
        public virtual extern double StationNonValueAddedCost([In] int stationNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744163)]
        public virtual extern double StationWaitCost([In] int stationNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744164)]
        public virtual extern double StationTransferCost([In] int stationNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744165)]
        public virtual extern double StationOtherCost([In] int stationNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744166)]
        public virtual extern double StationTotalCost([In] int stationNumber);
        /// <summary>
        /// The Area family repeats the Station family's twelve names and order, keyed by area
        /// number.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744167)]
        public virtual extern double AreaValueAddedTime([In] int areaNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744168)]
        public virtual extern double AreaNonValueAddedTime([In] int areaNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744169)]
        public virtual extern double AreaWaitTime([In] int areaNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744170)]
        public virtual extern double AreaTransferTime([In] int areaNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744171)]
        public virtual extern double AreaOtherTime([In] int areaNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744172)]
        public virtual extern double AreaTotalTime([In] int areaNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744173)]
        public virtual extern double AreaValueAddedCost([In] int areaNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744174)]
        public virtual extern double AreaNonValueAddedCost([In] int areaNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744175)]
        public virtual extern double AreaWaitCost([In] int areaNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744176)]
        public virtual extern double AreaTransferCost([In] int areaNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744177)]
        public virtual extern double AreaOtherCost([In] int areaNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744178)]
        public virtual extern double AreaTotalCost([In] int areaNumber);
        /// <summary>
        /// Manufacturing-order counts: three with no argument, then the same three keyed by entity
        /// type.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744179)]
        public virtual extern int MfgOrdersNumberReleased();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744180)]
        public virtual extern int MfgOrdersNumberGoodCompleted();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744181)]
        public virtual extern int MfgOrdersNumberBadCompleted();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744182)]
        public virtual extern int MfgOrdersNumberReleasedOfType([In] int entityType);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744183)]
        public virtual extern int MfgOrdersNumberGoodCompletedOfType([In] int entityType);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744184)]
        public virtual extern int MfgOrdersNumberBadCompletedOfType([In] int entityType);
        /// <summary>
        /// The entity location comes second here, after the operation parameter number, unlike most
        /// entity members, which put it first.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744185)]
        public virtual extern double OperationParameterValue([In] int opParameterNumber, [In] int entityLocation);
        /// <summary>
        /// Calendar breakdowns take a double elapsed-time value and return one int part each: year,
        /// month, day of year, month or week, hour, minute, second, week.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744186)]
        public virtual extern int CalendarYear([In] double elapsedTimeValue);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744187)]
        public virtual extern int CalendarMonth([In] double elapsedTimeValue);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744188)]
        public virtual extern int CalendarDayOfYear([In] double elapsedTimeValue);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744189)]
        public virtual extern int CalendarDayOfMonth([In] double elapsedTimeValue);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744190)]
        public virtual extern int CalendarDayOfWeek([In] double elapsedTimeValue);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744191)]
        public virtual extern int CalendarHour([In] double elapsedTimeValue);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744192)]
        public virtual extern int CalendarMinute([In] double elapsedTimeValue);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744193)]
        public virtual extern int CalendarSecond([In] double elapsedTimeValue);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744194)]
        public virtual extern int CalendarWeek([In] double elapsedTimeValue);
        /// <summary>
        /// Works the other way from the members above: int year, month and day in, a double base
        /// time out.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744195)]
        public virtual extern double CalendarDateToBaseTime([In] int year, [In] int month, [In] int day);
        /// <summary>
        /// Material quantities keyed by material number, each returned as a double.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744196)]
        public virtual extern double MaterialQuantityOnOrder([In] int materialNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744197)]
        public virtual extern double MaterialQuantityOnHand([In] int materialNumber);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744198)]
        public virtual extern double MaterialQuantityRequiredForNotReleased([In] int materialNumber);
        /// <summary>
        /// Takes DispId 1610744201, after 1610744198 on the previous member, because 1610744199 and
        /// 1610744200 are taken by ResourceIdleCost and ResourceUsageCost.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744201)]
        public virtual extern double MaterialQuantityRequiredForReleased([In] int materialNumber);
        /// <summary>
        /// Double-valued capacity pair sharing DispId 1610744202. It is separate from the int
        /// get_/set_ResourceCapacity above, and the setter names its value capacity rather than
        /// retval.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1610744202)]
        public virtual extern double get_ResourceCapacityFractional([In] int resourceNumber);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1610744202)]
        public virtual extern void set_ResourceCapacityFractional([In] int resourceNumber, [In] double capacity);
        /// <summary>
        /// Double version of ResourceNumberBusy, keyed the same way by resource number.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1610744203)]
        public virtual extern double ResourceNumberBusyFractional([In] int resourceNumber);
        /// <summary>
        /// Write-only, with no getter on DispId 1610744204, like set_InitialResourceCapacity but
        /// taking a double.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1610744204)]
        public virtual extern void set_InitialResourceCapacityFractional([In] int resourceNumber, [In] double p1);
        /// <summary>
        /// The name starts with a lowercase e. The setter names its value Type, and both take the
        /// entity location first.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1610744205)]
        public virtual extern int get_entityType([In] int entityLocation);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1610744205)]
        public virtual extern void set_entityType([In] int entityLocation, [In] int Type);
        /// <summary>
        /// Double hold-cost rate pair keyed by entity location. InitialEntityHoldCostRate above is
        /// keyed by entity type instead.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1610744206)]
        public virtual extern double get_EntityHoldCostRate([In] int entityLocation);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1610744206)]
        public virtual extern void set_EntityHoldCostRate([In] int entityLocation, [In] double rate);
        /// <summary>
        /// Tank capacity and level are read-write pairs keyed by tank number, sharing DispIds
        /// 1610744208 and 1610744209.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1610744208)]
        public virtual extern double get_TankCapacity([In] int tankNumber);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1610744208)]
        public virtual extern void set_TankCapacity([In] int tankNumber, [In] double capacity);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1610744209)]
        public virtual extern double get_TankLevel([In] int tankNumber);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1610744209)]
        public virtual extern void set_TankLevel([In] int tankNumber, [In] double level);
        /// <summary>
        /// Net rate and the added and removed quantities are getters only, with no setter on their
        /// DispIds.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1610744210)]
        public virtual extern double get_TankNetRate([In] int tankNumber);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1610744211)]
        public virtual extern double get_TankQtyAdded([In] int tankNumber);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1610744212)]
        public virtual extern double get_TankQtyRemoved([In] int tankNumber);
        /// <summary>
        /// The regulator's maximum rate is the only regulator value with a setter. State, rate,
        /// quantities and tank are getters only.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1610744213)]
        public virtual extern double get_RegulatorMaxRate([In] int regulatorNumber);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1610744213)]
        public virtual extern void set_RegulatorMaxRate([In] int regulatorNumber, [In] double rate);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1610744214)]
        public virtual extern int get_RegulatorState([In] int regulatorNumber);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1610744215)]
        public virtual extern double get_RegulatorRate([In] int regulatorNumber);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1610744216)]
        public virtual extern double get_RegulatorQtyAdded([In] int regulatorNumber);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1610744217)]
        public virtual extern double get_RegulatorQtyRemoved([In] int regulatorNumber);
        /// <summary>
        /// Returns the tank number a regulator refers to as an int, usable as the tankNumber key of
        /// the tank accessors.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1610744218)]
        public virtual extern int get_RegulatorTank([In] int regulatorNumber);
        /// <summary>
        /// Sensor location is read-only and returned as a double, keyed by sensorID.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1610744220)]
        public virtual extern double get_SensorLocation([In] int sensorID);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1610744221)]
        public virtual extern int get_SensorState([In] int sensorID);
        /// <summary>
        /// Sensor state is the only writable sensor value. The setter takes sensorID, then the int
        /// value named State.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1610744221)]
        public virtual extern void set_SensorState([In] int sensorID, [In] int State);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1610744222)]
        public virtual extern int get_SensorTank([In] int sensorID);
        /// <summary>
        /// Returns an int, not a bool, so callers must compare the result themselves rather than
        /// test it directly.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1610744223)]
        public virtual extern int get_SensorIsCovered([In] int sensorID);
        /// <summary>
        /// Takes two int regulator numbers, source then destination, and returns a double. Its
        /// DispId, 1610744320, is well past the run used by the tank and sensor members.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1610744320)]
        public virtual extern double get_FlowRate([In] int numSrcReg, [In] int numDestReg);
        /// <summary>
        /// The only bool-returning member in the class. Its result can be tested directly, unlike
        /// int flags such as get_SensorIsCovered.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(1610744322)]
        public virtual extern bool get_EntityLocationIsValid([In] int entityLocation);
    }
}
