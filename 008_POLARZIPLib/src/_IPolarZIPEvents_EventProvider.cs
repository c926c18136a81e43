/*
 * Exposes the events of a COM event source as .NET events by connecting one sink helper per
 * subscribed handler to a COM connection point. The constructor keeps the source as an
 * IConnectionPointContainer. The first add on any event calls Init, which looks up the single
 * connection point and creates the shared helper list. Each add advises a new helper and stores
 * the handler in that helper's field for its event. Each remove unadvises the first matching
 * helper, and the last remove releases the connection point so the next add starts over through
 * Init.
 */
namespace POLARZIPLib
{
    using System;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;
    using System.Collections;

    internal sealed partial class _IPolarZIPEvents_EventProvider : _IPolarZIPEvents_Event, IDisposable
    {
        /// <summary>
        /// Cast once in the constructor and kept for the whole lifetime of the provider, so Init
        /// can ask the source again for its connection point after the last remove has released the
        /// previous one.
        /// </summary>
        private IConnectionPointContainer m_ConnectionPointContainer;
        /// <summary>
        /// Holds one sink helper per add that got past Advise, across all events, in the order they
        /// were added. It is null before the first add and again after the last remove, and the
        /// remove accessors read null as nothing being subscribed.
        /// </summary>
        private ArrayList m_aEventSinkHelpers;
        /// <summary>
        /// Null means not connected. Every add checks it to decide whether to run Init, and the
        /// last remove releases it and sets it back to null. Init sets it together with the list,
        /// and remove clears it together with the list.
        /// </summary>
        private IConnectionPoint m_ConnectionPoint = null;

        /// <summary>
        /// Takes the COM event source but looks up no connection point, so a provider costs nothing
        /// more until a handler is first added.
        /// </summary>
        public _IPolarZIPEvents_EventProvider(Object container)
        {
            // Throws InvalidCastException when the object does not support
            // IConnectionPointContainer, so a wrong source fails here rather than at the first
            // subscription.
            this.m_ConnectionPointContainer = (IConnectionPointContainer) container;
        }

        /// <summary>
        /// Lazy setup, always reached from an add accessor while the lock is held. It fetches the
        /// connection point and starts an empty helper list. It runs only while m_ConnectionPoint
        /// is null, so it runs once per connect cycle: first add, then again after each full
        /// teardown.
        /// </summary>
        private void Init()
        {
            IConnectionPoint tmp;
            // Passed to FindConnectionPoint as the identifier of the outgoing interface. The
            // container returns a connection point only when these bytes match one it offers.
            Guid iid = new Guid(new byte[] { 3, 0xb9, 0, 0x9a, 4, 0xd1, 0xd4, 0x11, 0xb8, 0xf7, 8, 0, 0x30, 0, 0x1d, 0x26 });
            // On a failing result the interop call throws. Both fields are assigned only after
            // this call, so they stay as they were, the handler being added is not recorded, and
            // the next add tries the lookup again.
            this.m_ConnectionPointContainer.FindConnectionPoint(ref iid, out tmp);
            this.m_ConnectionPoint = tmp;
            // Replaces null, both on the first connection and after a remove has dropped the
            // previous list.
            this.m_aEventSinkHelpers = new ArrayList();
        }

        /// <summary>
        /// Runs Finalize directly, then tells the runtime not to finalize this object later, so
        /// that cleanup is not repeated by the garbage collector.
        /// </summary>
        public void Dispose()
        {
            Finalize();
            // Must come after the Finalize call: if Finalize throws, this line is skipped and the
            // object stays registered for finalization.
            GC.SuppressFinalize(this);
        }

