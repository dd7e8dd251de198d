// Plain declarations of Arena type-library types that the interop files reference and no file declares; a stand-in, not Arena.
// They carry no members: nothing that uses this library calls one through them.
namespace Arena
{
    // Interfaces named after coclasses (returned or implemented by the *Class types); X : IX where IX exists.
    public interface Application : IArenaApp { }
    public interface Connection : IConnection { }
    public interface Connections : IConnections { }
    public interface Distance { }
    public interface Distances : IDistances { }
    public interface Embedded : IEmbedded { }
    public interface Embeddeds : IEmbeddeds { }
    public interface EntityPictureStates : IEntityPictureStates { }
    public interface EntityPictures : IEntityPictures { }
    public interface GlobalPicture : IGlobalPicture { }
    public interface GlobalPictureStates : IGlobalPictureStates { }
    public interface GlobalPictures : IGlobalPictures { }
    public interface Intersections : IIntersections { }
    public interface Model : IModel { }
    public interface Models : IModels { }
    public interface Module : IModule { }
    public interface ModuleDefinitions : IModuleDefinitions { }
    public interface Modules : IModules { }
    public interface NamedViews : INamedViews { }
    public interface NetworkLink { }
    public interface NetworkLinks : INetworkLinks { }
    public interface OPCDataItem : IOPCDataItem { }
    public interface OPCDataItems : IOPCDataItems { }
    public interface Operands : IOperands { }
    public interface Pan : IPan { }
    public interface Panels : IPanels { }
    public interface ParkingArea { }
    public interface ParkingAreas : IParkingAreas { }
    public interface Queues : IQueues { }
    public interface ResourcePictureStates : IResourcePictureStates { }
    public interface ResourcePictures : IResourcePictures { }
    public interface Routes : IRoutes { }
    public interface SIMAN : ISIMAN { }
    public interface Segment { }
    public interface Segments : ISegments { }
    public interface SeizeArea { }
    public interface SeizeAreas : ISeizeAreas { }
    public interface Selection : ISelection { }
    public interface Shapes : IShapes { }
    public interface Stations : IStations { }
    public interface StatusClocks : IStatusClocks { }
    public interface StatusDates : IStatusDates { }
    public interface StatusHistograms : IStatusHistograms { }
    public interface StatusVariable { }
    public interface StorageArea { }
    public interface Submodel { }
    public interface Subview { }
    public interface TransporterPictureStates : ITransporterPictureStates { }
    public interface intersection { }
    public interface operand : IOperand { }
    public interface queue { }
    public interface route { }
    public interface station : IStation { }
    public interface statusClock { }
    public interface statusDate { }
    public interface statusHistogram { }
    public interface statusImage { }
    public interface statusLevel { }
    public interface statusPlot : IStatusPlot { }
    public interface statusStation { }
    public interface transporterPicture : ITransporterPicture { }
    public interface view : IView { }

    // Default interfaces of coclasses.
    public interface IAnimateButton { }
    public interface IAnimateCounterText { }
    public interface IAnimateSwitch { }
    public interface IEntityPicture { }
    public interface IGlobalPicture { }
    public interface IImage { }
    public interface ILevel { }
    public interface IPlot { }
    public interface IRunControl { }
    public interface IScenario { }
    public interface IStation { }
    public interface IStatusSpreadSheets { }
    public interface ITransporter { }
    public interface IUnitMove { }

    // Source (event) interfaces and the .NET event interfaces the event providers implement.
    public interface EEventBIC_Event { }
    public interface EModelPI_Event { }
    public interface EModuleBIC_Event { }
    public interface EShapeBIC_Event { }
    public interface EShapeCEX { }
    public interface EShapeCEX_Event { }
    public interface ETemplatePI { }
    public interface ETemplatePI_Event { }
    public interface IArenaEvents_Event { }

    // Classes named in CoClass attributes.
    public class AnimateButtonClass { }
    public class AnimateCounterClass { }
    public class AnimateSwitchClass { }
    public class LevelClass { }
    public class PlotClass { }
    public class RunControlClass { }
    public class ScenarioClass { }
    public class StationClass { }
    public class StatusImagesClass { }
    public class StatusSpreadSheetsClass { }
    public class StatusStationsClass { }
    public class SubviewsClass { }
    public class TransporterClass { }
    public class TransporterUnitAnimationsClass { }
    public class UnitMoveClass { }
    public class animateSpeedClass { }

    // The handler of IArenaEvents.StatusNotification, as IArenaEvents_SinkHelper calls it.
    public delegate void IArenaEvents_StatusNotificationEventHandler(int eventType, int param, string text);
}
