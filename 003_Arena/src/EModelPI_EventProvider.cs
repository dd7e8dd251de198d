/*
 * Bridges a COM connection point to .NET-style add and remove accessors for many events. Each add
 * creates its own EModelPI_SinkHelper, sets one delegate field on it, registers it with Advise and
 * keeps the returned cookie. The matching remove finds that helper by delegate and ends its
 * connection with Unadvise. All events share one connection point and one ArrayList of helpers;
 * Init looks the connection point up lazily from the container given to the constructor. Every
 * accessor holds a Monitor lock on the instance, and removing the only listed helper drops both
 * shared fields so the next add starts over.
 */
namespace Arena
{
    using System;
    using System.Collections;
    using System.Runtime.InteropServices;
    using System.Threading;

    [ComVisible(false)]
    internal sealed partial class EModelPI_EventProvider : EModelPI_Event, IDisposable
    {
        /// <summary>
        /// Set once by the constructor and never cleared. Init reads it every time the connection
        /// point has to be found, including again after a remove has dropped the last helper.
        /// </summary>
        private UCOMIConnectionPointContainer m_ConnectionPointContainer;
        /// <summary>
        /// Holds one EModelPI_SinkHelper per completed add, for all events together, in
        /// subscription order. It is null before the first add and again after the last helper is
        /// removed. The remove methods read null as zero entries.
        /// </summary>
        private ArrayList m_aEventSinkHelpers;
        /// <summary>
        /// Null means not connected, and each add checks it to decide whether Init must run. Init
        /// sets it and creates the list in the same call, and the remove methods clear it and the
        /// list together.
        /// </summary>
        private UCOMIConnectionPoint m_ConnectionPoint = null;

        /// <summary>
        /// Looks up the connection point for one outgoing interface and starts an empty helper
        /// list. Only the add methods call it, and only while holding the lock with
        /// m_ConnectionPoint null, so it can overwrite both fields without checking them.
        /// </summary>
        private void Init()
        {
            // A local receives the lookup result, so the field is assigned only once
            // FindConnectionPoint has returned.
            UCOMIConnectionPoint pCP = null;
            // The sixteen bytes form the interface identifier the container is asked for. It is
            // passed by ref because the interop signature of FindConnectionPoint declares it that
            // way.
            Guid riid = new Guid(new byte[] { 14, 0x30, 0x20, 0x26, 0x20, 0x1d, 0xd0, 0x11, 0xb2, 0xb5, 0, 0x20, 0xaf, 0x6d, 12, 0xad });
            // If this call throws, neither field is assigned, so m_ConnectionPoint stays null and
            // the next add tries the lookup again.
            this.m_ConnectionPointContainer.FindConnectionPoint(ref riid, out pCP);
            // Stored before the list is created. If the list allocation failed, the connection
            // point would already be set without a list.
            this.m_ConnectionPoint = pCP;
            // A fresh list is made every time Init runs. When Init runs after a teardown, the old
            // list was already empty and dropped, so no helper is lost.
            this.m_aEventSinkHelpers = new ArrayList();
        }