        /// <summary>
        /// Each event in this class follows this same add and remove pattern. The events differ
        /// only in the handler type and in the helper field that holds the handler.
        /// </summary>
        public event _IPolarZIPEvents_AnalyzingZipContentsEventHandler AnalyzingZipContents
        {
            // Each add advises its own helper, so n handlers mean n COM connections on one
            // connection point, each with its own cookie.
            add
            {
                // Locks out every other add and remove on this provider, because all events share
                // m_ConnectionPoint and m_aEventSinkHelpers. The lock is taken on the provider
                // itself, so outside code that locks the provider also blocks these accessors.
                lock (this)
                {
                    // Null both before the first add and after the last remove, so this check
                    // covers first use and reconnection alike.
                    if (this.m_ConnectionPoint == null)
                    {
                        this.Init();
                    }
                    _IPolarZIPEvents_SinkHelper st = new _IPolarZIPEvents_SinkHelper();
                    // Advise writes the connection cookie straight into the helper's field, and
                    // remove later needs that exact cookie for Unadvise. If Advise throws, the
                    // helper never reaches the list, so there is nothing for remove to find.
                    this.m_ConnectionPoint.Advise(st, out st.m_dwCookie);
                    // This add sets only this field on the new helper, which lets remove tell
                    // AnalyzingZipContents helpers apart from other events' helpers in the shared
                    // list.
                    st.m_AnalyzingZipContentsDelegate = value;
                    // The helper is recorded even when value is null. Adding the same handler
                    // twice gives two helpers, two cookies and two connections.
                    this.m_aEventSinkHelpers.Add(st);
                }
            }
            // Drops at most one subscription per call: the first helper, in add order, whose
            // AnalyzingZipContents field equals value. A handler that was never added matches
            // nothing, and the connection point is left as it is.
            remove
            {
                lock (this)
                {
                    // Null when nothing has been added yet or after the last remove, so removing
                    // at that point does nothing and throws nothing.
                    if (this.m_aEventSinkHelpers != null)
                    {
                        int i = 0;
                        // Captured before any removal, so inside the match branch it still holds
                        // the list size from before RemoveAt.
                        int count = this.m_aEventSinkHelpers.Count;
                        while (i < count)
                        {
                            _IPolarZIPEvents_SinkHelper helper = (_IPolarZIPEvents_SinkHelper) this.m_aEventSinkHelpers[i];
                            // Helpers added for other events are skipped by the null test.
                            // Delegate Equals compares target and method, so a new delegate built
                            // from the same instance method matches the stored one. A null value
                            // never matches.
                            if ((helper.m_AnalyzingZipContentsDelegate != null) && ((_IPolarZIPEvents_AnalyzingZipContentsEventHandler) helper.m_AnalyzingZipContentsDelegate).Equals(value))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(i);
                                // Ends only the connection made by the matching Advise. The cookie
                                // picks it out from the other connections that may share this
                                // connection point.
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                // count is the size before RemoveAt, so 1 means the list is now
                                // empty. Example: with one handler, count is 1 and 0 remain, so
                                // the connection point is released. With two handlers, count is 2
                                // and the remaining helper still needs the connection point.
                                if (count <= 1)
                                {
                                    // Drops the runtime wrapper's reference to the connection
                                    // point. Setting the field to null next keeps any later code
                                    // from using the released wrapper, and the next add gets a
                                    // fresh one through Init.
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    // Keeps the two fields in step: a later remove sees null and
                                    // returns, and a later add sees a null connection point and
                                    // runs Init.
                                    this.m_aEventSinkHelpers = null;
                                }
                                // Stops at the first match. Going on would also read past the end,
                                // because RemoveAt shifted later items down while count stayed the
                                // same.
                                break;
                            }
                            i++;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Example for FileCompressed: handlers A and B are added, so the list is [A, B]. Removing
        /// A gives count 2; i = 0 matches, A is removed and unadvised, and since count is not at
        /// most 1 the connection point stays for B.
        /// </summary>
        public event _IPolarZIPEvents_FileCompressedEventHandler FileCompressed
        {
            add
            {
                lock (this)
                {
                    if (this.m_ConnectionPoint == null)
                    {
                        this.Init();
                    }
                    _IPolarZIPEvents_SinkHelper st = new _IPolarZIPEvents_SinkHelper();
                    this.m_ConnectionPoint.Advise(st, out st.m_dwCookie);
                    st.m_FileCompressedDelegate = value;
                    this.m_aEventSinkHelpers.Add(st);
                }
            }
            remove
            {
                lock (this)
                {
                    if (this.m_aEventSinkHelpers != null)
                    {
                        int i = 0;
                        // Counts helpers of every event, not just FileCompressed ones. So the
                        // connection point survives as long as any event still has a subscriber.
                        int count = this.m_aEventSinkHelpers.Count;
                        while (i < count)
                        {
                            _IPolarZIPEvents_SinkHelper helper = (_IPolarZIPEvents_SinkHelper) this.m_aEventSinkHelpers[i];
                            if ((helper.m_FileCompressedDelegate != null) && ((_IPolarZIPEvents_FileCompressedEventHandler) helper.m_FileCompressedDelegate).Equals(value))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(i);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                // Example: one FileCompressed handler and one OnError handler are
                                // subscribed. Removing the FileCompressed one sees count 2, so
                                // nothing is released. Removing the OnError one later sees count 1
                                // and releases the connection point.
                                if (count <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            i++;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Subscribing to FileDecompressed first, before any other event, is what triggers the
        /// connection point lookup. The order of subscription across events does not matter.
        /// </summary>
        public event _IPolarZIPEvents_FileDecompressedEventHandler FileDecompressed
        {
            add
            {
                lock (this)
                {
                    if (this.m_ConnectionPoint == null)
                    {
                        this.Init();
                    }
                    _IPolarZIPEvents_SinkHelper st = new _IPolarZIPEvents_SinkHelper();
                    // A new helper is created on every add, even for a handler already subscribed.
                    // Helpers are never shared between events or between adds.
                    this.m_ConnectionPoint.Advise(st, out st.m_dwCookie);
                    st.m_FileDecompressedDelegate = value;
                    this.m_aEventSinkHelpers.Add(st);
                }
            }
            remove
            {
                lock (this)
                {
                    if (this.m_aEventSinkHelpers != null)
                    {
                        int i = 0;
                        int count = this.m_aEventSinkHelpers.Count;
                        while (i < count)
                        {
                            _IPolarZIPEvents_SinkHelper helper = (_IPolarZIPEvents_SinkHelper) this.m_aEventSinkHelpers[i];
                            // Example: the list is [X, Y, Z], and only Z holds this handler in its
                            // FileDecompressed field. i runs 0 and 1 without a match, then 2
                            // matches. RemoveAt(2) leaves [X, Y], and count 3 keeps the connection
                            // point.
                            if ((helper.m_FileDecompressedDelegate != null) && ((_IPolarZIPEvents_FileDecompressedEventHandler) helper.m_FileDecompressedDelegate).Equals(value))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(i);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                if (count <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            i++;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Remove for FileInfo only ever removes what add recorded. Raising the event itself goes
        /// through the helper's stored delegate, not through this provider.
        /// </summary>
        public event _IPolarZIPEvents_FileInfoEventHandler FileInfo
        {
            add
            {
                lock (this)
                {
                    if (this.m_ConnectionPoint == null)
                    {
                        this.Init();
                    }
                    // Created outside Advise so that its cookie field can be passed by reference
                    // as Advise's output.
                    _IPolarZIPEvents_SinkHelper st = new _IPolarZIPEvents_SinkHelper();
                    this.m_ConnectionPoint.Advise(st, out st.m_dwCookie);
                    st.m_FileInfoDelegate = value;
                    this.m_aEventSinkHelpers.Add(st);
                }
            }
            remove
            {
                lock (this)
                {
                    if (this.m_aEventSinkHelpers != null)
                    {
                        int i = 0;
                        int count = this.m_aEventSinkHelpers.Count;
                        while (i < count)
                        {
                            _IPolarZIPEvents_SinkHelper helper = (_IPolarZIPEvents_SinkHelper) this.m_aEventSinkHelpers[i];
                            if ((helper.m_FileInfoDelegate != null) && ((_IPolarZIPEvents_FileInfoEventHandler) helper.m_FileInfoDelegate).Equals(value))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(i);
                                // Unadvise runs after the entry has left the list. The matching
                                // helper is still held by the local variable, so its cookie is
                                // read from there.
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                if (count <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            i++;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// FileStartedCompressing shares the connection point with all other events, so subscribing
        /// here after other events are already in use skips Init.
        /// </summary>
        public event _IPolarZIPEvents_FileStartedCompressingEventHandler FileStartedCompressing
        {
            add
            {
                lock (this)
                {
                    if (this.m_ConnectionPoint == null)
                    {
                        this.Init();
                    }
                    _IPolarZIPEvents_SinkHelper st = new _IPolarZIPEvents_SinkHelper();
                    this.m_ConnectionPoint.Advise(st, out st.m_dwCookie);
                    st.m_FileStartedCompressingDelegate = value;
                    // Adding one handler twice gives two list entries in add order. Each remove
                    // then takes the older one first, and two removes are needed before the
                    // handler is fully unsubscribed.
                    this.m_aEventSinkHelpers.Add(st);
                }
            }
            remove
            {
                lock (this)
                {
                    if (this.m_aEventSinkHelpers != null)
                    {
                        int i = 0;
                        int count = this.m_aEventSinkHelpers.Count;
                        while (i < count)
                        {
                            _IPolarZIPEvents_SinkHelper helper = (_IPolarZIPEvents_SinkHelper) this.m_aEventSinkHelpers[i];
                            // The cast matches the type the add accessor stored in this field.
                            // Equals then follows delegate rules: a multicast handler matches only
                            // an equal invocation list in the same order.
                            if ((helper.m_FileStartedCompressingDelegate != null) && ((_IPolarZIPEvents_FileStartedCompressingEventHandler) helper.m_FileStartedCompressingDelegate).Equals(value))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(i);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                if (count <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            i++;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// FileStartedDecompressing is torn down through the same last-helper test as every other
        /// event, so its removal can be the one that releases the connection point.
        /// </summary>
        public event _IPolarZIPEvents_FileStartedDecompressingEventHandler FileStartedDecompressing
        {
            add
            {
                lock (this)
                {
                    if (this.m_ConnectionPoint == null)
                    {
                        this.Init();
                    }
                    _IPolarZIPEvents_SinkHelper st = new _IPolarZIPEvents_SinkHelper();
                    this.m_ConnectionPoint.Advise(st, out st.m_dwCookie);
                    // Assigned after Advise has returned. Until then, the helper's field for
                    // FileStartedDecompressing has not been set by this add.
                    st.m_FileStartedDecompressingDelegate = value;
                    this.m_aEventSinkHelpers.Add(st);
                }
            }
            remove
            {
                lock (this)
                {
                    if (this.m_aEventSinkHelpers != null)
                    {
                        int i = 0;
                        int count = this.m_aEventSinkHelpers.Count;
                        while (i < count)
                        {
                            _IPolarZIPEvents_SinkHelper helper = (_IPolarZIPEvents_SinkHelper) this.m_aEventSinkHelpers[i];
                            if ((helper.m_FileStartedDecompressingDelegate != null) && ((_IPolarZIPEvents_FileStartedDecompressingEventHandler) helper.m_FileStartedDecompressingDelegate).Equals(value))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(i);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                if (count <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    // After this line, both fields are null again, exactly as
                                    // after construction. The provider can go through any number
                                    // of connect and release cycles.
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            i++;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Example reconnect cycle for FileStatus: add H runs Init. Remove H sees count 1 and
        /// releases. Add H again finds m_ConnectionPoint null, so it runs Init once more and looks
        /// up the connection point anew.
        /// </summary>
        public event _IPolarZIPEvents_FileStatusEventHandler FileStatus
        {
            add
            {
                lock (this)
                {
                    if (this.m_ConnectionPoint == null)
                    {
                        this.Init();
                    }
                    _IPolarZIPEvents_SinkHelper st = new _IPolarZIPEvents_SinkHelper();
                    this.m_ConnectionPoint.Advise(st, out st.m_dwCookie);
                    st.m_FileStatusDelegate = value;
                    // Recorded only after Advise succeeded, so every entry in the list has a live
                    // cookie that remove can hand to Unadvise.
                    this.m_aEventSinkHelpers.Add(st);
                }
            }
            remove
            {
                lock (this)
                {
                    if (this.m_aEventSinkHelpers != null)
                    {
                        int i = 0;
                        int count = this.m_aEventSinkHelpers.Count;
                        while (i < count)
                        {
                            _IPolarZIPEvents_SinkHelper helper = (_IPolarZIPEvents_SinkHelper) this.m_aEventSinkHelpers[i];
                            // A FileStatus handler passed to another event's remove is never found
                            // there, because that remove tests a different helper field. Each
                            // event can only unsubscribe its own helpers.
                            if ((helper.m_FileStatusDelegate != null) && ((_IPolarZIPEvents_FileStatusEventHandler) helper.m_FileStatusDelegate).Equals(value))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(i);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                if (count <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            i++;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// GlobalInfo subscriptions count toward the same list as the file events, so they keep the
        /// shared connection point alive too.
        /// </summary>
        public event _IPolarZIPEvents_GlobalInfoEventHandler GlobalInfo
        {
            add
            {
                lock (this)
                {
                    // Init runs inside the lock, so two threads adding their first handlers at
                    // once cannot both look up a connection point.
                    if (this.m_ConnectionPoint == null)
                    {
                        this.Init();
                    }
                    _IPolarZIPEvents_SinkHelper st = new _IPolarZIPEvents_SinkHelper();
                    this.m_ConnectionPoint.Advise(st, out st.m_dwCookie);
                    st.m_GlobalInfoDelegate = value;
                    this.m_aEventSinkHelpers.Add(st);
                }
            }
            remove
            {
                lock (this)
                {
                    if (this.m_aEventSinkHelpers != null)
                    {
                        int i = 0;
                        int count = this.m_aEventSinkHelpers.Count;
                        while (i < count)
                        {
                            _IPolarZIPEvents_SinkHelper helper = (_IPolarZIPEvents_SinkHelper) this.m_aEventSinkHelpers[i];
                            // A null handler passed to remove never matches, because delegate
                            // Equals with null returns false. The loop finishes and nothing
                            // changes.
                            if ((helper.m_GlobalInfoDelegate != null) && ((_IPolarZIPEvents_GlobalInfoEventHandler) helper.m_GlobalInfoDelegate).Equals(value))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(i);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                if (count <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            i++;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// MultiDiskAction has no special cases. It keeps the same one-helper-per-add rule as every
        /// other event in the class.
        /// </summary>
        public event _IPolarZIPEvents_MultiDiskActionEventHandler MultiDiskAction
        {
            add
            {
                lock (this)
                {
                    if (this.m_ConnectionPoint == null)
                    {
                        this.Init();
                    }
                    _IPolarZIPEvents_SinkHelper st = new _IPolarZIPEvents_SinkHelper();
                    // Advise is called on the shared connection point while the lock is held, so a
                    // concurrent remove cannot release that connection point between the null
                    // check and this call.
                    this.m_ConnectionPoint.Advise(st, out st.m_dwCookie);
                    st.m_MultiDiskActionDelegate = value;
                    this.m_aEventSinkHelpers.Add(st);
                }
            }
            remove
            {
                lock (this)
                {
                    if (this.m_aEventSinkHelpers != null)
                    {
                        int i = 0;
                        int count = this.m_aEventSinkHelpers.Count;
                        while (i < count)
                        {
                            _IPolarZIPEvents_SinkHelper helper = (_IPolarZIPEvents_SinkHelper) this.m_aEventSinkHelpers[i];
                            // Helpers are searched in add order, so if the same MultiDiskAction
                            // handler is subscribed more than once, the oldest subscription is the
                            // one removed.
                            if ((helper.m_MultiDiskActionDelegate != null) && ((_IPolarZIPEvents_MultiDiskActionEventHandler) helper.m_MultiDiskActionDelegate).Equals(value))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(i);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                if (count <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            i++;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// MultiDiskProcessEnded, like each event here, needs a matching remove for each add.
        /// Otherwise its helper stays in the list and keeps the connection point connected.
        /// </summary>
        public event _IPolarZIPEvents_MultiDiskProcessEndedEventHandler MultiDiskProcessEnded
        {
            add
            {
                lock (this)
                {
                    if (this.m_ConnectionPoint == null)
                    {
                        this.Init();
                    }
                    _IPolarZIPEvents_SinkHelper st = new _IPolarZIPEvents_SinkHelper();
                    this.m_ConnectionPoint.Advise(st, out st.m_dwCookie);
                    st.m_MultiDiskProcessEndedDelegate = value;
                    this.m_aEventSinkHelpers.Add(st);
                }
            }
            remove
            {
                lock (this)
                {
                    if (this.m_aEventSinkHelpers != null)
                    {
                        int i = 0;
                        int count = this.m_aEventSinkHelpers.Count;
                        while (i < count)
                        {
                            _IPolarZIPEvents_SinkHelper helper = (_IPolarZIPEvents_SinkHelper) this.m_aEventSinkHelpers[i];
                            // When no helper matches, i reaches count and the loop ends. The list,
                            // the cookies and the connection point are untouched.
                            if ((helper.m_MultiDiskProcessEndedDelegate != null) && ((_IPolarZIPEvents_MultiDiskProcessEndedEventHandler) helper.m_MultiDiskProcessEndedDelegate).Equals(value))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(i);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                if (count <= 1)
                                {
                                    // Setting the field to null is what makes the next add on any
                                    // event, not only this one, call Init again.
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            i++;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// MultiDiskProcessStarted shares the lock, list and connection point with every other
        /// event.
        /// </summary>
        public event _IPolarZIPEvents_MultiDiskProcessStartedEventHandler MultiDiskProcessStarted
        {
            add
            {
                lock (this)
                {
                    if (this.m_ConnectionPoint == null)
                    {
                        this.Init();
                    }
                    _IPolarZIPEvents_SinkHelper st = new _IPolarZIPEvents_SinkHelper();
                    this.m_ConnectionPoint.Advise(st, out st.m_dwCookie);
                    // The cookie is already stored on the helper at this point, so the helper
                    // holds everything remove needs: the cookie and the handler to compare
                    // against.
                    st.m_MultiDiskProcessStartedDelegate = value;
                    this.m_aEventSinkHelpers.Add(st);
                }
            }
            remove
            {
                lock (this)
                {
                    if (this.m_aEventSinkHelpers != null)
                    {
                        int i = 0;
                        int count = this.m_aEventSinkHelpers.Count;
                        while (i < count)
                        {
                            _IPolarZIPEvents_SinkHelper helper = (_IPolarZIPEvents_SinkHelper) this.m_aEventSinkHelpers[i];
                            // Even a helper added earlier for another event, by the same object,
                            // is skipped here. Only this field takes part in the match, whatever
                            // the other fields hold.
                            if ((helper.m_MultiDiskProcessStartedDelegate != null) && ((_IPolarZIPEvents_MultiDiskProcessStartedEventHandler) helper.m_MultiDiskProcessStartedDelegate).Equals(value))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(i);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                if (count <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            i++;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// OnError handlers are connected through the same connection point as progress events.
        /// They gain no separate connection and no priority.
        /// </summary>
        public event _IPolarZIPEvents_OnErrorEventHandler OnError
        {
            add
            {
                lock (this)
                {
                    if (this.m_ConnectionPoint == null)
                    {
                        this.Init();
                    }
                    _IPolarZIPEvents_SinkHelper st = new _IPolarZIPEvents_SinkHelper();
                    this.m_ConnectionPoint.Advise(st, out st.m_dwCookie);
                    // This is the only field this add writes. It is the one the matching remove
                    // test for OnError reads.
                    st.m_OnErrorDelegate = value;
                    this.m_aEventSinkHelpers.Add(st);
                }
            }
            remove
            {
                lock (this)
                {
                    if (this.m_aEventSinkHelpers != null)
                    {
                        int i = 0;
                        int count = this.m_aEventSinkHelpers.Count;
                        while (i < count)
                        {
                            _IPolarZIPEvents_SinkHelper helper = (_IPolarZIPEvents_SinkHelper) this.m_aEventSinkHelpers[i];
                            // Example: OnError handlers E1 and E2 are added in that order, so the
                            // list is [E1, E2]. Removing E2 skips index 0, where E1 does not equal
                            // E2, matches at index 1, removes it, and keeps the connection point
                            // for E1.
                            if ((helper.m_OnErrorDelegate != null) && ((_IPolarZIPEvents_OnErrorEventHandler) helper.m_OnErrorDelegate).Equals(value))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(i);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                if (count <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            i++;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// OnMultiDiskMessage follows the same lifecycle: connect on demand, one connection per
        /// handler, release with the last handler of any event.
        /// </summary>
        public event _IPolarZIPEvents_OnMultiDiskMessageEventHandler OnMultiDiskMessage
        {
            add
            {
                lock (this)
                {
                    if (this.m_ConnectionPoint == null)
                    {
                        this.Init();
                    }
                    _IPolarZIPEvents_SinkHelper st = new _IPolarZIPEvents_SinkHelper();
                    this.m_ConnectionPoint.Advise(st, out st.m_dwCookie);
                    st.m_OnMultiDiskMessageDelegate = value;
                    // Appended to the end of the list, so helpers keep the order in which their
                    // handlers were added.
                    this.m_aEventSinkHelpers.Add(st);
                }
            }
            remove
            {
                lock (this)
                {
                    if (this.m_aEventSinkHelpers != null)
                    {
                        int i = 0;
                        int count = this.m_aEventSinkHelpers.Count;
                        while (i < count)
                        {
                            _IPolarZIPEvents_SinkHelper helper = (_IPolarZIPEvents_SinkHelper) this.m_aEventSinkHelpers[i];
                            // The loop bound is the count captured before the search. It is only
                            // reached without a match, because a match breaks out right after
                            // RemoveAt.
                            if ((helper.m_OnMultiDiskMessageDelegate != null) && ((_IPolarZIPEvents_OnMultiDiskMessageEventHandler) helper.m_OnMultiDiskMessageDelegate).Equals(value))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(i);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                if (count <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            i++;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Removing the last ProcessEnded handler does not by itself disconnect the source while
        /// handlers for other events remain.
        /// </summary>
        public event _IPolarZIPEvents_ProcessEndedEventHandler ProcessEnded
        {
            add
            {
                lock (this)
                {
                    if (this.m_ConnectionPoint == null)
                    {
                        this.Init();
                    }
                    _IPolarZIPEvents_SinkHelper st = new _IPolarZIPEvents_SinkHelper();
                    this.m_ConnectionPoint.Advise(st, out st.m_dwCookie);
                    st.m_ProcessEndedDelegate = value;
                    // If the lock or Advise had failed before this point, the list would stay
                    // exactly as before this add. Only a fully advised helper is ever recorded.
                    this.m_aEventSinkHelpers.Add(st);
                }
            }
            remove
            {
                lock (this)
                {
                    if (this.m_aEventSinkHelpers != null)
                    {
                        int i = 0;
                        int count = this.m_aEventSinkHelpers.Count;
                        while (i < count)
                        {
                            _IPolarZIPEvents_SinkHelper helper = (_IPolarZIPEvents_SinkHelper) this.m_aEventSinkHelpers[i];
                            // The stored handler is compared with value, not value with the stored
                            // handler, so a null value is simply not equal and causes no
                            // exception.
                            if ((helper.m_ProcessEndedDelegate != null) && ((_IPolarZIPEvents_ProcessEndedEventHandler) helper.m_ProcessEndedDelegate).Equals(value))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(i);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                if (count <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            i++;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// ProcessMessages uses the same shared state as all other events.
        /// </summary>
        public event _IPolarZIPEvents_ProcessMessagesEventHandler ProcessMessages
        {
            add
            {
                lock (this)
                {
                    if (this.m_ConnectionPoint == null)
                    {
                        this.Init();
                    }
                    _IPolarZIPEvents_SinkHelper st = new _IPolarZIPEvents_SinkHelper();
                    // The cookie that Advise returns is unique within this connection point, so
                    // two helpers for the same handler can still be unadvised separately.
                    this.m_ConnectionPoint.Advise(st, out st.m_dwCookie);
                    st.m_ProcessMessagesDelegate = value;
                    this.m_aEventSinkHelpers.Add(st);
                }
            }
            remove
            {
                lock (this)
                {
                    if (this.m_aEventSinkHelpers != null)
                    {
                        int i = 0;
                        int count = this.m_aEventSinkHelpers.Count;
                        while (i < count)
                        {
                            _IPolarZIPEvents_SinkHelper helper = (_IPolarZIPEvents_SinkHelper) this.m_aEventSinkHelpers[i];
                            // Example with duplicates: the list is [P, P], and remove P with count
                            // 2 matches index 0 and keeps the connection point. A second remove P
                            // then sees count 1, matches at index 0, and releases the connection
                            // point.
                            if ((helper.m_ProcessMessagesDelegate != null) && ((_IPolarZIPEvents_ProcessMessagesEventHandler) helper.m_ProcessMessagesDelegate).Equals(value))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(i);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                if (count <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            i++;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// ProcessStarted subscriptions made before Init has ever succeeded each trigger their own
        /// lookup attempt, until one succeeds.
        /// </summary>
        public event _IPolarZIPEvents_ProcessStartedEventHandler ProcessStarted
        {
            add
            {
                lock (this)
                {
                    if (this.m_ConnectionPoint == null)
                    {
                        this.Init();
                    }
                    _IPolarZIPEvents_SinkHelper st = new _IPolarZIPEvents_SinkHelper();
                    this.m_ConnectionPoint.Advise(st, out st.m_dwCookie);
                    // Set on the helper after the helper is already advised, matching the order
                    // used by every add accessor in the class.
                    st.m_ProcessStartedDelegate = value;
                    this.m_aEventSinkHelpers.Add(st);
                }
            }
            remove
            {
                lock (this)
                {
                    if (this.m_aEventSinkHelpers != null)
                    {
                        int i = 0;
                        int count = this.m_aEventSinkHelpers.Count;
                        while (i < count)
                        {
                            _IPolarZIPEvents_SinkHelper helper = (_IPolarZIPEvents_SinkHelper) this.m_aEventSinkHelpers[i];
                            // Skips helpers whose ProcessStarted field is null. Those are helpers
                            // that other events' add accessors created, not ones that belong to
                            // this event.
                            if ((helper.m_ProcessStartedDelegate != null) && ((_IPolarZIPEvents_ProcessStartedEventHandler) helper.m_ProcessStartedDelegate).Equals(value))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(i);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                if (count <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            i++;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// RemovingFile subscriptions are kept and released with the same bookkeeping as all other
        /// events.
        /// </summary>
        public event _IPolarZIPEvents_RemovingFileEventHandler RemovingFile
        {
            add
            {
                lock (this)
                {
                    if (this.m_ConnectionPoint == null)
                    {
                        this.Init();
                    }
                    _IPolarZIPEvents_SinkHelper st = new _IPolarZIPEvents_SinkHelper();
                    this.m_ConnectionPoint.Advise(st, out st.m_dwCookie);
                    st.m_RemovingFileDelegate = value;
                    // The list now holds one more helper, so a later remove for any event sees a
                    // count one higher and will not release the connection point while this helper
                    // remains.
                    this.m_aEventSinkHelpers.Add(st);
                }
            }
            remove
            {
                lock (this)
                {
                    if (this.m_aEventSinkHelpers != null)
                    {
                        int i = 0;
                        int count = this.m_aEventSinkHelpers.Count;
                        while (i < count)
                        {
                            _IPolarZIPEvents_SinkHelper helper = (_IPolarZIPEvents_SinkHelper) this.m_aEventSinkHelpers[i];
                            // Matching is by delegate equality, not by reference. A handler
                            // recreated from the same target and method can unsubscribe the one
                            // added earlier.
                            if ((helper.m_RemovingFileDelegate != null) && ((_IPolarZIPEvents_RemovingFileEventHandler) helper.m_RemovingFileDelegate).Equals(value))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(i);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                if (count <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            i++;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// SkippingFile uses the shared connection point and lock, like every event above.
        /// </summary>
        public event _IPolarZIPEvents_SkippingFileEventHandler SkippingFile
        {
            add
            {
                lock (this)
                {
                    if (this.m_ConnectionPoint == null)
                    {
                        this.Init();
                    }
                    _IPolarZIPEvents_SinkHelper st = new _IPolarZIPEvents_SinkHelper();
                    this.m_ConnectionPoint.Advise(st, out st.m_dwCookie);
                    st.m_SkippingFileDelegate = value;
                    // Adding under the lock keeps the list and the connection point consistent
                    // with each other, even when several threads subscribe at once.
                    this.m_aEventSinkHelpers.Add(st);
                }
            }
            remove
            {
                lock (this)
                {
                    if (this.m_aEventSinkHelpers != null)
                    {
                        int i = 0;
                        int count = this.m_aEventSinkHelpers.Count;
                        while (i < count)
                        {
                            _IPolarZIPEvents_SinkHelper helper = (_IPolarZIPEvents_SinkHelper) this.m_aEventSinkHelpers[i];
                            // When the list holds only helpers for other events, every iteration
                            // fails this test and the remove leaves everything as it was.
                            if ((helper.m_SkippingFileDelegate != null) && ((_IPolarZIPEvents_SkippingFileEventHandler) helper.m_SkippingFileDelegate).Equals(value))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(i);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                if (count <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            i++;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// TestingFile completes the set of events this provider bridges, and it follows the same
        /// connect, advise and release cycle.
        /// </summary>
        public event _IPolarZIPEvents_TestingFileEventHandler TestingFile
        {
            add
            {
                lock (this)
                {
                    if (this.m_ConnectionPoint == null)
                    {
                        this.Init();
                    }
                    _IPolarZIPEvents_SinkHelper st = new _IPolarZIPEvents_SinkHelper();
                    this.m_ConnectionPoint.Advise(st, out st.m_dwCookie);
                    // From here on, this helper is the only one that holds this particular
                    // TestingFile subscription. Removing it is the only way its connection is
                    // ended.
                    st.m_TestingFileDelegate = value;
                    this.m_aEventSinkHelpers.Add(st);
                }
            }
            remove
            {
                lock (this)
                {
                    if (this.m_aEventSinkHelpers != null)
                    {
                        int i = 0;
                        int count = this.m_aEventSinkHelpers.Count;
                        while (i < count)
                        {
                            _IPolarZIPEvents_SinkHelper helper = (_IPolarZIPEvents_SinkHelper) this.m_aEventSinkHelpers[i];
                            // The first equal helper wins. Any further helpers holding an equal
                            // handler stay subscribed until later removes take them one at a time.
                            if ((helper.m_TestingFileDelegate != null) && ((_IPolarZIPEvents_TestingFileEventHandler) helper.m_TestingFileDelegate).Equals(value))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(i);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                if (count <= 1)
                                {
                                    // Reached only when the removed helper was the last entry of
                                    // any event, so no remaining helper depends on this connection
                                    // point.
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            i++;
                        }
                    }
                }
            }
        }
    }
}
