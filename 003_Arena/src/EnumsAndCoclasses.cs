using System;
using System.Collections;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Arena
{
	
	/// <summary>
	/// panel adds no members; everything goes through panelClass.
	/// </summary>
	[Guid("90080A95-17D0-11D0-BE81-0020AF0F614B"), ComImport, CoClass(typeof(panelClass))]
	public interface panel
	{
	}
	
	[Guid("90080A98-17D0-11D0-BE81-0020AF0F614B"), ComImport, CoClass(typeof(entityPictureClass))]
	public interface entityPicture : IEntityPicture
	{
	}
	
	[Guid("90080A9B-17D0-11D0-BE81-0020AF0F614B"), ComImport, CoClass(typeof(animateSpeedClass)), TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable), DefaultMember("text")]
	public interface animateSpeed : IAnimateSpeedText
	{
	}
	
	[Guid("90080A9F-17D0-11D0-BE81-0020AF0F614B"), ComImport, CoClass(typeof(TransporterPicturesClass))]
	public interface TransporterPictures : ITransporterPictures
	{
	}
	
	[Guid("90080AA5-17D0-11D0-BE81-0020AF0F614B"), ComImport, CoClass(typeof(resourcePictureClass))]
	public interface resourcePicture : IResourcePicture
	{
	}
	
	[Guid("038FE2F5-21E7-11D0-BE8D-0020AF0F614B"), ComImport, CoClass(typeof(namedViewClass))]
	public interface namedView : INamedView
	{
	}
	
	[Guid("0555B171-1549-11D0-BE7E-0020AF0F614B"), ComImport, CoClass(typeof(shapeClass))]
	public interface shape : IShape
	{
	}
	
	/// <summary>
	/// StorageAreas declares no base interface; its members come from StorageAreasClass.
	/// </summary>
	[Guid("3A5D094A-1713-11D0-BE7F-0020AF0F614B"), ComImport, CoClass(typeof(StorageAreasClass)), TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable), DefaultMember("Item")]
	public interface StorageAreas
	{
	}
	
	/// <summary>
	/// Submodels declares no base interface; the "Item" default member is resolved through
	/// dispatch.
	/// </summary>
	[Guid("4FD5A6D4-77D4-11D1-BD04-0020AF0F614B"), ComImport, CoClass(typeof(SubmodelsClass)), TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable), DefaultMember("Item")]
	public interface Submodels
	{
	}
	
	[Guid("B2F47646-F718-4531-A594-ABFB1C9ACEFF")]
	public enum smActiveXType
	{
		smActiveXEmbedded,
		smActiveXLink,
		smActiveXControl
	}
	
	[Guid("50538888-BE65-4C30-8A27-D8AE7C9B2352")]
	public enum smAlignType
	{
		smAlignTop,
		smAlignBottom,
		smAlignLeft,
		smAlignRight
	}
	
	[Guid("5F5DE7D1-DEB2-4821-BA4C-8D9A0417D6F1")]
	public enum smBorderType
	{
		smBorderNone,
		smBorderBoundingBox,
		smBorderAxis
	}
	
	[Guid("FAC48BCA-D438-44A4-BF3E-81F013F44888")]
	public enum smBrushType
	{
		smBrushEmpty,
		smBrushSolid,
		smBrushHorizontal,
		smBrushVertical,
		smBrushForwardDiagonal,
		smBrushBackwardDiagonal,
		smBrushCross,
		smBrushDiagonalCross
	}
	
	[Guid("57596AD0-F4F3-4F87-9722-5B7C6C66060D")]
	public enum smClockType
	{
		smClockTypeAnalog,
		smClockTypeDigital
	}
	
	[Guid("DED43D6A-AEA3-4A1A-8201-04AF15A0606F")]
	public enum smClockUnitType
	{
		smClockUnitMinute,
		smClockUnitSecond
	}
	
	[Guid("E88A6AF7-9CCA-4D18-99C7-854229CFF404")]
	public enum smControlType
	{
		smControlTextBox,
		smControlComboBox,
		smControlRadioGroup,
		smControlCheckBox,
		smControlListBox,
		/// <summary>
		/// Values 5, 7 and 8 are unassigned; smControlTime carries on from 9, so it is 10 and
		/// smControlFilePicker is 12.
		/// </summary>
		smControlRepeatGroup = 6,
		smControlDate = 9,
		smControlTime,
		smControlDateTime,
		smControlFilePicker
	}
	
	[Guid("8E81330B-A406-40E8-A94D-BC0639B26C45")]
	public enum smDataItemAccessMode
	{
		smDataItemReadWriteable,
		smDataItemReadable,
		smDataItemWriteable
	}
	
	[Guid("3C4F997C-0CB1-456E-BF2F-43539C4385C4")]
	public enum smDataItemType
	{
		smDataItemExpression,
		smDataItemVariable,
		smDataItemConstString,
		smDataItemStringVariable,
		smDataItemParentFolder
	}
	
	/// <summary>
	/// Has no Guid, unlike smDataItemType, so it is not bound to a type library enum; its values
	/// repeat smDataItemType's 0 to 4.
	/// </summary>
	public enum smDataItemTypeX
	{
		smDataItemExpression,
		smDataItemVariable,
		smDataItemConstString,
		smDataItemStringVariable,
		smDataItemParentFolder
	}
	
	[Guid("A8C5EE8B-0048-4A18-A54B-D9C5469EE254")]
	public enum smDateDisplayType
	{
		smDateDisplayText,
		smDateDisplayNumeric,
		smDateDisplayCalendar
	}
	
	[Guid("5F8F30F4-B88C-4F2D-9A69-9C2C887BB407")]
	public enum smDateFormatType
	{
		smDateFormatMonthDayYear,
		smDateFormatDayMonthYear
	}
	
	[Guid("0C3A91C5-D46E-4333-A67C-55CC2E920982")]
	public enum smDateUnitType
	{
		smDateUnitHour,
		smDateUnitMinute,
		smDateUnitSecond
	}
	
	[Guid("113E0DA3-6D8E-4557-8C27-AC3DDBE08A04")]
	public enum smDefaultReportDisplayOption
	{
		smAlwaysDisplay,
		smNeverDisplay,
		smPromptMe
	}
	
	[Guid("C8CFEBB6-BD31-4152-96E1-8D27E4D5BA2D")]
	public enum smDialDirectionType
	{
		smDialClockwise,
		smDialCounterclockwise
	}
	
	[Guid("C9DCF12E-1669-4E69-9836-1EF68C739270")]
	public enum smDrawLayerType
	{
		/// <summary>
		/// Starts at 1, so 0 is no valid layer value.
		/// </summary>
		smDrawLayerVisibleLayer = 1,
		smDrawLayerHiddenLayer
	}
	
	[Guid("AC706038-BFD9-4187-97A2-4D76C3FCDFEB")]
	public enum smEventFilterOption
	{
		smModelTimeUpdate = 1,
		smSetEventMask
	}
	
	[Guid("A4F6E47F-EACF-438A-88C2-686E1714FFB1")]
	public enum smEventMaskValue
	{
		smAllEvents = 1,
		smNoEvents
	}
	
	[Guid("ACAE86FB-8F2C-48B2-937E-FA2D99837598")]
	public enum smExportType
	{
		smExportAll,
		smExportSelected
	}
	
	[Guid("F6323F29-5500-4B13-93E5-555B1898075A")]
	public enum smFindType
	{
		smFindTag = 1,
		smFindName,
		smFindSpecial
	}
	
	[Guid("14A71BA2-7689-4DFC-B41E-4F8A92FC80DB")]
	public enum smGoType
	{
		smGoWait = 1,
		smGoReturn
	}
	
	[Guid("3B0B1E26-0CE8-45B6-9F09-4C59738EE407")]
	public enum smHandleType
	{
		smHandleNorthWest = 1,
		smHandleNorth,
		smHandleNorthEast,
		smHandleEast,
		smHandleSouthEast,
		smHandleSouth,
		smHandleSouthWest,
		smHandleWest
	}
	
	[Guid("460D4318-780E-44FD-BC5C-18EBE7D08336")]
	public enum smHorizontalAlignType
	{
		smHorizontalAlignLeft,
		smHorizontalAlignCenter,
		smHorizontalAlignRight
	}
	
	[Guid("1A9A4594-38CD-4A61-A597-AA5180294D6D")]
	public enum smLayerType
	{
		/// <summary>
		/// 3 to 5 are skipped; smLayerEntryPoint is 6 and later names count up from it, so
		/// smLayerGlobal is 31.
		/// </summary>
		smLayerVisible = 1,
		smLayerHidden,
		smLayerEntryPoint = 6,
		smLayerExitPoint,
		smLayerRepeatPoint,
		smLayerConnection,
		smLayerModule,
		smLayerOperandText,
		smLayerQueue,
		smLayerStorage,
		smLayerParking,
		smLayerSeize,
		smLayerRoute,
		smLayerSegment,
		smLayerDistance,
		smLayerNetwork,
		smLayerPlot,
		smLayerHistogram,
		smLayerLevel,
		smLayerClock,
		smLayerDate,
		smLayerVariable,
		smLayerStation,
		smLayerIntersection,
		smLayerEntity,
		smLayerResource,
		smLayerTransporter,
		smLayerGlobal
	}
	
	[Guid("55BF3B2F-6E9F-4D6D-AA81-B890157BDA53")]
	public enum smLevelDirectionType
	{
		smLevelDirectionUp,
		smLevelDirectionDown,
		smLevelDirectionRight,
		smLevelDirectionLeft
	}
	
	[Guid("2065619F-9CE0-47EB-9837-14E8EDAA8AB6")]
	public enum smLevelDisplayType
	{
		smLevelDisplayRectangle,
		smLevelDisplayCircle,
		smLevelDisplayDial,
		smLevelDisplayDistributedFill,
		smLevelDisplayFlow
	}
	
	[Guid("7CA2D356-11A1-4913-8201-C30B17E03665")]
	public enum smLevelOrientationType
	{
		smLevelOrientationHorizontal,
		smLevelOrientationVertical
	}
	
	[Guid("91883104-EB1B-4207-9A54-46EC15FF4083")]
	public enum smLevelTextDisplayOption
	{
		smLevelNoText,
		smLevelTopLeftCorner,
		smLevelTopRightCorner,
		smLevelBottomLeftCorner,
		smLevelBottomRightCorner,
		smLevelCenter,
		smLevelLeft,
		smLevelRight,
		smLevelTop,
		smLevelBottom
	}
	
	[Guid("84D80C9F-79F2-428E-B7D2-ACAEDC66B991")]
	public enum smLineType
	{
		smLineSimple,
		smLineBezier
	}
	
	[Guid("DE942EB8-1B17-4999-849C-CF82FB82E7FF")]
	public enum smModelFileCompatibility
	{
		/// <summary>
		/// Starts at 1; smModelFile60 is 5.
		/// </summary>
		smModelFileRun = 1,
		smModelFileRevision,
		smModelFile40,
		smModelFile50,
		smModelFile60
	}
	
	[Guid("2BD50ECE-1F40-434D-8698-6CD91D604C3D")]
	public enum smNormalShapeOption
	{
		smNormalShapeNoOption,
		smNormalShapeTopEntity,
		smNormalShapeBottomEntity,
		smNormalShapeUserpicture,
		smNormalShapeBasicProcess
	}
	
	[Guid("0BE5A671-770B-49C0-AC57-50B4934C7FBC")]
	public enum smNumColorType
	{
		smNoColor,
		smLocalColor,
		smGlobalColor,
		smMoreColor
	}
	
	[Guid("3106F5A3-5672-4C4A-9525-BBB2DD62486A")]
	public enum smOperandButtonType
	{
		smOperandButtonNone,
		smOperandButtonTransporterState,
		smOperandButtonResourceState,
		smOperandButtonShape,
		smOperandButtonFilePicker,
		smOperandButtonStation,
		smOperandButtonControl
	}
	
	[Guid("EA159AC7-5E4D-4714-9E3F-9DE00EF2BC71")]
	public enum smOperandTextType
	{
		smOperandTextConstant,
		smOperandTextSymbol,
		smOperandTextNumber
	}
	
	[Guid("B9DBA1E4-DBF3-499A-8080-DC400E6CCDD8")]
	public enum smPictureSource
	{
		smCurrentPicture,
		smUserLibraryPicture,
		smAnimationLibraryPicture
	}
	
	[Guid("84A4F540-D4DB-4123-92B8-00F83179C0D2")]
	public enum smPictureType
	{
		smPictureTypeIcon,
		smPictureTypeBitmap
	}
	
	[Guid("95E2404D-9313-4871-88A8-C851B4199D92")]
	public enum smPlotLineType
	{
		smPlotLineWhole,
		smPlotLineHalf
	}
	
	/// <summary>
	/// No Guid; values are only meaningful in managed code unless the host uses the same numbers.
	/// </summary>
	public enum smPropertyFormExecType
	{
		smPropertyOK,
		smPropertyCancel
	}
	
	[Guid("53AD71BA-035D-48FD-868E-E38091ADC507")]
	public enum smPublishModelAndData
	{
		smPublishModelOnly,
		smPublishModelAndInitialData,
		smPublishWithCurrentData
	}
	
	#if ARENA_DUPLICATE // duplicate: the fuller smRefreshType (5 members) is in MoreEnumsAndClasses.cs
	[Guid("BFF2C921-68A5-40AC-8BEA-C45C50A5FC27")]
	public enum smRefreshType
	{
		smRefreshStandard,
		smRefreshSlow
	}
	#endif
	
	[Guid("500B6AF1-5424-4465-B22B-B3B594E6047F")]
	public enum smRemoteConnectionTypeState
	{
		smRemoteConnectionNotSet,
		smRemoteConnectionSet
	}
	
	[Guid("0C95EC39-EAF4-4959-A829-979A7C3C4687")]
	public enum smRemoteConnectionValueType
	{
		smRemoteConnectionDefault,
		smRemoteConnectionJobHopper,
		smRemoteConnectionUser
	}
	
	[Guid("FBFCD674-CEEB-47CD-B32A-9D60B83F7AEB")]
	public enum smRequestType
	{
		smRequestPath = 1,
		smRequestJob
	}
	
	[Guid("F5C965E3-F240-4616-96E4-BE86F86800B9")]
	public enum smResourceOperationState
	{
		smResourceOperationBusy,
		smResourceOperationIdle,
		smResourceOperationDown
	}
	
	[Guid("C9EDA1EA-81FE-4522-B373-42AF6738E3A6")]
	public enum smRouteBranchRule
	{
		smBranchDependent,
		smBranchIndependent
	}
	
	[Guid("E43016B6-F881-4A98-89D0-87E8C9A7B7B7")]
	public enum smRunType
	{
		smRunConcurrent = 1,
		smRunDisplayOnly,
		smRunStepByStep
	}
	
	[Guid("EC02513E-EC59-417F-A4DD-5ACF9B3FC510")]
	public enum AnimationInputPriority
	{
		smModelPriority,
		smAnimationPriority
	}
	
	[Guid("84391FC9-5D6C-11D1-B42D-00C04FCF2172")]
	public enum smReportOutput
	{
		/// <summary>
		/// Numbered from 1, so 0 is not a report kind.
		/// </summary>
		smFatalErrors = 1,
		smSevereErrors,
		smWarnings,
		smMinorNotifications,
		smMajorNotifications,
		smScreenMessages
	}
	
	[Guid("6AAD2EE8-5D6D-11D1-B42D-00C04FCF2172")]
	public enum smSectionFlipMode
	{
		smFlipModeFlipBoth,
		smFlipModeXOnly,
		smFlipModeYOnly
	}
	
	[Guid("C9CE6EB6-278D-11D0-BC01-00001B035897")]
	public enum smSimulationSpecial
	{
		/// <summary>
		/// Numbered from 1; smBlkSignalGlobalExpr is 71, and the host reads these as raw ints, so
		/// reordering breaks callers.
		/// </summary>
		smCurrentReplication = 1,
		smTotalReplications,
		smCurrentTime,
		smPauseEvents,
		smSimulationStop,
		smInitialVariable,
		smInitialGlobal,
		smBlkLinkName,
		smBlkLinkX,
		smBlkLinkY,
		smBlkProcX,
		smBlkProcY,
		smBlkScheduleX,
		smBlkScheduleY,
		smBlkListX,
		smBlkListY,
		smBlkCreateX,
		smBlkCreateY,
		smBlkAssignX,
		smBlkAssignY,
		smBlkAssignTag,
		smBlkAssignExpr,
		smBlkRouteX,
		smBlkRouteY,
		smBlkRouteNExp,
		smBlkRouteType,
		smBlkRouteIndex,
		smBlkRouteDestExpr,
		smBlkRouteConvDelay,
		smBlkRouteOutboundLink,
		smBlkTransportX,
		smBlkTransportY,
		smBlkTransportType,
		smBlkTransportName,
		smBlkAccessX,
		smBlkAccessY,
		smBlkAccessType,
		smBlkAccessLocation,
		smBlkWorkstationX,
		smBlkWorkstationY,
		smBlkWorkstationType,
		smBlkWorkstationName,
		smBlkFileX,
		smBlkFileY,
		smBlkFileFilename,
		smBlkFileFormat,
		smBlkFileType,
		smBlkFileDelimiter,
		smBlkExamineX,
		smBlkExamineY,
		smBlkExamineQ,
		smBlkExamineTag,
		smBlkExamineExpr,
		smBlkExamineMaxWait,
		smBlkHoldX,
		smBlkHoldY,
		smBlkHoldQ,
		smBlkHoldListName,
		smBlkHoldScanExpr,
		smBlkHoldAttrName,
		smBlkHoldAttrExpr,
		smBlkHoldMaxWait,
		smBlkHoldRankExpr,
		smBlkHoldInsert,
		smBlkSignalSignal,
		smBlkSignalX,
		smBlkSignalY,
		smBlkSignalType,
		smBlkSignalSignalNo,
		smBlkSignalTag,
		smBlkSignalGlobalExpr
	}
	
	[Guid("7B99DEEE-B73C-48FC-B73C-961A93DBFB5E")]
	public enum smSimulationState
	{
		smSimulationBusy,
		smSimulationIdle,
		smSimulationPause
	}
	
	[Guid("C239EC3B-4A26-11D0-BE95-0020AF6CF400")]
	public enum smStatisticsOption
	{
		/// <summary>
		/// smReportAllStatistics is 1; smStatisticsFilterOnly is 7.
		/// </summary>
		smReportAllStatistics = 1,
		smTalliesStatistics,
		smTimePersistentStatistics,
		smStatesStatistics,
		smQueuesStatistics,
		smCountersStatistics,
		smStatisticsFilterOnly
	}
	
	[Guid("E85397D3-637F-11D1-BD26-0020AF0F614B")]
	public enum smStationOption
	{
		smStationNoOption,
		smStationAddSeize,
		smStationAddDelay,
		smStationAddSegment
	}
	
	[Guid("9B0F5C69-EBB3-425E-B0B1-0ABF0F321519")]
	public enum smStatisticType
	{
		smStatisticTally,
		smStatisticTimePersistentWIP,
		smStatisticOther
	}
	
	[Guid("A3F027B2-3432-447A-BBC8-AF33BE941CB7")]
	public enum smTransporterRunMode
	{
		smContinuousRun,
		smStartStop,
		smSingleRun
	}
	
	[Guid("0DF229F2-88EE-459F-96FE-9CD062365E85")]
	public enum smTransporterStatus
	{
		smTransporterBusy,
		smTransporterIdle,
		smTransporterInMotion,
		smTransporterWaitingDestination,
		smTransporterWaitingRoute,
		smTransporterWaitingTransportZone,
		smTransporterWaitingStationZone,
		smTransporterWaitingPickup,
		smTransporterBlocked,
		smTransporterEmptyWait,
		smTransporterEmptyWaitMove,
		smTransporterBlockedMove,
		smTransporterWaitStationZoneMove,
		smTransporterBlockedExt,
		smTransporterWaitConveyor,
		smTransporterWaitAccumulation,
		smTransporterWaitExtension,
		smTransporterWaitIntersection,
		smTransporterWaitBlockage,
		smTransporterInactive,
		smTransporterInactiveRepairMove,
		smTransporterInactiveMove,
		smTransporterRepair,
		smTransporterFixing
	}
	
	[Guid("D688EEEF-7163-4670-8F0A-122B3C39AA09")]
	public enum smTransporterUnitMoveType
	{
		smTransporterMoveTime,
		smTransporterMoveRate
	}
	
	[Guid("22292B99-363A-4BFC-8C2B-F86E8A12266D")]
	public enum smTravelDirection
	{
		smTravelClockwise,
		smTravelCounterclockwise
	}
	
	[Guid("25C697BF-9A0F-4DA7-9028-3C59722B8C2A")]
	public enum smUndoLimitMode
	{
		smUndoLimitNone,
		smUndoLimitByNumber,
		smUndoLimitByMemory,
		smUndoLimitAutomatic
	}
	
	[Guid("1ABA7E4D-A004-4C14-B996-C4FC38721A87")]
	public enum smVerticalAlignType
	{
		/// <summary>
		/// smVerticalAlignNone is 3 and comes last, so it is not the zero default.
		/// </summary>
		smVerticalAlignTop,
		smVerticalAlignMiddle,
		smVerticalAlignBottom,
		smVerticalAlignNone
	}
	
	[Guid("28ED4A31-2998-4AD3-AA4E-CCF8D715D094")]
	public enum smViewZoomExtent
	{
		smViewZoomFull,
		smViewZoomCurrent,
		smViewZoomSelect
	}
	
	[Guid("6FAB60C9-CB6E-11D0-8A24-08003622C901")]
	public enum smVisibilityType
	{
		smInvisible,
		smVisible
	}
	
	/// <summary>
	/// These coclass interfaces add nothing; each exists so "new" works on the interface name.
	/// </summary>
	[ComImport, Guid("F44AA184-18AA-11D0-BE81-0020AF0F614B"), CoClass(typeof(StatusImagesClass))]
	public interface StatusImages : IStatusImages
	{
	}
	
	[ComImport, Guid("F44AA190-18AA-11D0-BE81-0020AF0F614B"), CoClass(typeof(StatusStationsClass))]
	public interface StatusStations : IStatusStations
	{
	}
	
	[ComImport, Guid("4FD5A6C2-77D4-11D1-BD04-0020AF0F614B"), CoClass(typeof(SubviewsClass))]
	public interface Subviews : ISubviews
	{
	}
	
	[ComImport, Guid("6FAB60B1-CB6E-11D0-8A24-08003622C901"), CoClass(typeof(TransporterUnitAnimationsClass))]
	public interface TransporterUnitAnimations : ITransporterUnitAnimations
	{
	}
	
	[Guid("7EE95B4C-1E65-4E12-ADA3-D29C38E02738")]
	public enum AnimationControlMode
	{
		smEventUpdateControl,
		smRealTimeControl
	}
	
	[Guid("E6ED9E5D-4CCD-11D0-BE95-0020AF6CF400")]
	public enum smConnectionToolTip
	{
		smLabelType,
		smItemName,
		smItemNameAndType,
		smItemNameAndClassType,
		smNoToolTip
	}
	
	[Guid("8EB3D111-5E07-11D1-BD2D-0020AF0F614B")]
	public enum smConveyorShapeType
	{
		smConveyorShape,
		smConveyorStraightTrackShape,
		smConveyorCurveTrackShape
	}
	
	[Guid("29152E4A-5B9B-11D1-BD2C-0020AF0F614B")]
	public enum smCreateMode
	{
		smCreateContinuous,
		smCreateSingle
	}
	
	[Guid("14E755CA-AAA6-4E84-A518-C1C95B65987C")]
	public enum smErrorLevel
	{
		smErrorStop = 1,
		smErrorContinue,
		smErrorIgnore
	}
	
	[Guid("4AAC7931-54A3-467C-97F5-A5585F01F73F")]
	public enum smHistoWidth
	{
		smHistoThin,
		smHistoThick
	}
	
	[Guid("A6B0416E-390A-4305-A7D2-F7FFDD9F1C29")]
	public enum smMoveaboutMode
	{
		smMoveaboutWait = 1,
		smMoveaboutReturn
	}
	
	[Guid("D20A82F1-0B3B-4F2B-BA1D-E0B40570262E")]
	public enum smMoveEvent
	{
		smMoveNoEvent,
		smMoveEventUpdate,
		smMoveControlled,
		smMoveContinuous
	}
	
	[Guid("383067E1-53A6-40EB-9E14-C5F863D9DC19")]
	public enum smMoveModelTime
	{
		smMoveModelTime,
		smMoveElapsedSeconds
	}
	
	[Guid("D9E14959-717C-4630-BC26-50D750341E6E")]
	public enum smObjectBehavior
	{
		smObjectBehaviorShow,
		smObjectBehaviorHide
	}
	
	[Guid("409BEA73-653B-401C-8378-6E09453D1D86")]
	public enum smObjectState
	{
		smObjectNoEffect,
		smObjectClose
	}
	
	[Guid("8DA9A4F3-E999-476D-A94A-67C7147F1706")]
	public enum smPauseRunControl
	{
		smPauseAtTime,
		smPauseAtEvent,
		smPauseAtReplication
	}
	
	[Guid("32887C41-30CC-4268-949A-564CD7FCD292")]
	public enum smPositionType
	{
		smPositionNone,
		smPositionPosition,
		smPositionCell
	}
	
	[Guid("1ADD333A-62DD-4B57-8413-D9A03F39A6E5")]
	public enum smProcessColor
	{
		smProcessColorBasicProcess,
		smProcessColorFinitePortsOnly,
		smProcessColorInfinitePortsOnly,
		smProcessColorCombinationEitherModule
	}
	
	[Guid("85A7190E-224C-49E8-877B-B88683B9A4E2")]
	public enum smProductInterval
	{
		smProductByTotals,
		smProductByPeriod,
		smProductByTime
	}
	
	[Guid("7D708EE4-3438-4050-AE7A-8B2ABF332477")]
	public enum smRequestConflict
	{
		smFlagLink,
		smQueueHighest,
		smFlagAllLinks,
		smQueueAll
	}
	
	[Guid("F5552550-5FFE-44CB-9E28-D518ABF91C4F")]
	public enum smResourceSchedule
	{
		smResourceScheduleNone,
		smResourceScheduleStateOnly,
		smResourceScheduleCapacityOnly,
		smResourceScheduleStateAndCapacity,
		smResourceScheduleCosts,
		smResourceScheduleStateAndCosts,
		smResourceScheduleCapacityAndCosts,
		smResourceScheduleAll
	}
	
	[Guid("99FC01F7-413E-4484-9CB6-154E69F2E26A")]
	public enum smResourceState
	{
		smResourceNotUsed,
		smResourceIdle,
		smResourceBusy,
		smResourceInactive,
		smResourceFailed
	}
	
	/// <summary>
	/// No Guid; Add is 1 and Remove is 2, so 0 is no valid status.
	/// </summary>
	public enum smSelectionStatus
	{
		smSelectionAdd = 1,
		smSelectionRemove
	}
	
	#if ARENA_DUPLICATE // duplicate: the fuller smShapeType (30 members) is in MoreEnumsAndClasses.cs
	[Guid("CC1A0CFB-4A31-4DCC-8D8E-8307BAA25255")]
	public enum smShapeType
	{
		smShapeNormalShape,
		smShapeAssist,
		smShapeAdvancedProcess
	}
	#endif
	
	[Guid("D7465154-48C5-11D0-BE95-0020AF6CF400")]
	public enum smTransporterOldPositionType
	{
		smTransporterPosition,
		smTransporterUnits
	}
	
	[Guid("A40993AB-11B9-11D1-BD11-0020AF0F614B")]
	public enum smTraverseTimeType
	{
		smThroughTraverseTime,
		smOverCapacityTime,
		smCombinationTraverseTime
	}
	
	[Guid("CB3F6C20-CC29-437B-A448-5E0BCEB65230")]
	public enum smTurnOption
	{
		smMoveInXDirection,
		smMoveInYDirection
	}
	
	[Guid("C2FD5719-11D0-4F3C-A305-A700E74CA90B")]
	public enum smValidationSeverity
	{
		smValidationSevere = 1,
		smValidationMinor,
		smValidationComposite
	}
	
	[Guid("2DD7897B-0444-4BD0-8FC1-A433653DDFD2")]
	public enum smValidationTimes
	{
		smValidationNever,
		smValidationAlways,
		smValidationPrompt
	}
	
	/// <summary>
	/// Empty managed class with a Guid; the Image interface's CoClass points here, so it needs the
	/// Guid.
	/// </summary>
	[Guid("555E646C-370A-43DA-8CDC-40D46BE7A002")]
	public class ImageClass
	{
	}
	
	[ComImport, Guid("96AA5C0F-0FF4-4BD9-B96B-A86633E8BDDE"), CoClass(typeof(ImageClass))]
	public interface Image : IImage
	{
	}
	
	[ComImport, Guid("DAE5E205-552C-4C58-8EE8-276A288166DA"), CoClass(typeof(RunControlClass))]
	public interface RunControl : IRunControl
	{
	}
	
	[ComImport, Guid("966BA68C-F0C5-4DCD-9E52-8E58B267B771"), CoClass(typeof(ScenarioClass))]
	public interface Scenario : IScenario
	{
	}
	
	[ComImport, Guid("F44AA179-18AA-11D0-BE81-0020AF0F614B"), CoClass(typeof(StatusLevelsClass))]
	public interface StatusLevels : IStatusLevels
	{
	}
	
	[ComImport, Guid("F44AA187-18AA-11D0-BE81-0020AF0F614B"), CoClass(typeof(StatusPlotsClass))]
	public interface StatusPlots : IStatusPlots
	{
	}
	
	[ComImport, Guid("F44AA172-18AA-11D0-BE81-0020AF0F614B"), CoClass(typeof(StatusVariablesClass))]
	public interface StatusVariables : IStatusVariables
	{
	}
	
	[ComImport, Guid("6FAB60DE-CB6E-11D0-8A24-08003622C901"), CoClass(typeof(UnitMoveClass))]
	public interface UnitMove : IUnitMove
	{
	}
	
	[ComImport, Guid("90080A9E-17D0-11D0-BE81-0020AF0F614B"), CoClass(typeof(LevelClass))]
	public interface Level : ILevel
	{
	}
	
	[ComImport, Guid("90080AA4-17D0-11D0-BE81-0020AF0F614B"), CoClass(typeof(PlotClass))]
	public interface Plot : IPlot
	{
	}
	
	[ComImport, Guid("90080AAA-17D0-11D0-BE81-0020AF0F614B"), CoClass(typeof(StationClass))]
	public interface Station : IStation
	{
	}
	
	/// <summary>
	/// Transporter also asks for IComparable, which the COM object must support for casts to
	/// succeed.
	/// </summary>
	[ComImport, Guid("90080AB0-17D0-11D0-BE81-0020AF0F614B"), CoClass(typeof(TransporterClass))]
	public interface Transporter : ITransporter, IComparable
	{
	}
	
	[ComImport, Guid("038FE2E2-21E7-11D0-BE8D-0020AF0F614B"), CoClass(typeof(AnimateButtonClass))]
	public interface animateButton : IAnimateButton
	{
	}
	
	[ComImport, Guid("038FE2E8-21E7-11D0-BE8D-0020AF0F614B"), CoClass(typeof(AnimateCounterClass)), DefaultMember("text")]
	public interface animateCounter : IAnimateCounterText
	{
	}
	
	[ComImport, Guid("038FE2F0-21E7-11D0-BE8D-0020AF0F614B"), CoClass(typeof(AnimateSwitchClass))]
	public interface animateSwitch : IAnimateSwitch
	{
	}
	
	[ComImport, Guid("715DD898-77C9-11D1-BD04-0020AF0F614B"), CoClass(typeof(StatusSpreadSheetsClass))]
	public interface StatusSpreadSheets : IStatusSpreadSheets
	{
	}
	
	#if ARENA_DUPLICATE // duplicates: fuller copies of IOperand in ModelToPanInterfaces.cs, IPanel and IResourcePicture in ArenaDefinitions.cs, IShape in Arena.cs
	/// <summary>
	/// DefaultMember "Name" makes late-bound access to the bare object read its Name.
	/// </summary>
	[ComImport, Guid("8D07D92F-CC9C-11CF-ABE1-F1615BB39860"), CoClass(typeof(operandClass)), TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable), DefaultMember("Name")]
	public interface IOperand
	{
		/// <summary>
		/// out VARIANT parameter; the interface and class signatures must stay identical so the
		/// vtable slots line up.
		/// </summary>
		[DispId(0x6002000c)]
		void PickList([MarshalAs(UnmanagedType.Struct)] out object controlLabels);
	}
	
	/// <summary>
	/// IPanel's CoClass points to panelClass, whose GUID differs from this interface's.
	/// </summary>
	[ComImport, Guid("8D07D929-CC9C-11CF-ABE1-F1615BB39860"), CoClass(typeof(panelClass)), TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable), DefaultMember("Name")]
	public interface IPanel
	{
		[DispId(0x60020004)]
		void Detach();
	}
	
	[ComImport, Guid("90080A96-17D0-11D0-BE81-0020AF0F614B"), CoClass(typeof(resourcePictureClass)), TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable), DefaultMember("shape")]
	public interface IResourcePicture
	{
		/// <summary>
		/// State identifies which resource state gets the picture; pictureIndex picks within
		/// pictureFile.
		/// </summary>
		[DispId(0x60020003)]
		void SetPicture([In, MarshalAs(UnmanagedType.BStr)] string State, [In, MarshalAs(UnmanagedType.BStr)] string pictureFile, [In] int pictureIndex);
		[DispId(0x60020004)]
		void DeletePicture([In, MarshalAs(UnmanagedType.BStr)] string State);
	}
	
	[ComImport, Guid("0555B177-1549-11D0-BE7E-0020AF0F614B"), CoClass(typeof(shapeClass)), TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable), DefaultMember("x")]
	public interface IShape
	{
		/// <summary>
		/// Edit and Resize are not adjacent DispIds; other members sit between them in the host's
		/// type library.
		/// </summary>
		[DispId(0x60020002)]
		void Edit();
		/// <summary>
		/// handle says which grip is dragged; offsetX and offsetY are signed deltas, so negative
		/// values move it left or up.
		/// </summary>
		[DispId(0x6002001a)]
		void Resize([In] smHandleType handle, [In] int offsetX, [In] int offsetY);
	}
	#endif
	
	/// <summary>
	/// The default member "text" means a bare late-bound reference reads the speed text.
	/// </summary>
	[ComImport, Guid("90080A9C-17D0-11D0-BE81-0020AF0F614B"), CoClass(typeof(animateSpeedClass)), TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable), DefaultMember("text")]
	public interface IAnimateSpeedText
	{
	}
	
	#if ARENA_DUPLICATE // duplicates: fuller copies of ITransporterPictureStates, ITransporterPictures, IStatusLevels in StatusToViewInterfacesAndIntersectionsClass.cs, INamedView in ModelToPanInterfaces.cs
	/// <summary>
	/// This interface's GUID sits next to its class GUID, which differs only in the first group.
	/// </summary>
	[ComImport, Guid("0F0CFC0D-02ED-5222-B73A-DCED15614234"), CoClass(typeof(TransporterPictureStatesClass)), TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable), DefaultMember("Item")]
	public interface ITransporterPictureStates
	{
		/// <summary>
		/// DispId -4 is DISPID_NEWENUM, the standard COM enumerator slot.
		/// </summary>
		[DispId(-4)]
		IEnumerator GetEnumerator();
	}
	
	[ComImport, Guid("90080AA0-17D0-11D0-BE81-0020AF0F614B"), CoClass(typeof(TransporterPicturesClass)), TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable), DefaultMember("Item")]
	public interface ITransporterPictures
	{
		/// <summary>
		/// The InternalCall and Runtime attributes mark these as COM-implemented; they have no
		/// managed body.
		/// </summary>
		[DispId(0x60020004), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		int Find([In] smFindType findType, [In, MarshalAs(UnmanagedType.BStr)] string text, [In] int start = 1);
		[DispId(0x60020005), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)][return: MarshalAs(UnmanagedType.Interface)]
		transporterPicture Create([In] int x, [In] int y);
		[DispId(-4)]
		IEnumerator GetEnumerator();
	}
	
	/// <summary>
	/// INamedView has no default member, unlike most interfaces here.
	/// </summary>
	[ComImport, Guid("038FE2F6-21E7-11D0-BE8D-0020AF0F614B"), CoClass(typeof(namedViewClass)), TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
	public interface INamedView
	{
		[DispId(0x60020002)]
		void Delete();
		[DispId(0x6002000e)]
		void Print();
		[DispId(0x6002000f)]
		void PrintOut();
	}
	
	[ComImport, Guid("F44AA17F-18AA-11D0-BE81-0020AF0F614B"), CoClass(typeof(StatusLevelsClass)), TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable), DefaultMember("Item")]
	public interface IStatusLevels
	{
		/// <summary>
		/// Find returns an index into the collection; start defaults to 1, so search and indices
		/// are 1-based like other COM collections, and callers continue a search by passing the
		/// last hit plus one.
		/// </summary>
		[DispId(0x60020004), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		int Find([In] smFindType findType, [In, MarshalAs(UnmanagedType.BStr)] string text, [In] int start = 1);
		/// <summary>
		/// Colors are passed as plain ints; minimum and maximum bound the level's scale and the
		/// expression is evaluated by the host, so a bad expression fails inside the host, not
		/// here.
		/// </summary>
		[DispId(0x60020005), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)][return: MarshalAs(UnmanagedType.Interface)]
		statusLevel Create([In] int x1, [In] int y1, [In] int x2, [In] int y2, [In, MarshalAs(UnmanagedType.BStr)] string expression, [In] smLevelDisplayType levelType, [In] smLevelDirectionType levelDirection, [In] double minimum, [In] double maximum, [In] int emptyColor, [In] int BorderColor, [In] int FillColor);
		[DispId(-4)]
		IEnumerator GetEnumerator();
	}
	#endif
	
	[ComImport, Guid("F44AA176-18AA-11D0-BE81-0020AF0F614B"), CoClass(typeof(StatusImagesClass)), TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable), DefaultMember("Item")]
	public interface IStatusImages
	{
		[DispId(0x60020008), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		int Find([In] smFindType findType, [In, MarshalAs(UnmanagedType.BStr)] string text, [In] int start = 1);
		/// <summary>
		/// source picks where pictureFile is looked up.
		/// </summary>
		[DispId(0x6002000d), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)][return: MarshalAs(UnmanagedType.Interface)]
		statusImage Create([In] int x1, [In] int y1, [In] int x2, [In] int y2, [In] smPictureSource source, [In, MarshalAs(UnmanagedType.BStr)] string pictureFile, [In] int pictureIndex);
		[DispId(-4)]
		IEnumerator GetEnumerator();
	}
	
	#if ARENA_DUPLICATE // duplicate: the fuller IStatusPlots is in StatusToViewInterfacesAndIntersectionsClass.cs
	[ComImport, Guid("F44AA187-18AA-11D0-BE81-0020AF0F614B"), CoClass(typeof(StatusPlotsClass)), TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable), DefaultMember("Item")]
	public interface IStatusPlots
	{
		[DispId(0x60020004), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		int Find([In] smFindType findType, [In, MarshalAs(UnmanagedType.BStr)] string text, [In] int start = 1);
		/// <summary>
		/// TimeRange is a double in model time; the two trailing colors use the same int encoding
		/// as the other Create calls.
		/// </summary>
		[DispId(0x60020005), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)][return: MarshalAs(UnmanagedType.Interface)]
		statusPlot Create([In] int x1, [In] int y1, [In] int x2, [In] int y2, [In] double TimeRange, [In] bool FillArea, [In] bool xlabels, [In] smBorderType Border, [In] smRefreshType refresh, [In] int areaColor, [In] int BorderColor, [In] int FillColor);
		[DispId(-4)]
		IEnumerator GetEnumerator();
	}
	#endif
	
	[ComImport, Guid("F44AA191-18AA-11D0-BE81-0020AF0F614B"), CoClass(typeof(StatusStationsClass)), TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable), DefaultMember("Item")]
	public interface IStatusStations
	{
		[DispId(0x60020008), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		int Find([In] smFindType findType, [In, MarshalAs(UnmanagedType.BStr)] string text, [In] int start = 1);
		/// <summary>
		/// orientation and fillArea are passed as COM booleans.
		/// </summary>
		[DispId(0x6002000d), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)][return: MarshalAs(UnmanagedType.Interface)]
		statusStation Create([In] int x1, [In] int y1, [In] int x2, [In] int y2, [In, MarshalAs(UnmanagedType.BStr)] string expression, [In] smPictureSource PictureSource, [In, MarshalAs(UnmanagedType.BStr)] string pictureFile, [In] int pictureIndex, [In] bool orientation, [In] bool fillArea);
		[DispId(-4)]
		IEnumerator GetEnumerator();
	}
	
	[ComImport, Guid("4FD5A6C3-77D4-11D1-BD04-0020AF0F614B"), CoClass(typeof(SubviewsClass)), TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable), DefaultMember("Item")]
	public interface ISubviews
	{
		/// <summary>
		/// Add takes no arguments; the host chooses the new subview's settings.
		/// </summary>
		[DispId(0x60020012), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)][return: MarshalAs(UnmanagedType.Interface)]
		Subview Add();
		[DispId(-4)]
		IEnumerator GetEnumerator();
	}
	
	#if ARENA_DUPLICATE // duplicates: the fuller IStorageAreas and ISubmodels are in StatusToViewInterfacesAndIntersectionsClass.cs
	[ComImport, Guid("3A5D094B-1713-11D0-BE7F-0020AF0F614B"), CoClass(typeof(StorageAreasClass)), TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable), DefaultMember("Item")]
	public interface IStorageAreas
	{
		[DispId(0x60020004), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		int Find([In] smFindType findType, [In, MarshalAs(UnmanagedType.BStr)] string text, [In] int start = 1);
		/// <summary>
		/// xVals and yVals are optional VARIANTs; leaving them out passes a missing value to the
		/// host rather than null.
		/// </summary>
		[DispId(0x60020005), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)][return: MarshalAs(UnmanagedType.Interface)]
		StorageArea Create([In] int x1, [In] int y1, [In] int x2, [In] int y2, [In] int stgType, [In, Optional, MarshalAs(UnmanagedType.Struct)] object xVals, [In, Optional, MarshalAs(UnmanagedType.Struct)] object yVals);
		[DispId(-4)]
		IEnumerator GetEnumerator();
	}
	
	[ComImport, Guid("4FD5A6D5-77D4-11D1-BD04-0020AF0F614B"), CoClass(typeof(SubmodelsClass)), TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable), DefaultMember("Item")]
	public interface ISubmodels
	{
		[DispId(0x60020004), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		int Find([In] smFindType findType, [In, MarshalAs(UnmanagedType.BStr)] string text, [In] int start = 1);
		/// <summary>
		/// Name is sent as a BSTR; what the host does with an empty or duplicate name isn't set
		/// here.
		/// </summary>
		[DispId(0x60020005), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)][return: MarshalAs(UnmanagedType.Interface)]
		Submodel Create([In, MarshalAs(UnmanagedType.BStr)] string Name, [In] int x, [In] int y);
		[DispId(-4)]
		IEnumerator GetEnumerator();
	}
	#endif
	
	[ComImport, Guid("6FAB60B3-CB6E-11D0-8A24-08003622C901"), CoClass(typeof(TransporterUnitAnimationsClass)), TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable), DefaultMember("Item")]
	public interface ITransporterUnitAnimations
	{
		[DispId(-4)]
		IEnumerator GetEnumerator();
	}
	
	/// <summary>
	/// The class GUID is one above the IStatusLevels interface GUID, as for the other Status
	/// collections, and differs from the StatusLevels coclass-interface GUID; CoClass activation
	/// of StatusLevels goes through this GUID, so changing either one changes which object
	/// creation reaches.
	/// </summary>
	[ComImport, Guid("F44AA17F-18AA-11D0-BE81-0020AF0F614B"), ClassInterface(ClassInterfaceType.None), TypeLibType(TypeLibTypeFlags.FCanCreate)]
	public class StatusLevelsClass : IStatusLevels, StatusLevels, IEnumerable
	{
		/// <summary>
		/// Method order and DispIds in this class must match IStatusLevels exactly; a COM import
		/// class dispatches by vtable slot and DispId, not by name.
		/// </summary>
		[DispId(0x60020004), MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern int Find([In] smFindType findType, [In, MarshalAs(UnmanagedType.BStr)] string text, [In] int start = 1);
		[DispId(0x60020005), MethodImpl(MethodImplOptions.InternalCall)][return: MarshalAs(UnmanagedType.Interface)]
		public virtual extern statusLevel Create([In] int x1, [In] int y1, [In] int x2, [In] int y2, [In, MarshalAs(UnmanagedType.BStr)] string expression, [In] smLevelDisplayType levelType, [In] smLevelDirectionType levelDirection, [In] double minimum, [In] double maximum, [In] int emptyColor, [In] int BorderColor, [In] int FillColor);
		/// <summary>
		/// The custom marshaler turns the COM IEnumVARIANT returned at DispId -4 into a .NET
		/// IEnumerator, which is what lets foreach run over the collection; the strong-named
		/// CustomMarshalers assembly must be loadable at run time.
		/// </summary>
		[DispId(-4), TypeLibFunc(TypeLibFuncFlags.FRestricted), MethodImpl(MethodImplOptions.InternalCall)][return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
		public virtual extern IEnumerator GetEnumerator();
	}
	
	/// <summary>
	/// The class GUID repeats the StatusPlots interface GUID; the two are tied, so neither may
	/// change alone.
	/// </summary>
	[ComImport, Guid("F44AA187-18AA-11D0-BE81-0020AF0F614B"), ClassInterface(ClassInterfaceType.None), TypeLibType(TypeLibTypeFlags.FCanCreate)]
	public class StatusPlotsClass : IStatusPlots, StatusPlots, IEnumerable
	{
		[DispId(0x60020004), MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern int Find([In] smFindType findType, [In, MarshalAs(UnmanagedType.BStr)] string text, [In] int start = 1);
		[DispId(0x60020005), MethodImpl(MethodImplOptions.InternalCall)][return: MarshalAs(UnmanagedType.Interface)]
		public virtual extern statusPlot Create([In] int x1, [In] int y1, [In] int x2, [In] int y2, [In] double TimeRange, [In] bool FillArea, [In] bool xlabels, [In] smBorderType Border, [In] smRefreshType refresh, [In] int areaColor, [In] int BorderColor, [In] int FillColor);
		[DispId(-4), TypeLibFunc(TypeLibFuncFlags.FRestricted), MethodImpl(MethodImplOptions.InternalCall)][return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
		public virtual extern IEnumerator GetEnumerator();
	}
	
	[ComImport, Guid("F44AA172-18AA-11D0-BE81-0020AF0F614B"), ClassInterface(ClassInterfaceType.None), TypeLibType(TypeLibTypeFlags.FCanCreate)]
	public class StatusVariablesClass : IStatusVariables, StatusVariables, IEnumerable
	{
		[DispId(0x60020004), MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern int Find([In] smFindType findType, [In, MarshalAs(UnmanagedType.BStr)] string text, [In] int start = 1);
		[DispId(0x60020005), MethodImpl(MethodImplOptions.InternalCall)][return: MarshalAs(UnmanagedType.Interface)]
		public virtual extern StatusVariable Create([In] int x1, [In] int y1, [In] int x2, [In] int y2, [In, MarshalAs(UnmanagedType.BStr)] string expression, [In, MarshalAs(UnmanagedType.BStr)] string Format, [In] bool fixedPoint, [In] int BorderColor, [In] int areaColor, [In] int fontColor, [In, MarshalAs(UnmanagedType.BStr)] string fontName);
		[DispId(-4), TypeLibFunc(TypeLibFuncFlags.FRestricted), MethodImpl(MethodImplOptions.InternalCall)][return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
		public virtual extern IEnumerator GetEnumerator();
	}
	
	/// <summary>
	/// The class GUID matches the StorageAreas coclass interface; creating StorageAreas through
	/// CoClass activates this GUID.
	/// </summary>
	[ComImport, Guid("3A5D094A-1713-11D0-BE7F-0020AF0F614B"), ClassInterface(ClassInterfaceType.None), TypeLibType(TypeLibTypeFlags.FCanCreate)]
	public class StorageAreasClass : IStorageAreas, StorageAreas, IEnumerable
	{
		[DispId(0x60020004), MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern int Find([In] smFindType findType, [In, MarshalAs(UnmanagedType.BStr)] string text, [In] int start = 1);
		[DispId(0x60020005), MethodImpl(MethodImplOptions.InternalCall)][return: MarshalAs(UnmanagedType.Interface)]
		public virtual extern StorageArea Create([In] int x1, [In] int y1, [In] int x2, [In] int y2, [In] int stgType, [In, Optional, MarshalAs(UnmanagedType.Struct)] object xVals, [In, Optional, MarshalAs(UnmanagedType.Struct)] object yVals);
		[DispId(-4), TypeLibFunc(TypeLibFuncFlags.FRestricted), MethodImpl(MethodImplOptions.InternalCall)][return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
		public virtual extern IEnumerator GetEnumerator();
	}
	
	/// <summary>
	/// The class GUID matches the Submodels coclass interface; the ISubmodels interface has its own
	/// separate GUID.
	/// </summary>
	[ComImport, Guid("4FD5A6D4-77D4-11D1-BD04-0020AF0F614B"), ClassInterface(ClassInterfaceType.None), TypeLibType(TypeLibTypeFlags.FCanCreate)]
	public class SubmodelsClass : ISubmodels, Submodels, IEnumerable
	{
		[DispId(0x60020004), MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern int Find([In] smFindType findType, [In, MarshalAs(UnmanagedType.BStr)] string text, [In] int start = 1);
		[DispId(0x60020005), MethodImpl(MethodImplOptions.InternalCall)][return: MarshalAs(UnmanagedType.Interface)]
		public virtual extern Submodel Create([In, MarshalAs(UnmanagedType.BStr)] string Name, [In] int x, [In] int y);
		[DispId(-4), TypeLibFunc(TypeLibFuncFlags.FRestricted), MethodImpl(MethodImplOptions.InternalCall)][return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
		public virtual extern IEnumerator GetEnumerator();
	}
	
	/// <summary>
	/// TransporterPictureStatesClass exposes only enumeration; items are reached through the "Item"
	/// default member of the interface.
	/// </summary>
	[ComImport, Guid("0F0CFC0C-02ED-5222-B73A-DCED15614234"), ClassInterface(ClassInterfaceType.None), TypeLibType(TypeLibTypeFlags.FCanCreate)]
	public class TransporterPictureStatesClass : ITransporterPictureStates, TransporterPictureStates, IEnumerable
	{
		[DispId(-4), TypeLibFunc(TypeLibFuncFlags.FRestricted), MethodImpl(MethodImplOptions.InternalCall)][return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
		public virtual extern IEnumerator GetEnumerator();
	}
	
	/// <summary>
	/// The class GUID matches the TransporterPictures coclass interface, so CoClass creation of
	/// that interface maps here.
	/// </summary>
	[ComImport, Guid("90080A9F-17D0-11D0-BE81-0020AF0F614B"), ClassInterface(ClassInterfaceType.None), TypeLibType(TypeLibTypeFlags.FCanCreate)]
	public class TransporterPicturesClass : ITransporterPictures, TransporterPictures, IEnumerable
	{
		/// <summary>
		/// Same 1-based Find contract as the other collections.
		/// </summary>
		[DispId(0x60020004), MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern int Find([In] smFindType findType, [In, MarshalAs(UnmanagedType.BStr)] string text, [In] int start = 1);
		[DispId(0x60020005), MethodImpl(MethodImplOptions.InternalCall)][return: MarshalAs(UnmanagedType.Interface)]
		public virtual extern transporterPicture Create([In] int x, [In] int y);
		[DispId(-4), TypeLibFunc(TypeLibFuncFlags.FRestricted), MethodImpl(MethodImplOptions.InternalCall)][return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
		public virtual extern IEnumerator GetEnumerator();
	}
	
	/// <summary>
	/// The class GUID matches the entityPicture coclass interface; "shape" is the default member,
	/// so a bare reference from a late-bound caller resolves to it.
	/// </summary>
	[ComImport, Guid("90080A98-17D0-11D0-BE81-0020AF0F614B"), ClassInterface(ClassInterfaceType.None), TypeLibType(TypeLibTypeFlags.FCanCreate), DefaultMember("shape")]
	public class entityPictureClass : IEntityPicture, entityPicture
	{
		/// <summary>
		/// State names the picture slot to replace; pictureIndex picks an entry inside pictureFile.
		/// </summary>
		[DispId(0x60020003), MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void SetPicture([In, MarshalAs(UnmanagedType.BStr)] string State, [In, MarshalAs(UnmanagedType.BStr)] string pictureFile, [In] int pictureIndex);
		/// <summary>
		/// Removes the picture bound to the named state only.
		/// </summary>
		[DispId(0x60020004), MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void DeletePicture([In, MarshalAs(UnmanagedType.BStr)] string State);
	}
	
	/// <summary>
	/// The class GUID matches the namedView coclass interface.
	/// </summary>
	[ComImport, Guid("038FE2F5-21E7-11D0-BE8D-0020AF0F614B"), ClassInterface(ClassInterfaceType.None), TypeLibType(TypeLibTypeFlags.FCanCreate)]
	public class namedViewClass : INamedView, namedView
	{
		[DispId(0x60020002), MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void Delete();
		/// <summary>
		/// Print and PrintOut take separate DispIds, so the host treats them as separate calls.
		/// </summary>
		[DispId(0x6002000e), MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void Print();
		[DispId(0x6002000f), MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void PrintOut();
	}
	
	/// <summary>
	/// The class GUID differs from IOperand's, unlike most pairs in this file;
	/// CoClass(typeof(operandClass)) on IOperand depends on it.
	/// </summary>
	[ComImport, Guid("D2235D81-E4C7-11CF-96E7-0020AF6D0CAD"), ClassInterface(ClassInterfaceType.None), TypeLibType(TypeLibTypeFlags.FCanCreate), DefaultMember("Name")]
	public class operandClass : IOperand, operand
	{
		/// <summary>
		/// controlLabels comes back as a VARIANT; the caller must cast the object it receives.
		/// </summary>
		[DispId(0x6002000c), MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void PickList([MarshalAs(UnmanagedType.Struct)] out object controlLabels);
	}
	
	/// <summary>
	/// The class GUID differs from both panel and IPanel; panel's CoClass attribute points here.
	/// </summary>
	[ComImport, Guid("8D07D924-CC9C-11CF-ABE1-F1615BB39860"), ClassInterface(ClassInterfaceType.None), TypeLibType(TypeLibTypeFlags.FCanCreate), DefaultMember("Name")]
	public class panelClass : IPanel, panel
	{
		/// <summary>
		/// Detach keeps DispId 0x60020004 to match IPanel.
		/// </summary>
		[DispId(0x60020004), MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void Detach();
	}
	
	/// <summary>
	/// The class GUID matches the resourcePicture coclass interface; "shape" is the default member.
	/// </summary>
	[ComImport, Guid("90080AA5-17D0-11D0-BE81-0020AF0F614B"), ClassInterface(ClassInterfaceType.None), TypeLibType(TypeLibTypeFlags.FCanCreate), DefaultMember("shape")]
	public class resourcePictureClass : IResourcePicture, resourcePicture
	{
		[DispId(0x60020003), MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void SetPicture([In, MarshalAs(UnmanagedType.BStr)] string State, [In, MarshalAs(UnmanagedType.BStr)] string pictureFile, [In] int pictureIndex);
		[DispId(0x60020004), MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void DeletePicture([In, MarshalAs(UnmanagedType.BStr)] string State);
	}
	
	/// <summary>
	/// The class GUID matches the shape coclass interface.
	/// </summary>
	[ComImport, Guid("0555B171-1549-11D0-BE7E-0020AF0F614B"), ClassInterface(ClassInterfaceType.None), TypeLibType(TypeLibTypeFlags.FCanCreate)]
	public class shapeClass : IShape, shape
	{
		[DispId(0x60020002), MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void Edit();
		/// <summary>
		/// Signature must mirror IShape.Resize for slot matching.
		/// </summary>
		[DispId(0x6002001a), MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void Resize([In] smHandleType handle, [In] int offsetX, [In] int offsetY);
	}
}