        /// <summary>
        /// Subscribes one handler by giving it its own sink helper and its own Advise connection.
        /// Adding the same delegate twice makes two helpers with two cookies, and each later remove
        /// takes out only one. Every add method below repeats these steps and differs only in which
        /// delegate field it sets on the helper.
        /// </summary>
        public void add_RealTimeGetMaxTimeAdvance(EModelPI_RealTimeGetMaxTimeAdvanceEventHandler NewDelegate)
        {
            // Records whether Monitor.Enter actually took the lock, so the finally block calls
            // Exit only on a lock this call owns.
            bool lockTaken = false;
            try
            {
                // Locks on the provider instance itself. All add and remove methods use this same
                // lock, so changes to the list and the connection point happen one at a time.
                Monitor.Enter(this, ref lockTaken);
                // True on the first subscription ever, and on the first one after the last helper
                // was removed. In both cases the connection point must be looked up before Advise
                // can be called.
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                // The helper is created before Advise because Advise needs the sink object to
                // register.
                EModelPI_SinkHelper pUnkSink = new EModelPI_SinkHelper();
                // Advise fills the cookie through the out parameter, so this zero is never the
                // value that gets stored.
                int pdwCookie = 0;
                // Registers the helper as a sink on the shared connection point. If Advise throws,
                // the helper never reaches the list and the finally block still releases the lock.
                this.m_ConnectionPoint.Advise(pUnkSink, out pdwCookie);
                // The cookie identifies this one registration. The remove method later passes it
                // to Unadvise to end exactly this connection and no other.
                pUnkSink.m_dwCookie = pdwCookie;
                // Only this one delegate field is set here. That is how the remove methods later
                // tell which event a helper belongs to.
                pUnkSink.m_RealTimeGetMaxTimeAdvanceDelegate = NewDelegate;
                // The helper is appended last, so the list holds only helpers whose Advise call
                // returned without throwing.
                this.m_aEventSinkHelpers.Add(pUnkSink);
            }
            finally
            {
                // Runs on every exit, including exceptions from Init, Advise or Add. Exit is
                // guarded by lockTaken because calling it without owning the lock throws.
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Unsubscribes the first helper, in list order, whose RealTimeGetMaxTimeAdvance delegate
        /// equals OldDelegate, then ends its connection with Unadvise. A delegate that was never
        /// added, or a call made while the list is null, changes nothing and throws nothing. Every
        /// remove method below repeats these steps with its own delegate field.
        /// </summary>
        public void remove_RealTimeGetMaxTimeAdvance(EModelPI_RealTimeGetMaxTimeAdvanceEventHandler OldDelegate)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                // The count is taken before any removal and covers helpers for every event, not
                // just this one. For example, with three helpers listed, count is 3 even if only
                // one belongs to this event.
                int count = this.m_aEventSinkHelpers == null ? 0 : this.m_aEventSinkHelpers.Count;
                int index = 0;
                // Skips the loop when there are no helpers, so m_ConnectionPoint, which may be
                // null then, is never used.
                if (0 < count)
                {
                    do
                    {
                        // The cast holds because the add methods put only EModelPI_SinkHelper
                        // objects into the list.
                        EModelPI_SinkHelper helper = (EModelPI_SinkHelper) this.m_aEventSinkHelpers[index];
                        // Helpers registered for other events leave this field null and are
                        // stepped over. Delegate.Equals compares target and method, so a newly
                        // created delegate for the same method on the same object still matches.
                        if ((helper.m_RealTimeGetMaxTimeAdvanceDelegate != null) && helper.m_RealTimeGetMaxTimeAdvanceDelegate.Equals(OldDelegate))
                        {
                            // RemoveAt shifts the later entries down one place. This does not
                            // disturb the loop, because every match ends in a break.
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            // Ends only this helper's registration, using the cookie saved when it
                            // was added. Other registrations on the same connection point keep
                            // their cookies.
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // Tests the count from before the removal. If it was above 1, other
                            // helpers of some event still need the connection point, so it is
                            // kept. For example, a count of 3 leaves 2 helpers and both fields
                            // stay set.
                            if (1 < count)
                            {
                                break;
                            }
                            // Reached only when count was 1, so RemoveAt has just emptied the
                            // list. Clearing both fields makes the next add call Init again.
                            this.m_ConnectionPoint = null;
                            this.m_aEventSinkHelpers = null;
                            // One helper is removed per call, even if the same delegate was
                            // subscribed more than once.
                            break;
                        }
                        // No match at this index. The loop stops after count entries, so an
                        // unknown delegate leaves the list and the connection point unchanged.
                        index++;
                    }
                    while (index < count);
                }
            }
            finally
            {
                // Same guarded release as in the add methods; it also runs if Unadvise throws.
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Follows the same steps as add_RealTimeGetMaxTimeAdvance but stores the handler in
        /// m_RealTimeInitializeMaxTimeAdvanceDelegate. The new helper joins the shared list, so
        /// while it stays subscribed it keeps the connection point alive for handlers of every
        /// other event too.
        /// </summary>
        public void add_RealTimeInitializeMaxTimeAdvance(EModelPI_RealTimeInitializeMaxTimeAdvanceEventHandler NewDelegate)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                // Example: if a RealTimeGetMaxTimeAdvance handler is already subscribed,
                // m_ConnectionPoint is set and Init is skipped. This add then makes the list two
                // entries long, with two different cookies.
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                EModelPI_SinkHelper pUnkSink = new EModelPI_SinkHelper();
                int pdwCookie = 0;
                // Every helper gets its own registration on the one shared connection point. Five
                // subscriptions across any mix of events therefore mean five Advise calls and five
                // cookies.
                this.m_ConnectionPoint.Advise(pUnkSink, out pdwCookie);
                pUnkSink.m_dwCookie = pdwCookie;
                pUnkSink.m_RealTimeInitializeMaxTimeAdvanceDelegate = NewDelegate;
                this.m_aEventSinkHelpers.Add(pUnkSink);
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Takes out one helper whose m_RealTimeInitializeMaxTimeAdvanceDelegate equals OldDelegate
        /// and ends its connection. If there is no such helper, or no list at all, the call returns
        /// with no change.
        /// </summary>
        public void remove_RealTimeInitializeMaxTimeAdvance(EModelPI_RealTimeInitializeMaxTimeAdvanceEventHandler OldDelegate)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                int count = this.m_aEventSinkHelpers == null ? 0 : this.m_aEventSinkHelpers.Count;
                int index = 0;
                if (0 < count)
                {
                    do
                    {
                        EModelPI_SinkHelper helper = (EModelPI_SinkHelper) this.m_aEventSinkHelpers[index];
                        // A null OldDelegate matches nothing here. A null field fails the first
                        // test, and Equals on a delegate returns false for a null argument.
                        if ((helper.m_RealTimeInitializeMaxTimeAdvanceDelegate != null) && helper.m_RealTimeInitializeMaxTimeAdvanceDelegate.Equals(OldDelegate))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // Example: with this event's helper and one RealTimeGetMaxTimeAdvance
                            // helper listed, count is 2. After the removal one helper remains, so
                            // the connection point is kept for it.
                            if (1 < count)
                            {
                                break;
                            }
                            this.m_ConnectionPoint = null;
                            this.m_aEventSinkHelpers = null;
                            break;
                        }
                        index++;
                    }
                    while (index < count);
                }
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Subscribes a SimanError handler through m_SimanErrorDelegate on a new helper, using the
        /// shared lock, lazy Init, Advise, cookie and append steps.
        /// </summary>
        public void add_SimanError(EModelPI_SimanErrorEventHandler NewDelegate)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                // Checked under the lock, so two threads adding their first handlers at the same
                // time end up sharing one connection point and one list instead of each making its
                // own.
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                EModelPI_SinkHelper pUnkSink = new EModelPI_SinkHelper();
                int pdwCookie = 0;
                this.m_ConnectionPoint.Advise(pUnkSink, out pdwCookie);
                pUnkSink.m_dwCookie = pdwCookie;
                // A null NewDelegate is still stored and still gets a connection. No remove call
                // can ever match it, because the remove methods skip helpers whose field is null.
                pUnkSink.m_SimanErrorDelegate = NewDelegate;
                this.m_aEventSinkHelpers.Add(pUnkSink);
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Finds the first helper, in subscription order, that holds a SimanError delegate equal to
        /// OldDelegate. It removes that helper and calls Unadvise with its cookie.
        /// </summary>
        public void remove_SimanError(EModelPI_SimanErrorEventHandler OldDelegate)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                int count = this.m_aEventSinkHelpers == null ? 0 : this.m_aEventSinkHelpers.Count;
                int index = 0;
                if (0 < count)
                {
                    do
                    {
                        EModelPI_SinkHelper helper = (EModelPI_SinkHelper) this.m_aEventSinkHelpers[index];
                        // Example: if the same SimanError handler was added twice, two helpers
                        // match. This call removes the earlier one, and a second call is needed to
                        // end the other connection.
                        if ((helper.m_SimanErrorDelegate != null) && helper.m_SimanErrorDelegate.Equals(OldDelegate))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // Because count is the total before removal, this test ignores how
                            // many SimanError handlers remain. One SimanError helper plus one
                            // RunEnd helper gives count 2, so the connection is kept.
                            if (1 < count)
                            {
                                break;
                            }
                            this.m_ConnectionPoint = null;
                            this.m_aEventSinkHelpers = null;
                            break;
                        }
                        index++;
                    }
                    while (index < count);
                }
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Subscribes a RealTimeTerminate handler. Apart from storing it in
        /// m_RealTimeTerminateDelegate, its steps and its behaviour on failure match
        /// add_RealTimeGetMaxTimeAdvance.
        /// </summary>
        public void add_RealTimeTerminate(EModelPI_RealTimeTerminateEventHandler NewDelegate)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                EModelPI_SinkHelper pUnkSink = new EModelPI_SinkHelper();
                int pdwCookie = 0;
                // Advise runs on the current connection point, whether Init has just found it or
                // an earlier add did. The cookie it returns belongs to this registration alone.
                this.m_ConnectionPoint.Advise(pUnkSink, out pdwCookie);
                pUnkSink.m_dwCookie = pdwCookie;
                pUnkSink.m_RealTimeTerminateDelegate = NewDelegate;
                // The append comes after Advise, so an exception from Advise leaves the list
                // length unchanged, and the finally block still releases the lock.
                this.m_aEventSinkHelpers.Add(pUnkSink);
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Unsubscribes one RealTimeTerminate handler matched by delegate equality. It removes the
        /// helper and ends its connection through the stored cookie.
        /// </summary>
        public void remove_RealTimeTerminate(EModelPI_RealTimeTerminateEventHandler OldDelegate)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                int count = this.m_aEventSinkHelpers == null ? 0 : this.m_aEventSinkHelpers.Count;
                int index = 0;
                if (0 < count)
                {
                    do
                    {
                        EModelPI_SinkHelper helper = (EModelPI_SinkHelper) this.m_aEventSinkHelpers[index];
                        if ((helper.m_RealTimeTerminateDelegate != null) && helper.m_RealTimeTerminateDelegate.Equals(OldDelegate))
                        {
                            // Removing first and breaking right after means the shifted indexes
                            // are never read in this call.
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            // If Unadvise throws, the helper has already left the list and neither
                            // shared field is cleared. The exception passes out through the
                            // finally block, which still releases the lock.
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (1 < count)
                            {
                                break;
                            }
                            this.m_ConnectionPoint = null;
                            this.m_aEventSinkHelpers = null;
                            break;
                        }
                        index++;
                    }
                    while (index < count);
                }
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Subscribes a RealTimeReceive handler via m_RealTimeReceiveDelegate, using the same lock,
        /// lazy Init and Advise steps as every other add method here.
        /// </summary>
        public void add_RealTimeReceive(EModelPI_RealTimeReceiveEventHandler NewDelegate)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                // This test is true again after a teardown. Init then finds the connection point
                // anew and starts an empty list before the new helper is registered.
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                EModelPI_SinkHelper pUnkSink = new EModelPI_SinkHelper();
                int pdwCookie = 0;
                this.m_ConnectionPoint.Advise(pUnkSink, out pdwCookie);
                pUnkSink.m_dwCookie = pdwCookie;
                // A combined multicast delegate is stored whole. To remove it later, the caller
                // must pass a delegate with the same invocation list, not just one of its parts.
                pUnkSink.m_RealTimeReceiveDelegate = NewDelegate;
                this.m_aEventSinkHelpers.Add(pUnkSink);
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Unsubscribes one RealTimeReceive handler. If nothing matches, the list, the connection
        /// point and all other helpers are left untouched.
        /// </summary>
        public void remove_RealTimeReceive(EModelPI_RealTimeReceiveEventHandler OldDelegate)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                // The null check lets a remove run before any add, or after a teardown, without
                // throwing. Count is then 0 and the loop is skipped.
                int count = this.m_aEventSinkHelpers == null ? 0 : this.m_aEventSinkHelpers.Count;
                int index = 0;
                if (0 < count)
                {
                    do
                    {
                        EModelPI_SinkHelper helper = (EModelPI_SinkHelper) this.m_aEventSinkHelpers[index];
                        // Only m_RealTimeReceiveDelegate is compared, so this method never takes
                        // out helpers of other events, even when they hold an equal delegate.
                        if ((helper.m_RealTimeReceiveDelegate != null) && helper.m_RealTimeReceiveDelegate.Equals(OldDelegate))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (1 < count)
                            {
                                break;
                            }
                            this.m_ConnectionPoint = null;
                            this.m_aEventSinkHelpers = null;
                            break;
                        }
                        index++;
                    }
                    while (index < count);
                }
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Subscribes a RealTimeSend handler through m_RealTimeSendDelegate. Each call adds exactly
        /// one helper and one connection, even for a delegate that is already subscribed.
        /// </summary>
        public void add_RealTimeSend(EModelPI_RealTimeSendEventHandler NewDelegate)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                EModelPI_SinkHelper pUnkSink = new EModelPI_SinkHelper();
                int pdwCookie = 0;
                // Called while the lock is still held. Another thread's add or remove cannot
                // change m_ConnectionPoint between the null check above and this call.
                this.m_ConnectionPoint.Advise(pUnkSink, out pdwCookie);
                pUnkSink.m_dwCookie = pdwCookie;
                pUnkSink.m_RealTimeSendDelegate = NewDelegate;
                this.m_aEventSinkHelpers.Add(pUnkSink);
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Unsubscribes one RealTimeSend handler. If that helper was the last one of any event, the
        /// method also drops the connection point and the list.
        /// </summary>
        public void remove_RealTimeSend(EModelPI_RealTimeSendEventHandler OldDelegate)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                int count = this.m_aEventSinkHelpers == null ? 0 : this.m_aEventSinkHelpers.Count;
                int index = 0;
                if (0 < count)
                {
                    do
                    {
                        EModelPI_SinkHelper helper = (EModelPI_SinkHelper) this.m_aEventSinkHelpers[index];
                        if ((helper.m_RealTimeSendDelegate != null) && helper.m_RealTimeSendDelegate.Equals(OldDelegate))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            // The cookie is the one add_RealTimeSend saved on this helper, so only
                            // this helper's registration ends.
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (1 < count)
                            {
                                break;
                            }
                            // Example: a lone RealTimeSend helper gives count 1. After RemoveAt,
                            // m_ConnectionPoint and m_aEventSinkHelpers both become null, and the
                            // next add of any event calls Init and builds a fresh list.
                            this.m_ConnectionPoint = null;
                            this.m_aEventSinkHelpers = null;
                            break;
                        }
                        index++;
                    }
                    while (index < count);
                }
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Subscribes a RealTimeInitialize handler through m_RealTimeInitializeDelegate, with the
        /// same steps as the other add methods.
        /// </summary>
        public void add_RealTimeInitialize(EModelPI_RealTimeInitializeEventHandler NewDelegate)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                EModelPI_SinkHelper pUnkSink = new EModelPI_SinkHelper();
                int pdwCookie = 0;
                // Example: after adds for RunBegin and RunEnd, this is the third Advise on the
                // same connection point, and the helper becomes index 2 in the list.
                this.m_ConnectionPoint.Advise(pUnkSink, out pdwCookie);
                pUnkSink.m_dwCookie = pdwCookie;
                pUnkSink.m_RealTimeInitializeDelegate = NewDelegate;
                this.m_aEventSinkHelpers.Add(pUnkSink);
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Unsubscribes one RealTimeInitialize handler matched by delegate equality, removing its
        /// helper and ending its connection.
        /// </summary>
        public void remove_RealTimeInitialize(EModelPI_RealTimeInitializeEventHandler OldDelegate)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                int count = this.m_aEventSinkHelpers == null ? 0 : this.m_aEventSinkHelpers.Count;
                int index = 0;
                if (0 < count)
                {
                    do
                    {
                        EModelPI_SinkHelper helper = (EModelPI_SinkHelper) this.m_aEventSinkHelpers[index];
                        // This field is separate from m_RealTimeInitializeMaxTimeAdvanceDelegate.
                        // A helper for that other event is never matched here, even if both wrap
                        // the same method.
                        if ((helper.m_RealTimeInitializeDelegate != null) && helper.m_RealTimeInitializeDelegate.Equals(OldDelegate))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // Example: the list [RealTimeInitialize, RunPause] gives count 2.
                            // Removing index 0 leaves [RunPause], and the connection point is
                            // kept.
                            if (1 < count)
                            {
                                break;
                            }
                            this.m_ConnectionPoint = null;
                            this.m_aEventSinkHelpers = null;
                            break;
                        }
                        index++;
                    }
                    while (index < count);
                }
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Subscribes a UserRule handler via m_UserRuleDelegate. Init runs first if nothing is
        /// connected yet.
        /// </summary>
        public void add_UserRule(EModelPI_UserRuleEventHandler NewDelegate)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                EModelPI_SinkHelper pUnkSink = new EModelPI_SinkHelper();
                int pdwCookie = 0;
                // Every add, whatever its event, registers against this one connection point,
                // which Init found using the fixed interface identifier.
                this.m_ConnectionPoint.Advise(pUnkSink, out pdwCookie);
                pUnkSink.m_dwCookie = pdwCookie;
                pUnkSink.m_UserRuleDelegate = NewDelegate;
                this.m_aEventSinkHelpers.Add(pUnkSink);
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Unsubscribes one UserRule handler, searching from the start of the shared list.
        /// </summary>
        public void remove_UserRule(EModelPI_UserRuleEventHandler OldDelegate)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                int count = this.m_aEventSinkHelpers == null ? 0 : this.m_aEventSinkHelpers.Count;
                int index = 0;
                if (0 < count)
                {
                    do
                    {
                        // Example: with four helpers and the match at index 2, indexes 0 and 1 are
                        // checked and skipped. Index 2 is removed and the loop stops, which moves
                        // the old index 3 to index 2.
                        EModelPI_SinkHelper helper = (EModelPI_SinkHelper) this.m_aEventSinkHelpers[index];
                        if ((helper.m_UserRuleDelegate != null) && helper.m_UserRuleDelegate.Equals(OldDelegate))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // In that example the old count of 4 is above 1, so the connection
                            // point and the three remaining helpers stay as they are.
                            if (1 < count)
                            {
                                break;
                            }
                            this.m_ConnectionPoint = null;
                            this.m_aEventSinkHelpers = null;
                            break;
                        }
                        index++;
                    }
                    while (index < count);
                }
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Subscribes a UserFunction handler through m_UserFunctionDelegate. Its helper is appended
        /// to the shared list once Advise has returned.
        /// </summary>
        public void add_UserFunction(EModelPI_UserFunctionEventHandler NewDelegate)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (this.m_ConnectionPoint == null)
                {
                    // Init is reached only while the lock is held. That is its precondition,
                    // because it replaces both shared fields without checking them.
                    this.Init();
                }
                EModelPI_SinkHelper pUnkSink = new EModelPI_SinkHelper();
                int pdwCookie = 0;
                this.m_ConnectionPoint.Advise(pUnkSink, out pdwCookie);
                pUnkSink.m_dwCookie = pdwCookie;
                pUnkSink.m_UserFunctionDelegate = NewDelegate;
                this.m_aEventSinkHelpers.Add(pUnkSink);
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Unsubscribes one UserFunction handler. Nothing changes if the handler was never added or
        /// has already been removed.
        /// </summary>
        public void remove_UserFunction(EModelPI_UserFunctionEventHandler OldDelegate)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                int count = this.m_aEventSinkHelpers == null ? 0 : this.m_aEventSinkHelpers.Count;
                int index = 0;
                if (0 < count)
                {
                    do
                    {
                        EModelPI_SinkHelper helper = (EModelPI_SinkHelper) this.m_aEventSinkHelpers[index];
                        // Example: add_UserFunction(h) followed by remove_UserFunction with a
                        // newly created delegate for the same method and target still matches,
                        // because delegate equality compares target and method, not object
                        // identity.
                        if ((helper.m_UserFunctionDelegate != null) && helper.m_UserFunctionDelegate.Equals(OldDelegate))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (1 < count)
                            {
                                break;
                            }
                            // Reaching this line means count was 1 and the list is now empty, so
                            // nothing still needs the connection point.
                            this.m_ConnectionPoint = null;
                            this.m_aEventSinkHelpers = null;
                            break;
                        }
                        index++;
                    }
                    while (index < count);
                }
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Subscribes a UserContinuousEquations handler through m_UserContinuousEquationsDelegate,
        /// in the same lock, Init, Advise and append order as every add here.
        /// </summary>
        public void add_UserContinuousEquations(EModelPI_UserContinuousEquationsEventHandler NewDelegate)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                EModelPI_SinkHelper pUnkSink = new EModelPI_SinkHelper();
                int pdwCookie = 0;
                // If Advise throws right after Init has run, m_ConnectionPoint stays set and the
                // list stays empty. The next add then skips Init and calls Advise again.
                this.m_ConnectionPoint.Advise(pUnkSink, out pdwCookie);
                pUnkSink.m_dwCookie = pdwCookie;
                pUnkSink.m_UserContinuousEquationsDelegate = NewDelegate;
                this.m_aEventSinkHelpers.Add(pUnkSink);
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Unsubscribes one UserContinuousEquations handler by delegate equality and ends its
        /// connection.
        /// </summary>
        public void remove_UserContinuousEquations(EModelPI_UserContinuousEquationsEventHandler OldDelegate)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                int count = this.m_aEventSinkHelpers == null ? 0 : this.m_aEventSinkHelpers.Count;
                int index = 0;
                if (0 < count)
                {
                    do
                    {
                        EModelPI_SinkHelper helper = (EModelPI_SinkHelper) this.m_aEventSinkHelpers[index];
                        // Helpers for every other event have this field null and fail the first
                        // test, so Equals is called only on UserContinuousEquations helpers.
                        if ((helper.m_UserContinuousEquationsDelegate != null) && helper.m_UserContinuousEquationsDelegate.Equals(OldDelegate))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (1 < count)
                            {
                                break;
                            }
                            // Clearing m_ConnectionPoint here is what makes the next add see null
                            // and call Init. The empty list is dropped in the same step so the two
                            // fields change together.
                            this.m_ConnectionPoint = null;
                            this.m_aEventSinkHelpers = null;
                            break;
                        }
                        index++;
                    }
                    while (index < count);
                }
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Subscribes an OnClearStatistics handler via m_OnClearStatisticsDelegate, giving it its
        /// own helper, connection and cookie.
        /// </summary>
        public void add_OnClearStatistics(EModelPI_OnClearStatisticsEventHandler NewDelegate)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                EModelPI_SinkHelper pUnkSink = new EModelPI_SinkHelper();
                int pdwCookie = 0;
                // Example: if Init has just run, this is the first registration on the newly found
                // connection point, and the list grows from 0 entries to 1.
                this.m_ConnectionPoint.Advise(pUnkSink, out pdwCookie);
                pUnkSink.m_dwCookie = pdwCookie;
                pUnkSink.m_OnClearStatisticsDelegate = NewDelegate;
                this.m_aEventSinkHelpers.Add(pUnkSink);
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Unsubscribes one OnClearStatistics handler and ends its connection.
        /// </summary>
        public void remove_OnClearStatistics(EModelPI_OnClearStatisticsEventHandler OldDelegate)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                int count = this.m_aEventSinkHelpers == null ? 0 : this.m_aEventSinkHelpers.Count;
                int index = 0;
                if (0 < count)
                {
                    do
                    {
                        EModelPI_SinkHelper helper = (EModelPI_SinkHelper) this.m_aEventSinkHelpers[index];
                        if ((helper.m_OnClearStatisticsDelegate != null) && helper.m_OnClearStatisticsDelegate.Equals(OldDelegate))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (1 < count)
                            {
                                break;
                            }
                            // Example: add OnClearStatistics, add OnFileClose, remove
                            // OnClearStatistics (count 2, kept), then remove OnFileClose (count
                            // 1). Only the second remove clears both shared fields.
                            this.m_ConnectionPoint = null;
                            this.m_aEventSinkHelpers = null;
                            break;
                        }
                        index++;
                    }
                    while (index < count);
                }
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Subscribes an OnFileClose handler via m_OnFileCloseDelegate, with its own helper,
        /// connection and cookie.
        /// </summary>
        public void add_OnFileClose(EModelPI_OnFileCloseEventHandler NewDelegate)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                EModelPI_SinkHelper pUnkSink = new EModelPI_SinkHelper();
                int pdwCookie = 0;
                this.m_ConnectionPoint.Advise(pUnkSink, out pdwCookie);
                pUnkSink.m_dwCookie = pdwCookie;
                pUnkSink.m_OnFileCloseDelegate = NewDelegate;
                // The list length counts the subscriptions added and not yet removed, across all
                // events together. The remove methods use that total to decide whether to drop the
                // connection point.
                this.m_aEventSinkHelpers.Add(pUnkSink);
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Unsubscribes one OnFileClose handler. Removing a handler for one event never removes
        /// helpers of another, except that the last removal drops the shared connection point.
        /// </summary>
        public void remove_OnFileClose(EModelPI_OnFileCloseEventHandler OldDelegate)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                int count = this.m_aEventSinkHelpers == null ? 0 : this.m_aEventSinkHelpers.Count;
                int index = 0;
                if (0 < count)
                {
                    do
                    {
                        EModelPI_SinkHelper helper = (EModelPI_SinkHelper) this.m_aEventSinkHelpers[index];
                        if ((helper.m_OnFileCloseDelegate != null) && helper.m_OnFileCloseDelegate.Equals(OldDelegate))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (1 < count)
                            {
                                break;
                            }
                            // If other helpers had been added meanwhile, count would have been
                            // above 1 and this line would not run. Teardown happens only when this
                            // helper was the sole entry.
                            this.m_ConnectionPoint = null;
                            this.m_aEventSinkHelpers = null;
                            break;
                        }
                        index++;
                    }
                    while (index < count);
                }
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Subscribes an OnFileWrite handler through m_OnFileWriteDelegate, following the shared
        /// add steps.
        /// </summary>
        public void add_OnFileWrite(EModelPI_OnFileWriteEventHandler NewDelegate)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                EModelPI_SinkHelper pUnkSink = new EModelPI_SinkHelper();
                int pdwCookie = 0;
                // The lock is held across this COM call. Any other add or remove on this provider
                // waits until Advise returns.
                this.m_ConnectionPoint.Advise(pUnkSink, out pdwCookie);
                pUnkSink.m_dwCookie = pdwCookie;
                pUnkSink.m_OnFileWriteDelegate = NewDelegate;
                this.m_aEventSinkHelpers.Add(pUnkSink);
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Unsubscribes one OnFileWrite handler, matching by delegate equality in subscription
        /// order.
        /// </summary>
        public void remove_OnFileWrite(EModelPI_OnFileWriteEventHandler OldDelegate)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                int count = this.m_aEventSinkHelpers == null ? 0 : this.m_aEventSinkHelpers.Count;
                int index = 0;
                if (0 < count)
                {
                    do
                    {
                        EModelPI_SinkHelper helper = (EModelPI_SinkHelper) this.m_aEventSinkHelpers[index];
                        // Example: with two OnFileWrite helpers holding different delegates, only
                        // the helper whose delegate equals OldDelegate is removed, and the other
                        // stays connected.
                        if ((helper.m_OnFileWriteDelegate != null) && helper.m_OnFileWriteDelegate.Equals(OldDelegate))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (1 < count)
                            {
                                break;
                            }
                            this.m_ConnectionPoint = null;
                            this.m_aEventSinkHelpers = null;
                            break;
                        }
                        index++;
                    }
                    while (index < count);
                }
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Subscribes an OnFileRead handler through m_OnFileReadDelegate; its helper goes at the
        /// end of the shared list.
        /// </summary>
        public void add_OnFileRead(EModelPI_OnFileReadEventHandler NewDelegate)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                EModelPI_SinkHelper pUnkSink = new EModelPI_SinkHelper();
                int pdwCookie = 0;
                this.m_ConnectionPoint.Advise(pUnkSink, out pdwCookie);
                pUnkSink.m_dwCookie = pdwCookie;
                // Set after Advise. The list entry that follows is the only thing the remove
                // methods use to find this helper again.
                pUnkSink.m_OnFileReadDelegate = NewDelegate;
                this.m_aEventSinkHelpers.Add(pUnkSink);
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Unsubscribes one OnFileRead handler and, if it was the only helper left, also clears the
        /// shared connection state.
        /// </summary>
        public void remove_OnFileRead(EModelPI_OnFileReadEventHandler OldDelegate)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                int count = this.m_aEventSinkHelpers == null ? 0 : this.m_aEventSinkHelpers.Count;
                int index = 0;
                if (0 < count)
                {
                    do
                    {
                        EModelPI_SinkHelper helper = (EModelPI_SinkHelper) this.m_aEventSinkHelpers[index];
                        if ((helper.m_OnFileReadDelegate != null) && helper.m_OnFileReadDelegate.Equals(OldDelegate))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // Example: the list [OnFileRead] gives count 1, so the code falls
                            // through to the teardown below. The list [OnFileRead, OnKeystroke]
                            // gives count 2 and leaves at the break.
                            if (1 < count)
                            {
                                break;
                            }
                            this.m_ConnectionPoint = null;
                            this.m_aEventSinkHelpers = null;
                            break;
                        }
                        index++;
                    }
                    while (index < count);
                }
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Subscribes an OnKeystroke handler via m_OnKeystrokeDelegate, with its own helper and
        /// cookie.
        /// </summary>
        public void add_OnKeystroke(EModelPI_OnKeystrokeEventHandler NewDelegate)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (this.m_ConnectionPoint == null)
                {
                    // After a teardown this builds a new list. Any helper references held
                    // elsewhere from before are not in it.
                    this.Init();
                }
                EModelPI_SinkHelper pUnkSink = new EModelPI_SinkHelper();
                int pdwCookie = 0;
                this.m_ConnectionPoint.Advise(pUnkSink, out pdwCookie);
                pUnkSink.m_dwCookie = pdwCookie;
                pUnkSink.m_OnKeystrokeDelegate = NewDelegate;
                this.m_aEventSinkHelpers.Add(pUnkSink);
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Unsubscribes one OnKeystroke handler by delegate equality. If no helper matches, nothing
        /// happens.
        /// </summary>
        public void remove_OnKeystroke(EModelPI_OnKeystrokeEventHandler OldDelegate)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                int count = this.m_aEventSinkHelpers == null ? 0 : this.m_aEventSinkHelpers.Count;
                int index = 0;
                if (0 < count)
                {
                    do
                    {
                        EModelPI_SinkHelper helper = (EModelPI_SinkHelper) this.m_aEventSinkHelpers[index];
                        // The first match in list order wins. Later duplicates of the same
                        // delegate stay subscribed until further remove calls.
                        if ((helper.m_OnKeystrokeDelegate != null) && helper.m_OnKeystrokeDelegate.Equals(OldDelegate))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (1 < count)
                            {
                                break;
                            }
                            this.m_ConnectionPoint = null;
                            this.m_aEventSinkHelpers = null;
                            break;
                        }
                        index++;
                    }
                    while (index < count);
                }
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Subscribes a RunBreak handler via m_RunBreakDelegate, using the same lazy Init and
        /// Advise steps.
        /// </summary>
        public void add_RunBreak(EModelPI_RunBreakEventHandler NewDelegate)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                EModelPI_SinkHelper pUnkSink = new EModelPI_SinkHelper();
                int pdwCookie = 0;
                this.m_ConnectionPoint.Advise(pUnkSink, out pdwCookie);
                pUnkSink.m_dwCookie = pdwCookie;
                // Only m_RunBreakDelegate is set on this helper, so among the remove methods only
                // remove_RunBreak can match it.
                pUnkSink.m_RunBreakDelegate = NewDelegate;
                this.m_aEventSinkHelpers.Add(pUnkSink);
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Unsubscribes one RunBreak handler, removing its helper and ending its connection through
        /// the cookie.
        /// </summary>
        public void remove_RunBreak(EModelPI_RunBreakEventHandler OldDelegate)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                int count = this.m_aEventSinkHelpers == null ? 0 : this.m_aEventSinkHelpers.Count;
                int index = 0;
                if (0 < count)
                {
                    do
                    {
                        EModelPI_SinkHelper helper = (EModelPI_SinkHelper) this.m_aEventSinkHelpers[index];
                        if ((helper.m_RunBreakDelegate != null) && helper.m_RunBreakDelegate.Equals(OldDelegate))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            // Called with the lock still held, so no add can register a new helper
                            // on this connection point while the teardown check is pending.
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (1 < count)
                            {
                                break;
                            }
                            this.m_ConnectionPoint = null;
                            this.m_aEventSinkHelpers = null;
                            break;
                        }
                        index++;
                    }
                    while (index < count);
                }
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Subscribes a RunRestart handler via m_RunRestartDelegate.
        /// </summary>
        public void add_RunRestart(EModelPI_RunRestartEventHandler NewDelegate)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                EModelPI_SinkHelper pUnkSink = new EModelPI_SinkHelper();
                int pdwCookie = 0;
                this.m_ConnectionPoint.Advise(pUnkSink, out pdwCookie);
                pUnkSink.m_dwCookie = pdwCookie;
                // Stored after Advise has succeeded. If Advise throws, the delegate is never
                // recorded anywhere in this provider.
                pUnkSink.m_RunRestartDelegate = NewDelegate;
                this.m_aEventSinkHelpers.Add(pUnkSink);
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Unsubscribes one RunRestart handler and ends its connection.
        /// </summary>
        public void remove_RunRestart(EModelPI_RunRestartEventHandler OldDelegate)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                int count = this.m_aEventSinkHelpers == null ? 0 : this.m_aEventSinkHelpers.Count;
                int index = 0;
                if (0 < count)
                {
                    do
                    {
                        EModelPI_SinkHelper helper = (EModelPI_SinkHelper) this.m_aEventSinkHelpers[index];
                        if ((helper.m_RunRestartDelegate != null) && helper.m_RunRestartDelegate.Equals(OldDelegate))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (1 < count)
                            {
                                break;
                            }
                            // Example: one RunRestart helper alone gives count 1, so this clears
                            // the connection point. A remove_RunRestart called right after finds
                            // the list null and returns.
                            this.m_ConnectionPoint = null;
                            this.m_aEventSinkHelpers = null;
                            break;
                        }
                        index++;
                    }
                    while (index < count);
                }
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Subscribes a RunFastForward handler via m_RunFastForwardDelegate.
        /// </summary>
        public void add_RunFastForward(EModelPI_RunFastForwardEventHandler NewDelegate)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                // False whenever any handler of any event is still subscribed, so Init runs at
                // most once between teardowns.
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                EModelPI_SinkHelper pUnkSink = new EModelPI_SinkHelper();
                int pdwCookie = 0;
                this.m_ConnectionPoint.Advise(pUnkSink, out pdwCookie);
                pUnkSink.m_dwCookie = pdwCookie;
                pUnkSink.m_RunFastForwardDelegate = NewDelegate;
                this.m_aEventSinkHelpers.Add(pUnkSink);
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Unsubscribes one RunFastForward handler by delegate equality.
        /// </summary>
        public void remove_RunFastForward(EModelPI_RunFastForwardEventHandler OldDelegate)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                int count = this.m_aEventSinkHelpers == null ? 0 : this.m_aEventSinkHelpers.Count;
                int index = 0;
                if (0 < count)
                {
                    do
                    {
                        EModelPI_SinkHelper helper = (EModelPI_SinkHelper) this.m_aEventSinkHelpers[index];
                        if ((helper.m_RunFastForwardDelegate != null) && helper.m_RunFastForwardDelegate.Equals(OldDelegate))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (1 < count)
                            {
                                // The break ends the search right after a successful removal. A
                                // second equal helper, if present, is left for a later call.
                                break;
                            }
                            this.m_ConnectionPoint = null;
                            this.m_aEventSinkHelpers = null;
                            break;
                        }
                        index++;
                    }
                    while (index < count);
                }
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Subscribes a RunResume handler via m_RunResumeDelegate.
        /// </summary>
        public void add_RunResume(EModelPI_RunResumeEventHandler NewDelegate)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                EModelPI_SinkHelper pUnkSink = new EModelPI_SinkHelper();
                int pdwCookie = 0;
                // Each Advise returns a new cookie. Example: adding RunResume twice gives two
                // helpers that differ in their cookies and are otherwise alike.
                this.m_ConnectionPoint.Advise(pUnkSink, out pdwCookie);
                pUnkSink.m_dwCookie = pdwCookie;
                pUnkSink.m_RunResumeDelegate = NewDelegate;
                this.m_aEventSinkHelpers.Add(pUnkSink);
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Unsubscribes one RunResume handler, matched by delegate equality in subscription order.
        /// </summary>
        public void remove_RunResume(EModelPI_RunResumeEventHandler OldDelegate)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                int count = this.m_aEventSinkHelpers == null ? 0 : this.m_aEventSinkHelpers.Count;
                int index = 0;
                if (0 < count)
                {
                    do
                    {
                        EModelPI_SinkHelper helper = (EModelPI_SinkHelper) this.m_aEventSinkHelpers[index];
                        if ((helper.m_RunResumeDelegate != null) && helper.m_RunResumeDelegate.Equals(OldDelegate))
                        {
                            // Example: with RunResume helpers at indexes 1 and 3 holding the same
                            // delegate, index 1 is removed and the other moves to index 2.
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (1 < count)
                            {
                                break;
                            }
                            this.m_ConnectionPoint = null;
                            this.m_aEventSinkHelpers = null;
                            break;
                        }
                        index++;
                    }
                    while (index < count);
                }
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Subscribes a RunPause handler via m_RunPauseDelegate.
        /// </summary>
        public void add_RunPause(EModelPI_RunPauseEventHandler NewDelegate)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                EModelPI_SinkHelper pUnkSink = new EModelPI_SinkHelper();
                int pdwCookie = 0;
                this.m_ConnectionPoint.Advise(pUnkSink, out pdwCookie);
                pUnkSink.m_dwCookie = pdwCookie;
                pUnkSink.m_RunPauseDelegate = NewDelegate;
                // Appending under the lock keeps the list order equal to the order in which the
                // adds completed.
                this.m_aEventSinkHelpers.Add(pUnkSink);
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Unsubscribes one RunPause handler and ends its connection.
        /// </summary>
        public void remove_RunPause(EModelPI_RunPauseEventHandler OldDelegate)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                int count = this.m_aEventSinkHelpers == null ? 0 : this.m_aEventSinkHelpers.Count;
                int index = 0;
                if (0 < count)
                {
                    do
                    {
                        EModelPI_SinkHelper helper = (EModelPI_SinkHelper) this.m_aEventSinkHelpers[index];
                        // The null test comes first, so Equals is never called through a null
                        // field.
                        if ((helper.m_RunPauseDelegate != null) && helper.m_RunPauseDelegate.Equals(OldDelegate))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (1 < count)
                            {
                                break;
                            }
                            this.m_ConnectionPoint = null;
                            this.m_aEventSinkHelpers = null;
                            break;
                        }
                        index++;
                    }
                    while (index < count);
                }
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Subscribes a RunStep handler via m_RunStepDelegate.
        /// </summary>
        public void add_RunStep(EModelPI_RunStepEventHandler NewDelegate)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                EModelPI_SinkHelper pUnkSink = new EModelPI_SinkHelper();
                int pdwCookie = 0;
                // Advise uses the shared connection point, so RunStep's registration sits
                // alongside those of every other subscribed event.
                this.m_ConnectionPoint.Advise(pUnkSink, out pdwCookie);
                pUnkSink.m_dwCookie = pdwCookie;
                pUnkSink.m_RunStepDelegate = NewDelegate;
                this.m_aEventSinkHelpers.Add(pUnkSink);
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Unsubscribes one RunStep handler by delegate equality.
        /// </summary>
        public void remove_RunStep(EModelPI_RunStepEventHandler OldDelegate)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                int count = this.m_aEventSinkHelpers == null ? 0 : this.m_aEventSinkHelpers.Count;
                int index = 0;
                if (0 < count)
                {
                    do
                    {
                        EModelPI_SinkHelper helper = (EModelPI_SinkHelper) this.m_aEventSinkHelpers[index];
                        if ((helper.m_RunStepDelegate != null) && helper.m_RunStepDelegate.Equals(OldDelegate))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (1 < count)
                            {
                                break;
                            }
                            this.m_ConnectionPoint = null;
                            // Both shared fields are null again at this point, the same state the
                            // provider had right after construction.
                            this.m_aEventSinkHelpers = null;
                            break;
                        }
                        index++;
                    }
                    while (index < count);
                }
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Subscribes a RunEnd handler via m_RunEndDelegate.
        /// </summary>
        public void add_RunEnd(EModelPI_RunEndEventHandler NewDelegate)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                EModelPI_SinkHelper pUnkSink = new EModelPI_SinkHelper();
                int pdwCookie = 0;
                this.m_ConnectionPoint.Advise(pUnkSink, out pdwCookie);
                pUnkSink.m_dwCookie = pdwCookie;
                // Setting just this field is what ties the helper to RunEnd for the remove
                // methods.
                pUnkSink.m_RunEndDelegate = NewDelegate;
                this.m_aEventSinkHelpers.Add(pUnkSink);
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Unsubscribes one RunEnd handler and ends its connection.
        /// </summary>
        public void remove_RunEnd(EModelPI_RunEndEventHandler OldDelegate)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                int count = this.m_aEventSinkHelpers == null ? 0 : this.m_aEventSinkHelpers.Count;
                int index = 0;
                if (0 < count)
                {
                    do
                    {
                        EModelPI_SinkHelper helper = (EModelPI_SinkHelper) this.m_aEventSinkHelpers[index];
                        if ((helper.m_RunEndDelegate != null) && helper.m_RunEndDelegate.Equals(OldDelegate))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            // The cookie passed here was written onto the helper by add_RunEnd,
                            // right after Advise returned it.
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (1 < count)
                            {
                                break;
                            }
                            this.m_ConnectionPoint = null;
                            this.m_aEventSinkHelpers = null;
                            break;
                        }
                        index++;
                    }
                    while (index < count);
                }
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Subscribes a RunEndSimulation handler via m_RunEndSimulationDelegate.
        /// </summary>
        public void add_RunEndSimulation(EModelPI_RunEndSimulationEventHandler NewDelegate)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                EModelPI_SinkHelper pUnkSink = new EModelPI_SinkHelper();
                int pdwCookie = 0;
                this.m_ConnectionPoint.Advise(pUnkSink, out pdwCookie);
                pUnkSink.m_dwCookie = pdwCookie;
                pUnkSink.m_RunEndSimulationDelegate = NewDelegate;
                // The list keeps a reference to the helper for as long as it is subscribed, so the
                // helper stays reachable from this provider until remove takes it out.
                this.m_aEventSinkHelpers.Add(pUnkSink);
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Unsubscribes one RunEndSimulation handler by delegate equality.
        /// </summary>
        public void remove_RunEndSimulation(EModelPI_RunEndSimulationEventHandler OldDelegate)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                int count = this.m_aEventSinkHelpers == null ? 0 : this.m_aEventSinkHelpers.Count;
                int index = 0;
                if (0 < count)
                {
                    do
                    {
                        EModelPI_SinkHelper helper = (EModelPI_SinkHelper) this.m_aEventSinkHelpers[index];
                        if ((helper.m_RunEndSimulationDelegate != null) && helper.m_RunEndSimulationDelegate.Equals(OldDelegate))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // Example: with RunEndSimulation and RunBeginSimulation both
                            // subscribed, count is 2, so removing RunEndSimulation keeps the
                            // connection for RunBeginSimulation.
                            if (1 < count)
                            {
                                break;
                            }
                            this.m_ConnectionPoint = null;
                            this.m_aEventSinkHelpers = null;
                            break;
                        }
                        index++;
                    }
                    while (index < count);
                }
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Subscribes a RunEndReplication handler via m_RunEndReplicationDelegate.
        /// </summary>
        public void add_RunEndReplication(EModelPI_RunEndReplicationEventHandler NewDelegate)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                // Init also replaces m_aEventSinkHelpers, so the list is never null by the time
                // Add runs below.
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                EModelPI_SinkHelper pUnkSink = new EModelPI_SinkHelper();
                int pdwCookie = 0;
                this.m_ConnectionPoint.Advise(pUnkSink, out pdwCookie);
                pUnkSink.m_dwCookie = pdwCookie;
                pUnkSink.m_RunEndReplicationDelegate = NewDelegate;
                this.m_aEventSinkHelpers.Add(pUnkSink);
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Unsubscribes one RunEndReplication handler and ends its connection.
        /// </summary>
        public void remove_RunEndReplication(EModelPI_RunEndReplicationEventHandler OldDelegate)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                int count = this.m_aEventSinkHelpers == null ? 0 : this.m_aEventSinkHelpers.Count;
                int index = 0;
                if (0 < count)
                {
                    do
                    {
                        EModelPI_SinkHelper helper = (EModelPI_SinkHelper) this.m_aEventSinkHelpers[index];
                        if ((helper.m_RunEndReplicationDelegate != null) && helper.m_RunEndReplicationDelegate.Equals(OldDelegate))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (1 < count)
                            {
                                break;
                            }
                            // Teardown here affects all events at once. Any later subscription of
                            // any kind must reconnect through Init.
                            this.m_ConnectionPoint = null;
                            this.m_aEventSinkHelpers = null;
                            break;
                        }
                        index++;
                    }
                    while (index < count);
                }
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Subscribes a RunBeginReplication handler via m_RunBeginReplicationDelegate.
        /// </summary>
        public void add_RunBeginReplication(EModelPI_RunBeginReplicationEventHandler NewDelegate)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                EModelPI_SinkHelper pUnkSink = new EModelPI_SinkHelper();
                int pdwCookie = 0;
                this.m_ConnectionPoint.Advise(pUnkSink, out pdwCookie);
                pUnkSink.m_dwCookie = pdwCookie;
                // This field is distinct from m_RunBeginSimulationDelegate and m_RunBeginDelegate,
                // so the three begin events are unsubscribed separately.
                pUnkSink.m_RunBeginReplicationDelegate = NewDelegate;
                this.m_aEventSinkHelpers.Add(pUnkSink);
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Unsubscribes one RunBeginReplication handler by delegate equality.
        /// </summary>
        public void remove_RunBeginReplication(EModelPI_RunBeginReplicationEventHandler OldDelegate)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                int count = this.m_aEventSinkHelpers == null ? 0 : this.m_aEventSinkHelpers.Count;
                int index = 0;
                if (0 < count)
                {
                    do
                    {
                        EModelPI_SinkHelper helper = (EModelPI_SinkHelper) this.m_aEventSinkHelpers[index];
                        if ((helper.m_RunBeginReplicationDelegate != null) && helper.m_RunBeginReplicationDelegate.Equals(OldDelegate))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            // Unadvise runs after the helper has left the list. The list never
                            // shows an entry whose removal is still in progress.
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (1 < count)
                            {
                                break;
                            }
                            this.m_ConnectionPoint = null;
                            this.m_aEventSinkHelpers = null;
                            break;
                        }
                        index++;
                    }
                    while (index < count);
                }
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Subscribes a RunBeginSimulation handler via m_RunBeginSimulationDelegate.
        /// </summary>
        public void add_RunBeginSimulation(EModelPI_RunBeginSimulationEventHandler NewDelegate)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                EModelPI_SinkHelper pUnkSink = new EModelPI_SinkHelper();
                int pdwCookie = 0;
                // Example: a provider with no handlers gets its connection point from Init just
                // above, and this Advise is then the first registration on it.
                this.m_ConnectionPoint.Advise(pUnkSink, out pdwCookie);
                pUnkSink.m_dwCookie = pdwCookie;
                pUnkSink.m_RunBeginSimulationDelegate = NewDelegate;
                this.m_aEventSinkHelpers.Add(pUnkSink);
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Unsubscribes one RunBeginSimulation handler and ends its connection.
        /// </summary>
        public void remove_RunBeginSimulation(EModelPI_RunBeginSimulationEventHandler OldDelegate)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                int count = this.m_aEventSinkHelpers == null ? 0 : this.m_aEventSinkHelpers.Count;
                int index = 0;
                if (0 < count)
                {
                    do
                    {
                        EModelPI_SinkHelper helper = (EModelPI_SinkHelper) this.m_aEventSinkHelpers[index];
                        // Helpers for RunBegin or RunBeginReplication leave this field null and
                        // are skipped.
                        if ((helper.m_RunBeginSimulationDelegate != null) && helper.m_RunBeginSimulationDelegate.Equals(OldDelegate))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (1 < count)
                            {
                                break;
                            }
                            this.m_ConnectionPoint = null;
                            this.m_aEventSinkHelpers = null;
                            break;
                        }
                        index++;
                    }
                    while (index < count);
                }
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Subscribes a RunBegin handler via m_RunBeginDelegate.
        /// </summary>
        public void add_RunBegin(EModelPI_RunBeginEventHandler NewDelegate)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                EModelPI_SinkHelper pUnkSink = new EModelPI_SinkHelper();
                int pdwCookie = 0;
                this.m_ConnectionPoint.Advise(pUnkSink, out pdwCookie);
                pUnkSink.m_dwCookie = pdwCookie;
                pUnkSink.m_RunBeginDelegate = NewDelegate;
                // After this line the helper counts toward the total that every remove method
                // checks before tearing down.
                this.m_aEventSinkHelpers.Add(pUnkSink);
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Unsubscribes one RunBegin handler by delegate equality.
        /// </summary>
        public void remove_RunBegin(EModelPI_RunBeginEventHandler OldDelegate)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                int count = this.m_aEventSinkHelpers == null ? 0 : this.m_aEventSinkHelpers.Count;
                int index = 0;
                if (0 < count)
                {
                    do
                    {
                        EModelPI_SinkHelper helper = (EModelPI_SinkHelper) this.m_aEventSinkHelpers[index];
                        if ((helper.m_RunBeginDelegate != null) && helper.m_RunBeginDelegate.Equals(OldDelegate))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // Example: the list [RunBegin, DocumentOpen, RunEnd] gives count 3.
                            // Removing RunBegin leaves two helpers and the connection point.
                            if (1 < count)
                            {
                                break;
                            }
                            this.m_ConnectionPoint = null;
                            this.m_aEventSinkHelpers = null;
                            break;
                        }
                        index++;
                    }
                    while (index < count);
                }
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Subscribes a DocumentSave handler via m_DocumentSaveDelegate.
        /// </summary>
        public void add_DocumentSave(EModelPI_DocumentSaveEventHandler NewDelegate)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                EModelPI_SinkHelper pUnkSink = new EModelPI_SinkHelper();
                int pdwCookie = 0;
                // Holding the lock across Advise means a concurrent remove cannot clear
                // m_ConnectionPoint between the null check and this call.
                this.m_ConnectionPoint.Advise(pUnkSink, out pdwCookie);
                pUnkSink.m_dwCookie = pdwCookie;
                pUnkSink.m_DocumentSaveDelegate = NewDelegate;
                this.m_aEventSinkHelpers.Add(pUnkSink);
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Unsubscribes one DocumentSave handler and ends its connection.
        /// </summary>
        public void remove_DocumentSave(EModelPI_DocumentSaveEventHandler OldDelegate)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                int count = this.m_aEventSinkHelpers == null ? 0 : this.m_aEventSinkHelpers.Count;
                int index = 0;
                if (0 < count)
                {
                    do
                    {
                        EModelPI_SinkHelper helper = (EModelPI_SinkHelper) this.m_aEventSinkHelpers[index];
                        if ((helper.m_DocumentSaveDelegate != null) && helper.m_DocumentSaveDelegate.Equals(OldDelegate))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (1 < count)
                            {
                                break;
                            }
                            // Reached only for the last remaining helper. Any event's remove that
                            // hits this point disconnects the whole provider.
                            this.m_ConnectionPoint = null;
                            this.m_aEventSinkHelpers = null;
                            break;
                        }
                        index++;
                    }
                    while (index < count);
                }
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Subscribes a DocumentOpen handler via m_DocumentOpenDelegate.
        /// </summary>
        public void add_DocumentOpen(EModelPI_DocumentOpenEventHandler NewDelegate)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                EModelPI_SinkHelper pUnkSink = new EModelPI_SinkHelper();
                int pdwCookie = 0;
                this.m_ConnectionPoint.Advise(pUnkSink, out pdwCookie);
                pUnkSink.m_dwCookie = pdwCookie;
                // The last of the delegate fields set by an add method here. Each add method sets
                // exactly one field on its own helper.
                pUnkSink.m_DocumentOpenDelegate = NewDelegate;
                this.m_aEventSinkHelpers.Add(pUnkSink);
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Unsubscribes one DocumentOpen handler by delegate equality.
        /// </summary>
        public void remove_DocumentOpen(EModelPI_DocumentOpenEventHandler OldDelegate)
        {
            bool lockTaken = false;
            try
            {
                Monitor.Enter(this, ref lockTaken);
                int count = this.m_aEventSinkHelpers == null ? 0 : this.m_aEventSinkHelpers.Count;
                int index = 0;
                if (0 < count)
                {
                    do
                    {
                        EModelPI_SinkHelper helper = (EModelPI_SinkHelper) this.m_aEventSinkHelpers[index];
                        if ((helper.m_DocumentOpenDelegate != null) && helper.m_DocumentOpenDelegate.Equals(OldDelegate))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            // Ends only this helper's connection. Any other DocumentOpen helpers
                            // stay registered with their own cookies.
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (1 < count)
                            {
                                break;
                            }
                            this.m_ConnectionPoint = null;
                            this.m_aEventSinkHelpers = null;
                            break;
                        }
                        index++;
                    }
                    while (index < count);
                }
            }
            finally
            {
                if (lockTaken)
                {
                    Monitor.Exit(this);
                }
            }
        }

        /// <summary>
        /// Stores the connection point container only; no COM call happens until the first add runs
        /// Init. An object that does not implement UCOMIConnectionPointContainer makes the cast
        /// throw InvalidCastException here. A null argument passes the cast and fails only at the
        /// first add, when Init calls FindConnectionPoint on it.
        /// </summary>
        public EModelPI_EventProvider(object pCPC)
        {
            this.m_ConnectionPointContainer = (UCOMIConnectionPointContainer) pCPC;
        }

        /// <summary>
        /// Only suppresses finalization; the class has no finalizer, so nothing is cleaned up here.
        /// </summary>
        public void Dispose()
        {
            // this.Finalize(); (CS0245) no destructor here: it only reached object.Finalize, a no-op
            GC.SuppressFinalize(this);
        }
    }
}
