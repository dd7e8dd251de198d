/*
 * Holds an object cast to a connection point container; Init uses a fixed interface ID to ask that
 * container for its connection point and creates an empty list for sink helpers. The constructor
 * only stores the container, and Dispose only suppresses finalization.
 */
using System;
using System.Collections;
using System.Runtime.InteropServices;
namespace Arena{
  sealed internal class ETemplatePI_EventProvider : ETemplatePI_Event, System.IDisposable
  {
    private UCOMIConnectionPointContainer m_ConnectionPointContainer;
    private ArrayList m_aEventSinkHelpers;
    private UCOMIConnectionPoint m_ConnectionPoint;
    private void Init()
    {
      UCOMIConnectionPoint connectionPoint;
      connectionPoint = null;
      // FindConnectionPoint takes this Guid by ref and returns the matching point through
      // connectionPoint.
      System.Guid _uuid = new Guid(new byte[]{20, 48, 32, 38, 32, 29, 208, 17, 178, 181, 0, 32, 175, 109, 12, 173});
      m_ConnectionPointContainer.FindConnectionPoint(ref _uuid, out connectionPoint);
      m_ConnectionPoint = connectionPoint;
      m_aEventSinkHelpers = new ArrayList();
    }
    public ETemplatePI_EventProvider(object connectionPointContainer)
    {
      // A non-null object that does not implement UCOMIConnectionPointContainer throws
      // InvalidCastException here, while null is stored as null.
      m_ConnectionPointContainer = ((UCOMIConnectionPointContainer)(connectionPointContainer));
    }
    public void Dispose()
    {
      // this.Finalize(); (CS0245) no destructor here: it only reached object.Finalize, a no-op
      System.GC.SuppressFinalize(this);
    }
  }
}
